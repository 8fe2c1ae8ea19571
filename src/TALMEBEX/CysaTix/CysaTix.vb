' Wraps a remote host service behind the ICysaTix interface. Every call opens a fresh proxy client
' on a named endpoint, closes it on success and aborts it on failure. A work item injected through
' the Workitem property does three jobs: it picks the endpoint, supplies the session id that the
' business-object methods send, and provides the authentication service used to log in again when
' the service reports a lost session. Timeouts and communication failures are retried by each
' method calling itself, with one instance-wide counter, a two-second pause on the capped paths,
' and a Retry/Cancel dialog when a work item is present. Other failures are turned by the
' ReThrowException overloads into plain Exception objects that carry the service's text.
Imports System
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.ServiceModel
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Utility
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.CompositeUI.Services
Imports Microsoft.Practices.CompositeUI.Configuration
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects
Imports TALMEBEX.Services.Base.BusinessObjects

Namespace TALMEBEX.CysaTix
''' <summary>
''' Each public method has the same shape: build a proxy on _endPoint, call one service operation,
''' close the proxy, and send failures through four Catch blocks ordered from most to least
''' specific. The order matters because VB runs the first Catch whose type matches. A typed
''' TALMEBEXServiceException fault is also a FaultException, and a FaultException is also a
''' CommunicationException. Moving the generic Exception or FaultException catch earlier would steal
''' faults from the handlers meant for them.
''' </summary>
Public Class CysaTix
    Implements ICysaTix

    Implements IDisposable

    ''' <summary>
    ''' The CompositeUI container injects the work item through this property, and the setter acts
    ''' on it at once. It reads the Boolean stored under "Connected", and DirectCast throws if that
    ''' item holds a value of another type. It then fixes _endPoint for every later call on this
    ''' instance.
    ''' </summary>
    <ServiceDependency()> _
    Public WriteOnly Property Workitem() As WorkItem
        Set(ByVal value As WorkItem)
            _workitem = value
            ' This flag drives two things later on: the endpoint name chosen here and the
            ' connectedType byte (1 or 2) that the business-object methods send with each request.
            _isConnected = DirectCast(_workitem.Items.Get("Connected"), Boolean)
            If _isConnected = True Then
                ' A True flag selects the endpoint named CYVOLIXHostServiceEndPoint, a False flag
                ' the one named CYVOLIXHostServiceLocalEndPoint. Each proxy receives only this
                ' name.
                _endPoint = "CYVOLIXHostServiceEndPoint"
            Else
                _endPoint = "CYVOLIXHostServiceLocalEndPoint"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until injection. Every catch block tests it to choose between two modes. With
    ''' a work item: dialogs, re-login on a lost session, and ending the process on Cancel. Without
    ''' one: silent, capped retries that finish by rethrowing.
    ''' </summary>
    Private _workitem As WorkItem
    ''' <summary>
    ''' These defaults match the connected case. An instance whose work item is never set therefore
    ''' talks to CYVOLIXHostServiceEndPoint and sends connectedType 1.
    ''' </summary>
    Private _isConnected As Boolean = True
    Private _endPoint As String = "CYVOLIXHostServiceEndPoint"
    ''' <summary>
    ''' Retry depth shared by all methods of this instance. A failed attempt increments it before
    ''' the method calls itself, and every Finally sets it back to 0 as the calls unwind. An inner
    ''' Finally runs only after that call's own retries finish, so the count keeps rising down a
    ''' chain of retries and is cleared once the chain returns. Example: a call that times out three
    ''' times and then succeeds sees 0, 1 and 2 in its three catch blocks.
    ''' </summary>
    Private _timesTried As Integer

