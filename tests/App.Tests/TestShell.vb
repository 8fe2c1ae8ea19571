Imports System.IO
Imports System.Runtime.Serialization
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Services
Imports TALMEBEX.CysaTix
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects

''' <summary>
''' Does the shell's part for the tests: a root work item with a login, and the module started on
''' it.
''' </summary>
Public Class TestShell
    Implements IAuthenticationService

    Public ReadOnly RootWorkItem As New WorkItem()
    Public ReadOnly CysaTix As ICysaTix
    ''' <summary>
    ''' Counts the calls to Authenticate, so the tests can tell whether the module asked for a
    ''' login.
    ''' </summary>
    Public Logins As Integer

    ''' <summary>
    ''' The Connected flag, the authentication service and any login must all be on the work item
    ''' before the module starts, because the module finds them there.
    ''' </summary>
    Public Sub New(ByVal connected As Boolean, ByVal loggedIn As Boolean)
        RootWorkItem.Items.Add(connected, "Connected")
        ' The shell registers itself, so a login requested by the module arrives at Authenticate
        ' below and is counted.
        RootWorkItem.Services.Add(Of IAuthenticationService)(Me)
        If loggedIn Then
            Authenticate()
        End If
        Dim moduleInitializer As New ModuleInitializer(RootWorkItem)
        moduleInitializer.AddServices()
        moduleInitializer.Load()
        CysaTix = RootWorkItem.Services.Get(Of ICysaTix)(True)
    End Sub

    Public Sub Authenticate() Implements IAuthenticationService.Authenticate
        Logins += 1
        ' Each login stores a fresh session under "SessionID", which is the key the module reads.
        RootWorkItem.Items.Add(Guid.NewGuid(), "SessionID")
    End Sub

    Public Shared Function NewHousehold() As Household
        ' The ID is "HH-" followed by the first 8 of the 32 hex digits of a new Guid, giving 11
        ' characters that are unique per call.
        Return New Household() With {.HouseholdID = "HH-" & Guid.NewGuid().ToString("N").Substring(0, 8)}
    End Function

    Public Shared Function Serialize(ByVal entity As Object) As Byte()
        Using stream As New MemoryStream()
            ' The runtime type is used rather than Object, so the bytes carry the entity's own
            ' data contract and read back as that type.
            Call New DataContractSerializer(entity.GetType()).WriteObject(stream, entity)
            Return stream.ToArray()
        End Using
    End Function
End Class
