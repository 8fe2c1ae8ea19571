Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Services
Imports TALMEBEX.CysaTix
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects

''' <summary>
''' The CAB shell's part: a connected root work item with a login, the module started on it, then
''' one benefit account added for a new income family through ICysaTix.
''' </summary>
Module Shell

    ''' <summary>
    ''' The shell's login: stores a new session on the root work item.
    ''' </summary>
    Private Class Login
        Implements IAuthenticationService

        Private ReadOnly _rootWorkItem As WorkItem

        Public Sub New(ByVal rootWorkItem As WorkItem)
            _rootWorkItem = rootWorkItem
        End Sub

        Public Sub Authenticate() Implements IAuthenticationService.Authenticate
            _rootWorkItem.Items.Add(Guid.NewGuid(), "SessionID")
        End Sub
    End Class

    Sub Main()
        Dim rootWorkItem As New WorkItem()
        rootWorkItem.Items.Add(True, "Connected")
        Dim login As New Login(rootWorkItem)
        rootWorkItem.Services.Add(Of IAuthenticationService)(login)
        login.Authenticate()

        Dim moduleInitializer As New ModuleInitializer(rootWorkItem)
        moduleInitializer.AddServices()
        moduleInitializer.Load()

        Dim cysaTix As ICysaTix = rootWorkItem.Services.Get(Of ICysaTix)(True)
        Dim household As New Household() With {.HouseholdID = "HH-" & Date.Now.ToString("yyyyMMddHHmmss")}
        Console.WriteLine(cysaTix.AddEBA(Guid.NewGuid(), household, New MessageHeader()))
    End Sub

End Module
