' Stand-in for the Composite UI Application Block (Microsoft.Practices.CompositeUI), which no
' registry serves: only the members that this module and its shell call, written from those calls.
Imports System.Reflection

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Holds the items and services of one part of the shell. The work item serves itself as
    ''' WorkItem, so a service built here can depend on it.
    ''' </summary>
    Public Class WorkItem
        Private ReadOnly _items As New ItemCollection()
        Private ReadOnly _services As New ServiceCollection()

        Public Sub New()
            _services.Add(Of WorkItem)(Me)
        End Sub

        Public ReadOnly Property Items() As ItemCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property Services() As ServiceCollection
            Get
                Return _services
            End Get
        End Property

        ''' <summary>
        ''' Nothing here makes child work items, so every work item is its own root.
        ''' </summary>
        Public ReadOnly Property RootWorkItem() As WorkItem
            Get
                Return Me
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Items stored under a string id. Adding under a taken id replaces the item, so a new login
    ''' stores its new "SessionID" and each new login sets "SetForLoginAgain" again.
    ''' </summary>
    Public Class ItemCollection
        Private ReadOnly _items As New Dictionary(Of String, Object)()

        Public Sub Add(ByVal item As Object, ByVal id As String)
            _items(id) = item
        End Sub

        Public Function Contains(ByVal id As String) As Boolean
            Return _items.ContainsKey(id)
        End Function

        ''' <summary>
        ''' Nothing when no item has that id.
        ''' </summary>
        Public Function [Get](ByVal id As String) As Object
            Dim item As Object = Nothing
            _items.TryGetValue(id, item)
            Return item
        End Function
    End Class

    ''' <summary>
    ''' Services by the type they are registered as. A service added on demand is built when it is
    ''' first asked for; each of its properties marked ServiceDependency is then set from these
    ''' services, and the same instance is served from then on.
    ''' </summary>
    Public Class ServiceCollection
        Private ReadOnly _services As New Dictionary(Of Type, Object)()
        Private ReadOnly _onDemand As New Dictionary(Of Type, Type)()

        Public Sub Add(Of TService)(ByVal serviceInstance As TService)
            _services.Add(GetType(TService), serviceInstance)
        End Sub

        Public Sub AddOnDemand(Of TService, TRegisterAs)()
            _onDemand.Add(GetType(TRegisterAs), GetType(TService))
        End Sub

        Public Function [Get](Of TService)(ByVal ensureExists As Boolean) As TService
            Return CType(GetService(GetType(TService), ensureExists), TService)
        End Function

        Private Function GetService(ByVal registeredAs As Type, ByVal ensureExists As Boolean) As Object
            Dim service As Object = Nothing
            If _services.TryGetValue(registeredAs, service) Then
                Return service
            End If
            Dim serviceType As Type = Nothing
            If _onDemand.TryGetValue(registeredAs, serviceType) Then
                _onDemand.Remove(registeredAs)
                service = Activator.CreateInstance(serviceType)
                _services.Add(registeredAs, service)
                For Each dependency As PropertyInfo In serviceType.GetProperties()
                    If dependency.IsDefined(GetType(ServiceDependencyAttribute), True) Then
                        dependency.SetValue(service, GetService(dependency.PropertyType, True), Nothing)
                    End If
                Next
                Return service
            End If
            If ensureExists Then
                Throw New InvalidOperationException("No service is registered as " & registeredAs.FullName & ".")
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The base of a module's initializer. The shell calls AddServices, then Load.
    ''' </summary>
    Public MustInherit Class ModuleInit
        Public Overridable Sub AddServices()
        End Sub

        Public Overridable Sub Load()
        End Sub
    End Class

    ''' <summary>
    ''' Marks a property or constructor parameter that takes a service of the work item.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public Class ServiceDependencyAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.Services

    ''' <summary>
    ''' The shell's login.
    ''' </summary>
    Public Interface IAuthenticationService
        Sub Authenticate()
    End Interface

End Namespace

Namespace Microsoft.Practices.ObjectBuilder

    ''' <summary>
    ''' Marks the constructor that builds an object.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Constructor)>
    Public Class InjectionConstructorAttribute
        Inherits Attribute
    End Class

End Namespace
