Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.ObjectBuilder
Imports TALMEBEX.CysaTix


Public Class ModuleInitializer
    Inherits ModuleInit

    Private _rootWorkItem As WorkItem

    <InjectionConstructor()>
    Public Sub New(<ServiceDependency()> rootWorkItem As WorkItem)
        _rootWorkItem = rootWorkItem
    End Sub

    Public Overrides Sub Load()
        MyBase.Load()
    End Sub

    Public Overrides Sub AddServices()
        ' Registered on demand, so the proxy service is only built when first requested through
        ' ICysaTix.
        _rootWorkItem.Services.AddOnDemand(Of CysaTix, ICysaTix)()
        MyBase.AddServices()
    End Sub
End Class
