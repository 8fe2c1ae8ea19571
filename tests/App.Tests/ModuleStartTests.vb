Imports Microsoft.Practices.CompositeUI
Imports TALMEBEX.CysaTix
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks that starting the module the way the shell does registers a single CysaTix bound to the
''' shell's root work item.
''' </summary>
Public Class ModuleStartTests

    <Fact>
    Public Sub ShellStartServesOneCysaTixOnTheRootWorkItem()
        Dim rootWorkItem As New WorkItem()
        ' This is the same Connected flag that TestShell sets before the module starts.
        rootWorkItem.Items.Add(True, "Connected")
        Dim moduleInitializer As New ModuleInitializer(rootWorkItem)
        moduleInitializer.AddServices()
        moduleInitializer.Load()

        ' The True argument makes the lookup fail loudly if the service was never registered.
        Dim service As ICysaTix = rootWorkItem.Services.Get(Of ICysaTix)(True)

        Assert.IsType(Of CysaTix)(service)
        ' A second lookup must return the same instance, so the service is shared rather than
        ' built on demand.
        Assert.Same(service, rootWorkItem.Services.Get(Of ICysaTix)(True))
        ' This reads the private _workitem field by reflection, so renaming that field breaks this
        ' test.
        Assert.Same(rootWorkItem, GetType(CysaTix).GetField("_workitem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(service))
    End Sub

End Class
