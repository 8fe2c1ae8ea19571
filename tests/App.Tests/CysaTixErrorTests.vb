Imports System.ServiceModel
Imports TALMEBEX.CysaTix
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects
Imports Xunit

''' <summary>
''' What CysaTix makes of what goes wrong, through the module as the shell starts it, against the
''' EBT host stand-in; none of these paths shows a prompt.
''' </summary>
Public Class CysaTixErrorTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test passes its own empty
    ''' header.
    ''' </summary>
    Private ReadOnly _header As New MessageHeader()

    <Fact>
    Public Sub TypedFaultBecomesAPlainExceptionCutAt2000WithItsErrorID()
        ' The Using closes the host at the end of the test, which frees its address for the next
        ' test; tests in this assembly run one at a time.
        Using EBTHost.Open("CYVOLIXHostServiceEndPoint")
            ' The shell is connected and logged in, so the root work item already holds a
            ' SessionID and no login is needed.
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            ' The account is registered first, so the PIN call fails on the card and not on an
            ' unknown family.
            shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)
            ' At 2500 characters the card number alone pushes the fault text well past 2000, so
            ' the length check below can only pass if the message was cut.
            Dim longCardNumber As New String("7"c, 2500)

            ' Assert.Throws matches the exact type, so a FaultException or any other subclass
            ' arriving here fails the test.
            Dim ex As Exception = Assert.Throws(Of Exception)(Sub() shell.CysaTix.AddUpdatePIN(incfID, "ADD", longCardNumber, "9F2C", _header))

            Assert.Equal(2000, ex.Message.Length)
            ' The message is the fault's lines joined by CRLF, with the card number last; the cut
            ' falls inside the run of sevens.
            Assert.StartsWith("Unknown card" & vbCrLf & "The card is not issued to income family " & incfID.ToString() & "." & vbCrLf & "Card number 777", ex.Message)
            ' The typed fault's error number travels in Exception.Data under "ErrorID", not in the
            ' message.
            Assert.Equal(4, ex.Data("ErrorID"))
        End Using
    End Sub

    <Fact>
    Public Sub UntypedFaultBecomesAPlainExceptionWithNoRetry()
        Using EBTHost.Open("CYVOLIXHostServiceEndPoint")
            ' The shell is not logged in, so the root work item holds no SessionID.
            Dim shell As New TestShell(True, False)

            ' Three raw bytes are not a serialized EBAEntity, so the host rejects the content.
            Dim ex As Exception = Assert.Throws(Of Exception)(Sub() shell.CysaTix.AddEBA(Guid.NewGuid(), 1, New Byte() {1, 2, 3}))

            Assert.StartsWith("The content is not a EBAEntity", ex.Message)
        End Using
    End Sub

    <Fact>
    Public Sub UnknownSessionLogsInAgainAndRetriesWithTheNewSession()
        Using EBTHost.Open("CYVOLIXHostServiceEndPoint")
            Dim shell As New TestShell(True, False)
            Dim incfID As Guid = Guid.NewGuid()

            ' With no session, the module is expected to log in through the shell, mark the work
            ' item with SetForLoginAgain, and retry the call so that it still answers.
            Dim answer As String = shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)

            Assert.Contains(incfID.ToString(), answer)
            Assert.Equal(1, shell.Logins)
            Assert.Equal(True, shell.RootWorkItem.Items.Get("SetForLoginAgain"))
        End Using
    End Sub

    <Fact>
    Public Sub UnknownCallersSessionThrowsWithNoNewLogin()
        Using EBTHost.Open("CYVOLIXHostServiceEndPoint")
            Dim shell As New TestShell(True, False)

            ' The caller supplies the session here, so an unknown one is reported as it is rather
            ' than repaired by a login.
            Dim ex As Exception = Assert.Throws(Of Exception)(Sub() shell.CysaTix.AddEBA(Guid.Empty, 1, New EBAEntity() With {.IncfID = Guid.NewGuid(), .Household = TestShell.NewHousehold()}))

            Assert.Equal("Session does not exist" & vbCrLf & "The request carries no session.", ex.Message)
            ' This fault carries no error number, so no ErrorID key is added.
            Assert.False(ex.Data.Contains("ErrorID"))
            Assert.Equal(0, shell.Logins)
            Assert.False(shell.RootWorkItem.Items.Contains("SetForLoginAgain"))
        End Using
    End Sub

    <Fact>
    Public Sub WithNoWorkItemAndNoHostACallIsTriedTenTimesMoreThenThrows()
        ' The service is built without the module initializer, so it has no work item, and no host
        ' is open for it to reach.
        Dim service As ICysaTix = New CysaTix()
        Dim watch As Stopwatch = Stopwatch.StartNew()

        ' ThrowsAny also accepts subclasses, such as the endpoint-not-found error a missing host
        ' gives.
        Assert.ThrowsAny(Of CommunicationException)(Sub() service.ResendMessages(Guid.NewGuid()))

        ' The lower bound shows the repeated attempts are spaced out rather than immediate; the
        ' upper bound stops a hang from passing.
        Assert.InRange(watch.Elapsed.TotalSeconds, 19.0, 40.0)
    End Sub

End Class