#Region "Error Handling methods"
    ''' <summary>
    ''' Handles failures that reach a method's generic Exception catch. For a CommunicationException
    ''' with a work item, it returns the user's choice from a Retry/Cancel dialog. For a
    ''' CommunicationException without a work item, it returns Retry without asking. Anything else
    ''' is thrown from here as a new Exception, so the caller's retry logic never runs for it.
    ''' </summary>
    Private Function ReThrowException(ByVal ex As Exception) As MsgBoxResult
        Dim retryMsgBoxResult As MsgBoxResult
        If TypeOf (ex) Is CommunicationException Then
            If _workitem IsNot Nothing Then
                ' The dialog's Reason line is a fixed sentence chosen from the exception's WCF
                ' subtype, or the exception's own Message when its type is not listed.
                Dim message As String = GetCommunicationExceptionReason(ex)
                ' MessageBox.Show returns a DialogResult. The cast to MsgBoxResult works because
                ' Retry and Cancel have the same numeric values in both enumerations, so callers
                ' can compare the result with MsgBoxResult.Retry.
                retryMsgBoxResult = CType(System.Windows.Forms.MessageBox.Show(String.Format("The workstation or application cannot communicate with the server." & ControlChars.CrLf & "When the connectivity problem has been resolved, press Retry;" & ControlChars.CrLf & "otherwise, press Cancel to close the application." & ControlChars.CrLf & ControlChars.CrLf & "Reason: {0}", message), "Connectivity Problem", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question), MsgBoxResult)
            Else
                ' With no work item no dialog is shown. The caller then counts the attempts itself
                ' and rethrows once the limit is passed.
                retryMsgBoxResult = MsgBoxResult.Retry
            End If
        Else
            ' The new exception keeps the message and the original's InnerException. The original
            ' exception object and its stack trace are not attached.
            Throw New Exception(ex.Message, ex.InnerException)
        End If
        Return retryMsgBoxResult
    End Function

    ''' <summary>
    ''' Timeout counterpart of the helper above. Callers pass showMessageBox as True only when
    ''' _timesTried equals 10. With a work item, that makes the eleventh consecutive timeout in a
    ''' retry chain the first one the user sees. Earlier timeouts, and every timeout without a work
    ''' item, come back as Retry with no dialog.
    ''' </summary>
    Private Function ReThrowException(ByVal ex As Exception, ByVal showMessageBox As Boolean) As MsgBoxResult
        Dim retryMsgBoxResult As MsgBoxResult
        ' The callers pass only TimeoutException here. Any other type would be rethrown as a plain
        ' Exception with the same message and inner exception.
        If TypeOf (ex) Is TimeoutException Then
            If _workitem IsNot Nothing Then
                If showMessageBox Then
                    ' The dialog shows the timeout's own Message under Reason. Choosing Cancel
                    ' leads the caller to end the process.
                    retryMsgBoxResult = CType(System.Windows.Forms.MessageBox.Show(String.Format("The request has been timed out, " & ControlChars.CrLf & "press Retry to initiate the request again or Cancel to close the application" & ControlChars.CrLf & ControlChars.CrLf & "Reason: " & ControlChars.CrLf & "{0}", ex.Message), "Request Timeout", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question), MsgBoxResult)
                Else
                    retryMsgBoxResult = MsgBoxResult.Retry
                End If
            Else
                ' Without a work item the showMessageBox flag is ignored and the answer is always
                ' Retry. The caller's count alone decides when to stop.
                retryMsgBoxResult = MsgBoxResult.Retry
            End If
        Else
            Throw New Exception(ex.Message, ex.InnerException)
        End If
        Return retryMsgBoxResult
    End Function

    ''' <summary>
    ''' Untyped SOAP faults are not retried and show no dialog. They leave the class as a plain
    ''' Exception with the fault's message and inner exception.
    ''' </summary>
    Private Sub ReThrowException(ByVal ex As FaultException)
        Throw New Exception(ex.Message, ex.InnerException)
    End Sub

    ''' <summary>
    ''' Turns a typed service fault into one Exception. Its text stacks the fault message, the
    ''' detail message and each detail exception message, and its Data carries the service's
    ''' ErrorID. Callers above this class therefore catch Exception and read Data("ErrorID") rather
    ''' than catching the fault type.
    ''' </summary>
    Private Sub ReThrowException(ByVal ex As FaultException(Of TALMEBEXServiceException))
        ' A fault without a detail is rethrown the same way as an untyped one, with its message
        ' only.
        If ex.Detail IsNot Nothing Then
            Dim errorMessage As String = ex.Message + ControlChars.CrLf + ex.Detail.Message
            ' Each entry adds a CrLf and then its text. A fault with message A, detail B and
            ' entries C and D gives the four lines A, B, C, D.
            For Each ExceptionMessage As String In ex.Detail.Exceptions
                errorMessage += ControlChars.CrLf + ExceptionMessage
            Next

            ' Only the first 2000 characters are kept. Example: a 1000-character fault message, an
            ' 800-character detail and one 500-character entry join, with two CrLf pairs, into
            ' 2304 characters. The cut keeps 2000 of them, so only the first 196 characters of the
            ' entry survive.
            If errorMessage.Length > 2000 Then
                errorMessage = errorMessage.Substring(0, 2000)
            End If
            Dim newException As New Exception(errorMessage, ex.InnerException)

            ' ErrorID is stored only when it is nonzero; an id of 0 leaves Data without the key.
            ' Data.Add throws on a key that is already present, so the Contains test overwrites an
            ' existing entry instead.
            If Not newException.Data Is Nothing AndAlso ex.Detail.ErrorId <> 0 Then
                If newException.Data.Contains("ErrorID") Then
                    newException.Data("ErrorID") = ex.Detail.ErrorId
                Else
                    newException.Data.Add("ErrorID", ex.Detail.ErrorId)
                End If
            End If

            ' The fault object itself is not attached. Only its text, its inner exception and the
            ' error id travel on.
            Throw newException
        Else
            Throw New Exception(ex.Message, ex.InnerException)
        End If

    End Sub

    ''' <summary>
    ''' Maps a WCF exception to a fixed sentence for the connectivity dialog. Select Case True runs
    ''' the first case whose TypeOf test holds. An exception that matches several listed types
    ''' therefore gets the text of the earliest one.
    ''' </summary>
    Private Function GetCommunicationExceptionReason(ByVal ex As Exception) As String
        Dim reason As String = String.Empty
        Select Case True
            Case TypeOf ex Is ActionNotSupportedException
                reason = "The action related to the operation invoked does not match any action of operations in the server."
            Case TypeOf ex Is AddressAccessDeniedException
                reason = "Access to the address is denied."
            Case TypeOf ex Is AddressAlreadyInUseException
                reason = "Address is unavailable because it is already in use."
            Case TypeOf ex Is ChannelTerminatedException
                reason = "Channel is terminated due to server closing the associated connection."
            Case TypeOf ex Is CommunicationObjectAbortedException
                reason = "The call to a communication object has aborted."
            Case TypeOf ex Is CommunicationObjectFaultedException
                reason = "The call to a communication object has faulted."
            Case TypeOf ex Is System.ServiceModel.Dispatcher.MessageFilterException
                reason = "The quota of nodes inspected by a filter is exceeded."
            Case TypeOf ex Is EndpointNotFoundException
                reason = "Remote endpoint could not be found or reached."
            Case TypeOf ex Is FaultException
                reason = "SOAP Fault."
            Case TypeOf ex Is PoisonMessageException
                reason = "The Message is deemed poison."
            Case TypeOf ex Is ProtocolException
                reason = "Communication with the remote party is impossible due to mismatched data transfer protocols."
            Case TypeOf ex Is System.ServiceModel.Security.MessageSecurityException
                reason = "Error with the security applied on a message."
            Case TypeOf ex Is System.ServiceModel.Security.SecurityAccessDeniedException
                reason = "Security authorization request failed."
            Case TypeOf ex Is System.ServiceModel.Security.SecurityNegotiationException
                reason = "Error in negotiating the security context for a message."
            Case TypeOf ex Is ServerTooBusyException
                reason = "Server is too busy to accept a message."
            Case TypeOf ex Is ServiceActivationException
                reason = "Service failed to activate."
            Case Else
                ' An unlisted type falls through to its own Message, so the dialog always has some
                ' reason text.
                reason = ex.Message
        End Select
        Return reason
    End Function

    ''' <summary>
    ''' Ends the whole process through Environment.Exit with exit code 0. It is reached only when a
    ''' work item is present and the user chose Cancel, so control does not return to the method
    ''' that called it.
    ''' </summary>
    Private Sub CloseApplication()
        System.Environment.Exit(0)
    End Sub
#End Region


#Region "Service Interface Implementation"


    ''' <summary>
    ''' Sends a household to the service's AddEBA operation and returns the service's string reply.
    ''' The work item supplies the session id, the connection flag supplies connectedType, and the
    ''' running application supplies its product version. On a retry or re-login, the value returned
    ''' is the one produced by the nested call.
    ''' </summary>
    Public Function AddEBA(ByVal incfID As System.Guid, ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.AddEBA
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        ' A new proxy for every attempt. A retry builds its own, so a channel aborted by a failed
        ' attempt plays no part in the next one.
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The product version is taken from the running executable and sent with the request.
            productVersion = Application.ProductVersion
            ' connectedType mirrors _isConnected and the endpoint choice: 1 for the connected
            ' endpoint, 2 for the local one.
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            ' Without a work item or a "SessionID" item, sessionId keeps its default value,
            ' Guid.Empty, and that is what the service receives.
            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            result = proxyClient.AddEBA( _
                    sessionId, _
                connectedType, _
                productVersion, _
                incfId, _
                household, _
                messageHeader)
            ' Close sits inside the Try. A failure while closing is therefore handled like a
            ' failed call and can lead to the operation being sent again.
            proxyClient.Close()

        Catch tEx As TimeoutException
            ' A channel that failed is aborted rather than closed, because WCF cannot close a
            ' faulted channel gracefully.
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Trace with a work item: the first ten timeouts in a chain see _timesTried values 0
            ' to 9, get Retry silently and recurse after 2 s. The eleventh sees 10 and shows the
            ' dialog. On Retry the count rises to 11, resets to 0 and another ten silent rounds
            ' follow. Without a work item, that eleventh timeout resets the count and rethrows
            ' instead.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        ' Only the case with no work item gives up here. With a work item, the
                        ' reset lets a new round of silent retries begin.
                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    ' Blocks the calling thread for two seconds before every timeout retry,
                    ' whether or not a dialog was shown.
                    System.Threading.Thread.Sleep(2000)
                    ' The nested call has its own proxy and its own handlers, and its result
                    ' replaces this attempt's result.
                    result = Me.AddEBA(incfId, household, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        ' Choosing Cancel in the timeout dialog ends the application.
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' Only a typed fault whose message reads "Session does not exist", ignoring case, leads
            ' to a new login, and only when _workitem is set. Any other text, or no work item, goes
            ' to the helper and is thrown on as a plain Exception. The retry after login has no
            ' count, so every further session fault logs in again.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                ' Puts True under the id "SetForLoginAgain" in the root work item's Items, not in
                ' the injected work item's Items. It then asks for the authentication service; the
                ' True argument makes that lookup throw if no such service is registered.
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                ' The repeated call reads "SessionID" from the work item again rather than reusing
                ' the sessionId of this attempt.
                result = Me.AddEBA(incfId, household, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' An untyped fault ends the call with an exception. There is no retry, dialog or
            ' re-login for it.
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' Reached by the remaining failures, which are mainly CommunicationException subtypes
            ' other than faults. Non-communication exceptions are thrown from inside the helper,
            ' so execution does not come back here for them.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    ' With a work item the user has already chosen Retry in the dialog. The method
                    ' then recurses at once, with no pause and no count, and asks again on the
                    ' next failure. Without a work item the attempts are paced and capped.
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        ' Without a work item, the eleventh consecutive communication failure
                        ' pushes the count to 11 and rethrows. A bare Throw rethrows the caught
                        ' exception with its original stack.
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddEBA(incfId, household, messageHeader)
                    Else
                        result = Me.AddEBA(incfId, household, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            ' Runs on success, after a nested retry returns, and when an exception escapes. In
            ' each case it clears the shared count for the next call on this instance.
            _timesTried = 0
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Sends a card holder to the service's AddCardholderCard operation, with the session id,
    ''' connectedType and product version gathered the same way as in AddEBA. Returns the service's
    ''' string reply. A typed fault reading "Session does not exist" triggers a login and a repeat,
    ''' exactly as in AddEBA.
    ''' </summary>
    Public Function AddCardholderCard(ByVal incfID As System.Guid, ByVal cardHolder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal messageheader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.AddCardholderCard
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        ' The proxy is built from _endPoint at call time, so the endpoint is whichever one the
        ' Workitem setter chose, or the connected default if no work item was injected.
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            ' Without a work item the request still goes out, carrying Guid.Empty as the session
            ' id.
            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            result = proxyClient.AddCardholderCard( _
                    sessionId, _
                connectedType, _
                productVersion, _
                incfID, _
                cardHolder, _
                messageheader)

            ' On success, Close is the last step inside the Try. Only failures raised before or
            ' during it reach the handlers below.
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The comparison is done before the helper runs. The dialog can therefore appear only
            ' on the timeout that finds the count already at 10, and with a work item only.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry passes the same incfID, card holder and header objects, so any
                    ' change a failed attempt made to them travels on to the next attempt.
                    result = Me.AddCardholderCard(incfID, cardHolder, messageheader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The comparison ignores case under the current culture. A session-lost fault that
            ' arrives with no work item is rethrown like any other typed fault.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                ' Re-login repeats have no limit. If the service keeps reporting a lost session
                ' after each login, the method keeps logging in and calling itself.
                result = Me.AddCardholderCard(incfID, cardHolder, messageheader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The helper decides between asking the user, answering Retry silently, and throwing.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddCardholderCard(incfID, cardHolder, messageheader)
                    Else
                        ' With a work item the repeat is immediate: the dialog itself paces the
                        ' attempts, and the shared count is not touched.
                        result = Me.AddCardholderCard(incfID, cardHolder, messageheader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        ' Cancel ends the process from inside this method's Catch block.
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Forwards an action code, a card number and an encrypted PIN block to the service's
    ''' AddUpdatePIN operation, exactly as given. This class neither formats nor checks them. The
    ''' session, connectedType and version come from the same sources as in the other
    ''' business-object methods.
    ''' </summary>
    Public Function AddUpdatePIN(ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.AddUpdatePIN
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                ' The stored "SessionID" item must hold a Guid for this conversion to succeed.
                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            ' The argument order here must follow the proxy's operation signature. The three
            ' values read from the environment come before the caller's values.
            result = proxyClient.AddUpdatePIN( _
                    sessionId, _
                connectedType, _
                productVersion, _
                incfID, _
                actionCode, _
                cardNumber, _
                encryptedPINBlock, _
                messageHeader)

            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Each method has its own retry chain, but the count belongs to the instance. A method
            ' called while another is in the middle of retrying would see and move the same count.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' All five arguments go to the nested call unchanged, including the encrypted
                    ' PIN block.
                    result = Me.AddUpdatePIN(incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The re-login applies only to typed faults whose text matches. Other typed faults,
            ' for example one with a detail and an ErrorID, go to the helper and come back as an
            ' exception carrying that ErrorID in its Data.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                result = Me.AddUpdatePIN(incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The helper always throws, so nothing after this call in the Catch runs.
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        ' Each paced retry adds two seconds. Ten retries without a work item
                        ' therefore take at least 20 seconds before the final rethrow.
                        result = Me.AddUpdatePIN(incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
                    Else
                        result = Me.AddUpdatePIN(incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            ' The count is reset even when this call is itself a nested retry. The outer call's
            ' own Finally then resets it again as the chain unwinds.
            _timesTried = 0
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Sends a household benefit object to the service's AdjustBenefits operation and returns the
    ''' string reply. It uses the same session, connection, retry and re-login handling as AddEBA.
    ''' </summary>
    Public Function AdjustBenefits(ByVal incfID As System.Guid, ByVal householdbenefit As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.AdjustBenefits
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        ' One proxy per attempt. This attempt's proxy is closed or aborted before the method
        ' returns or recurses.
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                ' When the stored "SessionID" item is present, its value replaces the default
                ' Guid.Empty.
                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            result = proxyClient.AdjustBenefits( _
                    sessionId, _
                connectedType, _
                productVersion, _
                incfID, _
                householdbenefit, _
                messageHeader)

            ' Close runs after the reply has been stored in result. If Close fails, the reply is
            ' discarded and the error handling below decides what happens.
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    ' Incremented before the cap test, so the test sees the attempt just made. A
                    ' count of 11 means eleven consecutive timeouts in this chain.
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The nested call passes through the same catch blocks, and timeouts and
                    ' communication errors inside it keep raising the shared count.
                    result = Me.AdjustBenefits(incfID, householdbenefit, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' As in the other business-object methods, this comparison is the only place a lost
            ' session is recognised; it depends on the exact fault text.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                ' Authenticate runs on the calling thread before the repeat. Any exception it
                ' raises leaves this method through this Catch block.
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                result = Me.AdjustBenefits(incfID, householdbenefit, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' A non-communication exception is thrown by the helper and ends the call here.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AdjustBenefits(incfID, householdbenefit, messageHeader)
                    Else
                        ' With a work item each communication failure means a new dialog, and a
                        ' new repeat for as long as the user keeps choosing Retry.
                        result = Me.AdjustBenefits(incfID, householdbenefit, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Queries a benefit balance and converts the reply into an EBTHostResponse of
    ''' HouseholdBenefitBalance. This call sends connectedType and the session id but not the
    ''' product version. The benefit id and the two dates are Nullable and pass through as given.
    ''' The retry, re-login and fault handling follow the business-object pattern.
    ''' </summary>
    Public Function GetBenefitBalance(ByVal incfID As System.Guid, ByVal uniquebenefitID As System.Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As System.Nullable(Of Date), ByVal searchEndDate As System.Nullable(Of Date), ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponse(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefitBalance) Implements ICysaTix.GetBenefitBalance
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        ' Created before the call. A successful retry replaces this object with the nested call's
        ' response, and an exception leaves the method without returning it.
        Dim result As EBTHostResponse(Of HouseholdBenefitBalance) = New EBTHostResponse(Of HouseholdBenefitBalance)()
        ' This field holds the service's own reply type, which is copied field by field into the
        ' EBTHostResponse returned to callers.
        Dim serviceResult As EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            ' The service's operation takes only identifiers, optional filters and the header.
            ' householdID and cardNumber are plain strings and are not checked here.
            serviceResult = proxyClient.GetBenefitBalance( _
                    sessionId, _
                connectedType, _
                incfID, _
                uniquebenefitID, _
                householdID, _
                cardNumber, _
                searchStartDate, _
                searchEndDate, _
                messageHeader)
            ' ReturnCode and Result are copied as they arrive; neither is checked for Nothing.
            result.ReturnCode = serviceResult.ReturnCode
            result.Result = serviceResult.result
            ' A reply with no service messages gets an empty list.
            If serviceResult.ServiceMessages IsNot Nothing Then
                result.ServiceMessage = New List(Of String)(serviceResult.ServiceMessages)
            Else
                result.ServiceMessage = New List(Of String)
            End If
            ' Close comes after the reply has been converted, so a failure while closing throws
            ' away a response that had already been built.
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as the string-returning methods. The only difference is that the
            ' nested call returns a whole response object.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The nested call builds a new response of its own, and that response replaces
                    ' this one.
                    result = Me.GetBenefitBalance(incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' A lost session on this read-only query also triggers a login before the repeat.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                result = Me.GetBenefitBalance(incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The helper decides whether this failure is retried or rethrown. The remaining lines
            ' act only on its Retry or Cancel answer.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.GetBenefitBalance(incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
                    Else
                        ' With a work item the repeat is immediate and is not counted.
                        result = Me.GetBenefitBalance(incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            ' The reset happens before the result is returned, so the next call on this instance
            ' starts from a count of 0.
            _timesTried = 0
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Fetches card history for one card between two dates. Both dates are required values, not
    ''' Nullable. The method converts the service's array-based reply into an EBTHostResponse
    ''' holding a List of CardHistoryResult. Like GetBenefitBalance, it sends no product version.
    ''' </summary>
    Public Function GetCardHistory(ByVal incfID As System.Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponse(Of System.Collections.Generic.List(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHistoryResult)) Implements ICysaTix.GetCardHistory
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        ' The response starts empty. A retry or re-login replaces it with the nested call's
        ' response.
        Dim result As EBTHostResponse(Of List(Of CardHistoryResult)) = New EBTHostResponse(Of List(Of CardHistoryResult))()
        Dim serviceResult As EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            ' The cardholder type code and household id are forwarded after the dates, in the
            ' order the operation expects.
            serviceResult = proxyClient.GetCardHistory( _
                    sessionId, _
                connectedType, _
                incfID, _
                cardNumber, _
                searchStartDate, _
                searchEndDate, _
                CardholderTypeCode, _
                householdID, _
                messageHeader)
            result.ReturnCode = serviceResult.ReturnCode
            ' When the service sends no history array, callers get an empty list rather than
            ' Nothing. Example: a search that matches no records still yields a list with Count 0,
            ' as long as the service returns either an empty array or Nothing.
            If serviceResult.result IsNot Nothing Then
                result.Result = New List(Of CardHistoryResult)(serviceResult.result)
            Else
                result.Result = New List(Of CardHistoryResult)
            End If
            ' The messages get the same treatment, so both collections on the returned response
            ' can be iterated without a null check.
            If serviceResult.ServiceMessages IsNot Nothing Then
                result.ServiceMessage = New List(Of String)(serviceResult.ServiceMessages)
            Else
                result.ServiceMessage = New List(Of String)
            End If
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The dialog for a timeout appears only when the count has reached 10, which means a
            ' long search can be repeated many times without the user being asked.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The same dates and filters go to the nested call, which repeats the full
                    ' search.
                    result = Me.GetCardHistory(incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' A lost session on the history query leads to a login and a full repeat of the
            ' search.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                result = Me.GetCardHistory(incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' Communication failures on the history query are handled the same way as on the write
            ' operations.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.GetCardHistory(incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
                    Else
                        ' The repeat is immediate when a work item is present.
                        result = Me.GetCardHistory(incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            ' The count is cleared whichever way the method leaves.
            _timesTried = 0
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Sends a card holder update to the service, together with an action code, a replacement card
    ''' number and a required effective date. Returns the service's string reply, with the session,
    ''' retry and re-login handling of the other business-object methods.
    ''' </summary>
    Public Function UpdateCardholderCard(ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardholder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.UpdateCardholderCard
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                ' The "SessionID" item is read on every attempt, so a value changed by a login
                ' shows up on the next repeat.
                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            ' productVersion is sent third, after the session id and connectedType, matching the
            ' other write operations.
            result = proxyClient.UpdateCardholderCard( _
                     sessionId, _
                    connectedType, _
                productVersion, _
                incfID, _
                actionCode, _
                cardholder, _
                replacementCardNumber, _
                effectiveDate, _
                messageHeader)

            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The dialog appears only on the timeout that finds the count at 10.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The effective date is passed to the retry unchanged. A request repeated
                    ' later still carries the date the caller chose.
                    result = Me.UpdateCardholderCard(incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The text must equal "Session does not exist" apart from case. Extra words or
            ' trailing punctuation send the fault to the helper instead.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()

                result = Me.UpdateCardholderCard(incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The result is either the user's choice or a silent Retry; other exception kinds
            ' never come back from the helper.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateCardholderCard(incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
                    Else
                        ' Immediate repeat, with no pause or count, while a work item is present.
                        result = Me.UpdateCardholderCard(incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result


    End Function

    ''' <summary>
    ''' Sends a household update to the service's UpdateEBA operation and returns the string reply.
    ''' Along with the household it sends an action code, a Nullable effective date, a reason code
    ''' and a newMISAccountID. A Nothing date reaches the service as no value.
    ''' </summary>
    Public Function UpdateEBA(ByVal incfID As System.Guid, ByVal actionCode As String, ByVal effectiveDate As System.Nullable(Of Date), ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICysaTix.UpdateEBA
        Dim sessionId As Guid
        Dim productVersion As String
        Dim connectedType As Byte
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            productVersion = Application.ProductVersion
            If _isConnected = True Then
                connectedType = 1
            Else
                connectedType = 2
            End If

            If _workitem IsNot Nothing AndAlso _workitem.Items.Contains("SessionID") = True Then

                ' The stored session id replaces Guid.Empty only when the work item holds one.
                sessionId = CType(_workitem.Items.Get("SessionID"), Guid)
            End If

            ' The Nullable date is passed through without substituting a default, so whether a
            ' date is required is decided by the service.
            result = proxyClient.UpdateEBA( _
                    sessionId, _
                connectedType, _
                productVersion, _
                incfID, _
                actionCode, _
                effectiveDate, _
                household, _
                reasonCode, _
                newMISAccountID, _
                messageHeader)

            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The count seen here is shared with the other methods of this instance.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry repeats the whole update with the same arguments.
                    result = Me.UpdateEBA(incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch ex As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The lost-session check here works the same way as in AddEBA.
            If _workitem IsNot Nothing AndAlso ex.Message.Equals("Session does not exist", StringComparison.CurrentCultureIgnoreCase) = True Then
                _workitem.RootWorkItem.Items.Add(True, "SetForLoginAgain")
                _workitem.Services.Get(Of IAuthenticationService)(True).Authenticate()


                result = Me.UpdateEBA(incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
            Else
                ReThrowException(ex)
            End If

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ' The same helper as the other methods. Only communication exceptions return a Retry
            ' or Cancel result.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)

            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateEBA(incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
                    Else
                        ' With a work item the repeat is immediate and uncounted.
                        result = Me.UpdateEBA(incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Records whether Dispose has run. The class keeps no proxy between calls, because each method
    ''' creates its own proxy and closes or aborts it before returning, so there is nothing to
    ''' release here.
    ''' </summary>
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A second Dispose call finds the flag already set and does nothing more.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the runtime not to finalize this instance. The class declares no finalizer, so the
        ' call has no other effect here.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Overload that takes the session id and connectedType from the caller and sends a prepared
    ''' CardHolderAddEntity through AddCardholderCardWithEntity. The work item is not read for the
    ''' request itself. It affects only how failures are handled.
    ''' </summary>
    Public Function AddCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As CardHolderAddEntity) As String Implements ICysaTix.AddCardholderCard
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' No product version is added, and the session from the work item is not consulted;
            ' the entity is sent exactly as given.
            result = proxyClient.AddCardholderCardWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Timeout handling is the same as in the business-object methods: ten silent retries,
            ' then a dialog when a work item is present.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry sends the caller's sessionID unchanged, even if a login elsewhere
                    ' has since produced a new one.
                    result = Me.AddCardholderCard(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If

        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Communication failures are handled as in the other methods: a dialog with a work
            ' item, capped silent retries without one.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddCardholderCard(sessionID, connectedType, entity)
                    Else
                        ' With a work item the repeat is immediate and is not counted.
                        result = Me.AddCardholderCard(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result


    End Function

    ''' <summary>
    ''' Overload that forwards a raw byte array through AddCardholderCardWithByte together with the
    ''' caller's session id and connectedType. The bytes are passed as they are; an empty or Nothing
    ''' array is not checked here.
    ''' </summary>
    Public Function AddCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.AddCardholderCard
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The service interprets the bytes; this class attaches no version or session of its
            ' own.
            result = proxyClient.AddCardholderCardWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The dialog shows only once the count has reached 10, as in the other methods.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The same array instance is sent again on retry. If the caller changes it in
                    ' the meantime, the new contents go out.
                    result = Me.AddCardholderCard(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If

        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The helper either returns the user's choice or throws.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddCardholderCard(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.AddCardholderCard(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result


    End Function

    ''' <summary>
    ''' Overload that sends a prepared EBAEntity through AddEBAWithEntity, using the session id and
    ''' connectedType given by the caller. Error handling matches the other entity overloads: capped
    ''' timeout retries, direct rethrow of faults, and dialogs only with a work item.
    ''' </summary>
    Public Function AddEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As EBAEntity) As String Implements ICysaTix.AddEBA
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The caller's connectedType is used as given. It need not match the endpoint this
            ' instance chose.
            result = proxyClient.AddEBAWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Ten silent timeout retries, then the dialog if a work item is present.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry uses the same entity object.
                    result = Me.AddEBA(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If

        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The remaining failures go through the same helper.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddEBA(sessionID, connectedType, entity)
                    Else
                        ' The repeat is immediate while the user keeps choosing Retry.
                        result = Me.AddEBA(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Byte-array form of AddEBA: the content goes to AddEBAWithByte with the caller's session id
    ''' and connectedType, and the string reply is returned.
    ''' </summary>
    Public Function AddEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.AddEBA
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' This overload does not read "SessionID" from the work item.
            result = proxyClient.AddEBAWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The dialog appears only when the count has reached 10 and a work item is present.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' Each retry repeats the whole request.
                    result = Me.AddEBA(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If

        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Only communication exceptions come back from the helper; everything else is thrown.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddEBA(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat with a work item.
                        result = Me.AddEBA(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends a prepared BenefitEntity through AdjustBenefitsWithEntity with the caller's session id
    ''' and connectedType, and returns the string reply.
    ''' </summary>
    Public Function AdjustBenefits(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As BenefitEntity) As String Implements ICysaTix.AdjustBenefits
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The entity goes to the service as given.
            result = proxyClient.AdjustBenefitsWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as elsewhere in the class.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry sends the same entity again.
                    result = Me.AdjustBenefits(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' A communication error leads to a dialog or to a capped silent retry.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AdjustBenefits(sessionID, connectedType, entity)
                    Else
                        ' Immediate, uncounted repeat when a work item is present.
                        result = Me.AdjustBenefits(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Byte-array form of AdjustBenefits. It forwards the content through AdjustBenefitsWithByte
    ''' with the caller's session id and connectedType.
    ''' </summary>
    Public Function AdjustBenefits(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.AdjustBenefits
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The bytes are sent without inspection.
            result = proxyClient.AdjustBenefitsWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The timeout dialog is shown only when the count has reached 10.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The same array goes to the nested call.
                    result = Me.AdjustBenefits(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The same helper as the other methods handles the remaining failures.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AdjustBenefits(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat with a work item.
                        result = Me.AdjustBenefits(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends a prepared CardholderUpdateEntity through UpdateCardholderCardWithEntity with the
    ''' caller's session id and connectedType.
    ''' </summary>
    Public Function UpdateCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As CardholderUpdateEntity) As String Implements ICysaTix.UpdateCardholderCard
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' Neither the product version nor the work item's session id is added.
            result = proxyClient.UpdateCardholderCardWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as the other methods.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry reuses the caller's arguments as they are.
                    result = Me.UpdateCardholderCard(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If

            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Communication errors are handled by the shared helper.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateCardholderCard(sessionID, connectedType, entity)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.UpdateCardholderCard(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Byte-array form of UpdateCardholderCard. It forwards the content through
    ''' UpdateCardholderCardWithByte.
    ''' </summary>
    Public Function UpdateCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.UpdateCardholderCard
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The caller's session id and connectedType go to the service as given.
            result = proxyClient.UpdateCardholderCardWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The timeout dialog waits until the count reaches 10.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry sends the same bytes.
                    result = Me.UpdateCardholderCard(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The shared helper decides between a dialog, a silent retry and a rethrow.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateCardholderCard(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.UpdateCardholderCard(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends a prepared EBAUpdateEntity through UpdateEBAWithEntity with the caller's session id
    ''' and connectedType, and returns the string reply.
    ''' </summary>
    Public Function UpdateEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As EBAUpdateEntity) As String Implements ICysaTix.UpdateEBA
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The entity is sent without any session or version data from the work item.
            result = proxyClient.UpdateEBAWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as the other methods.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry reuses the same entity.
                    result = Me.UpdateEBA(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Communication errors take the usual dialog or capped-retry path.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateEBA(sessionID, connectedType, entity)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.UpdateEBA(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Byte-array form of UpdateEBA. It forwards the content through UpdateEBAWithByte.
    ''' </summary>
    Public Function UpdateEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.UpdateEBA
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The bytes and the caller's session values are passed through unchanged.
            result = proxyClient.UpdateEBAWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The timeout dialog appears only once the count reaches 10.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry sends the same content.
                    result = Me.UpdateEBA(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The shared helper handles the remaining failures.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.UpdateEBA(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat with a work item.
                        result = Me.UpdateEBA(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Byte-array form of AddUpdatePIN. It forwards the content through AddUpdatePINWithByte with
    ''' the caller's session id and connectedType.
    ''' </summary>
    Public Function AddUpdatePIN(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICysaTix.AddUpdatePIN
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The content goes to the service exactly as given.
            result = proxyClient.AddUpdatePINWithByte( _
                    sessionID, _
                connectedType, _
                content)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as the other methods.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry sends the same content again.
                    result = Me.AddUpdatePIN(sessionID, connectedType, content)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Communication errors are handled through the shared helper.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddUpdatePIN(sessionID, connectedType, content)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.AddUpdatePIN(sessionID, connectedType, content)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends a prepared AddUpdatePINEntity through AddUpdatePINWithEntity with the caller's session
    ''' id and connectedType, and returns the string reply.
    ''' </summary>
    Public Function AddUpdatePIN(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As AddUpdatePINEntity) As String Implements ICysaTix.AddUpdatePIN
        Dim result As String = String.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The entity is sent as given, with no version or work-item session added.
            result = proxyClient.AddUpdatePINWithEntity( _
                    sessionID, _
                connectedType, _
                entity)
            proxyClient.Close()

        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' Same timeout policy as the other methods.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The retry reuses the same entity.
                    result = Me.AddUpdatePIN(sessionID, connectedType, entity)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch nEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The shared helper handles communication failures.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)
            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        result = Me.AddUpdatePIN(sessionID, connectedType, entity)
                    Else
                        ' Immediate repeat when a work item is present.
                        result = Me.AddUpdatePIN(sessionID, connectedType, entity)
                    End If

                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            _timesTried = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Asks the service to resend the messages for the given incomeFamilyId and returns the Long
    ''' count the service reports. No connectedType is sent, and typed faults are rethrown without
    ''' re-login. Timeouts and communication errors follow the same retry rules as the other
    ''' methods.
    ''' </summary>
    Public Function ResendMessages(ByVal incomeFamilyId As Guid) As Long Implements ICysaTix.ResendMessages
        ' Starts at 0 and is replaced by the count from the successful attempt, whether that
        ' attempt is this call or a nested retry.
        Dim messageCount As Long = 0
        Dim sessionId As Guid
        ' The session is set to Guid.Empty on every call. The work item's "SessionID" item is not
        ' consulted here.
        sessionId = Guid.Empty
        Dim proxyClient As New CYVOLIXHostServiceClient(_endPoint)
        Try
            ' The incomeFamilyId is the only request data. The reply is the number of messages
            ' resent.
            messageCount = proxyClient.ResendMessagesForIncomeFamily( _
                    sessionId, _
                    incomeFamilyId)
            proxyClient.Close()


        Catch tEx As TimeoutException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' The dialog for a timeout appears only once the count reaches 10 and a work item is
            ' present.
            Dim showMsg As Boolean = _timesTried = 10
            Dim timeoutMsgBoxResult As MsgBoxResult = ReThrowException(tEx, showMsg)
            If timeoutMsgBoxResult.Equals(Nothing) = False Then

                If timeoutMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    _timesTried += 1
                    If _timesTried > 10 Then
                        _timesTried = 0

                        If _workitem Is Nothing Then
                            Throw
                        End If
                    End If
                    System.Threading.Thread.Sleep(2000)
                    ' The count from the nested call becomes this call's return value.
                    messageCount = Me.ResendMessages(incomeFamilyId)
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Catch mEx As FaultException(Of TALMEBEXServiceException)
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(mEx)

        Catch nEx As FaultException
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ReThrowException(nEx)

        Catch ex As Exception
            If proxyClient IsNot Nothing Then
                proxyClient.Abort()
            End If
            ' A non-communication exception is thrown from inside the helper, and execution does
            ' not return here for it.
            Dim retryMsgBoxResult As MsgBoxResult = ReThrowException(ex)


            If retryMsgBoxResult.Equals(Nothing) = False Then

                If retryMsgBoxResult.Equals(MsgBoxResult.Retry) Then
                    If _workitem Is Nothing Then
                        _timesTried += 1
                        If _timesTried > 10 Then
                            _timesTried = 0
                            Throw
                        End If
                        System.Threading.Thread.Sleep(2000)
                        messageCount = Me.ResendMessages(incomeFamilyId)
                    Else
                        ' With a work item the repeat is immediate and uncounted.
                        messageCount = Me.ResendMessages(incomeFamilyId)
                    End If
                Else
                    If _workitem Is Nothing Then
                        Throw
                    Else
                        CloseApplication()
                    End If
                End If
            End If
        Finally
            ' The shared count is cleared before the message count is returned.
            _timesTried = 0
        End Try
        Return messageCount
    End Function

End Class
End Namespace
