' Stand-in for the EBT host, a server that can't be had here: a WCF ServiceHost that does the host's
' work in memory, at the addresses of the client endpoints in src/App.config.
Imports System.Configuration
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Configuration
Imports System.Threading.Tasks
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects

Public Module EBTHost

    ''' <summary>
    ''' Opens a new host, with empty accounts, at the addresses of the named client endpoints, or of
    ''' every client endpoint when none is named.
    ''' </summary>
    Public Function Open(ByVal ParamArray endpointNames() As String) As ServiceHost
        Dim host As New ServiceHost(New EBTHostService())
        Dim client As ClientSection = CType(ConfigurationManager.GetSection("system.serviceModel/client"), ClientSection)
        For Each endpoint As ChannelEndpointElement In client.Endpoints
            If endpointNames.Length = 0 OrElse Array.IndexOf(endpointNames, endpoint.Name) >= 0 Then
                host.AddServiceEndpoint(GetType(ICDPEBTHostService), New BasicHttpBinding(), endpoint.Address)
            End If
        Next
        host.Open()
        Return host
    End Function

    ''' <summary>
    ''' Serves until the process is stopped. The arguments name the endpoints to serve.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        Dim host As ServiceHost = Open(args)
        For Each endpoint As Description.ServiceEndpoint In host.Description.Endpoints
            Console.WriteLine("EBT host listening at " & endpoint.Address.ToString())
        Next
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub

End Module

''' <summary>
''' One benefit account for each income family, with its cards and food benefits. A session id of
''' all zeros is no session. Each applied add or update is held as a message of its session and
''' family, for the resend operations. Mono sends a thrown untyped FaultException on as it is only
''' with IncludeExceptionDetailInFaults set; otherwise it answers a fault of its own.
''' </summary>
<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, IncludeExceptionDetailInFaults:=True)>
Public Class EBTHostService
    Implements ICDPEBTHostService

    Private Class Card
        Public Number As String
        Public PINBlock As String
        Public ReadOnly History As New List(Of CardHistoryResult)()
    End Class

    Private Class Account
        Public Id As String
        Public HouseholdID As String
        Public ActionCode As String
        Public EffectiveDate As Nullable(Of Date)
        Public ReasonCode As String
        Public ReadOnly Cards As New List(Of Card)()
        Public ReadOnly Benefits As New List(Of MonthlyFoodBenefit)()
    End Class

    Private ReadOnly _accounts As New Dictionary(Of Guid, Account)()
    Private ReadOnly _messages As New List(Of KeyValuePair(Of Guid, Guid))()
    Private _lastIssuanceID As Decimal

    Private Shared Function Fault(ByVal errorId As Integer, ByVal reason As String, ByVal message As String, ByVal ParamArray lines() As String) As FaultException(Of TALMEBEXServiceException)
        Dim detail As New TALMEBEXServiceException() With {.ErrorId = errorId, .Message = message, .Exceptions = lines, .Source = "EBT host"}
        Return New FaultException(Of TALMEBEXServiceException)(detail, reason)
    End Function

    Private Shared Sub CheckSession(ByVal sessionID As Guid)
        If sessionID = Guid.Empty Then
            Throw Fault(0, "Session does not exist", "The request carries no session.")
        End If
    End Sub

    Private Function FindAccount(ByVal incfID As Guid) As Account
        Dim account As Account = Nothing
        If Not _accounts.TryGetValue(incfID, account) Then
            Throw Fault(3, "Unknown income family", "Income family " & incfID.ToString() & " has no benefit account.", "incfID " & incfID.ToString())
        End If
        Return account
    End Function

    Private Shared Function FindCard(ByVal account As Account, ByVal incfID As Guid, ByVal cardNumber As String) As Card
        Dim card As Card = account.Cards.Find(Function(c) c.Number = cardNumber)
        If card Is Nothing Then
            Throw Fault(4, "Unknown card", "The card is not issued to income family " & incfID.ToString() & ".", "Card number " & cardNumber)
        End If
        Return card
    End Function

    Private Sub Hold(ByVal sessionID As Guid, ByVal incfID As Guid)
        _messages.Add(New KeyValuePair(Of Guid, Guid)(sessionID, incfID))
    End Sub

    ''' <summary>
    ''' Reads byte content as the entity that DataContractSerializer wrote; content it can't read
    ''' answers an untyped fault.
    ''' </summary>
    Private Shared Function Read(Of T)(ByVal content() As Byte) As T
        Try
            Using stream As New MemoryStream(content)
                Return CType(New DataContractSerializer(GetType(T)).ReadObject(stream), T)
            End Using
        Catch ex As Exception
            Throw New FaultException("The content is not a " & GetType(T).Name & ": " & ex.Message)
        End Try
    End Function

    Public Function AddEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal household As Household, ByVal messageHeader As MessageHeader) As String Implements ICDPEBTHostService.AddEBA
        CheckSession(sessionID)
        Dim account As Account = Nothing
        If _accounts.TryGetValue(incfID, account) Then
            Throw Fault(2, "Benefit account already exists", "Income family " & incfID.ToString() & " already has benefit account " & account.Id & ".", "Household " & household.HouseholdID & " was not added.")
        End If
        account = New Account() With {.Id = "EBA" & (_accounts.Count + 1).ToString("D8"), .HouseholdID = household.HouseholdID}
        _accounts.Add(incfID, account)
        Hold(sessionID, incfID)
        Return String.Format("Benefit account {0} opened for income family {1}, household {2} (client {3})", account.Id, incfID, account.HouseholdID, version)
    End Function

    Public Function UpdateEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal effectiveDate As Nullable(Of Date), ByVal household As Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As MessageHeader) As String Implements ICDPEBTHostService.UpdateEBA
        CheckSession(sessionID)
        Dim account As Account = FindAccount(incfID)
        account.ActionCode = actionCode
        account.EffectiveDate = effectiveDate
        account.ReasonCode = reasonCode
        If Not String.IsNullOrEmpty(newMISAccountID) Then
            account.Id = newMISAccountID
        End If
        Hold(sessionID, incfID)
        Return String.Format("Benefit account {0} of income family {1}: action {2}, reason {3}, effective {4:yyyy-MM-dd}", account.Id, incfID, account.ActionCode, account.ReasonCode, account.EffectiveDate)
    End Function

    Public Function AddCardholderCard(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal cardHolder As CardHolder, ByVal messageheader As MessageHeader) As String Implements ICDPEBTHostService.AddCardholderCard
        CheckSession(sessionID)
        Dim account As Account = FindAccount(incfID)
        account.Cards.Add(New Card() With {.Number = cardHolder.CardNumber})
        Hold(sessionID, incfID)
        Return String.Format("Card {0} issued to income family {1}, {2} card(s) in all", cardHolder.CardNumber, incfID, account.Cards.Count)
    End Function

    Public Function UpdateCardholderCard(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal cardholder As CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As MessageHeader) As String Implements ICDPEBTHostService.UpdateCardholderCard
        CheckSession(sessionID)
        Dim card As Card = FindCard(FindAccount(incfID), incfID, cardholder.CardNumber)
        card.History.Add(New CardHistoryResult() With {.ActionCode = actionCode, .ActionDate = effectiveDate})
        Dim answer As String = String.Format("Card {0} of income family {1}: action {2}, effective {3:yyyy-MM-dd}", card.Number, incfID, actionCode, effectiveDate)
        If Not String.IsNullOrEmpty(replacementCardNumber) Then
            card.Number = replacementCardNumber
            answer &= ", moved to card " & replacementCardNumber
        End If
        Hold(sessionID, incfID)
        Return answer
    End Function

    Public Function AddUpdatePIN(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As MessageHeader) As String Implements ICDPEBTHostService.AddUpdatePIN
        CheckSession(sessionID)
        Dim card As Card = FindCard(FindAccount(incfID), incfID, cardNumber)
        card.PINBlock = encryptedPINBlock
        card.History.Add(New CardHistoryResult() With {.ActionCode = actionCode, .ActionDate = Date.Now})
        Hold(sessionID, incfID)
        Return String.Format("PIN of card {0} of income family {1}: action {2}", card.Number, incfID, actionCode)
    End Function

    Public Function AdjustBenefits(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal householdbenefit As HouseholdBenefit, ByVal messageHeader As MessageHeader) As String Implements ICDPEBTHostService.AdjustBenefits
        CheckSession(sessionID)
        Dim account As Account = FindAccount(incfID)
        For Each month As MonthlyFoodBenefit In householdbenefit.MonthlyFoodBenefits
            If Not month.BenefitIsuuanceID.HasValue Then
                _lastIssuanceID += 1
                month.BenefitIsuuanceID = _lastIssuanceID
            End If
            account.Benefits.Add(month)
        Next
        Hold(sessionID, incfID)
        Return String.Format("{0} month(s) of food benefits added to income family {1} (reason {2}), {3} in all", householdbenefit.MonthlyFoodBenefits.Length, incfID, householdbenefit.ReasonCode, account.Benefits.Count)
    End Function

    ''' <summary>
    ''' The family's benefit months, narrowed by each search input that is given; a household or
    ''' card that is not the family's leaves none.
    ''' </summary>
    Public Function GetBenefitBalance(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal uniquebenefitID As Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As Nullable(Of Date), ByVal searchEndDate As Nullable(Of Date), ByVal messageHeader As MessageHeader) As EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE Implements ICDPEBTHostService.GetBenefitBalance
        CheckSession(sessionID)
        Dim account As Account = FindAccount(incfID)
        Dim benefits As New List(Of MonthlyFoodBenefit)()
        If (String.IsNullOrEmpty(householdID) OrElse householdID = account.HouseholdID) AndAlso (String.IsNullOrEmpty(cardNumber) OrElse account.Cards.Exists(Function(c) c.Number = cardNumber)) Then
            benefits = account.Benefits.FindAll(Function(b) (Not uniquebenefitID.HasValue OrElse b.BenefitIsuuanceID.GetValueOrDefault() = uniquebenefitID.Value) _
                AndAlso (Not searchStartDate.HasValue OrElse b.BenefitEndDate >= searchStartDate.Value) _
                AndAlso (Not searchEndDate.HasValue OrElse Not b.BenefitBeginDate.HasValue OrElse b.BenefitBeginDate.Value <= searchEndDate.Value))
        End If
        Return New EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE() With {
            .ReturnCode = "0",
            .result = New HouseholdBenefitBalance() With {.HouseholdID = account.HouseholdID, .MonthlyFoodBenefits = benefits.ToArray()},
            .ServiceMessages = {String.Format("{0} of {1} benefit month(s) of income family {2} found", benefits.Count, account.Benefits.Count, incfID)}}
    End Function

    Public Function GetCardHistory(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As MessageHeader) As EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE Implements ICDPEBTHostService.GetCardHistory
        CheckSession(sessionID)
        Dim card As Card = FindCard(FindAccount(incfID), incfID, cardNumber)
        Dim actions As List(Of CardHistoryResult) = card.History.FindAll(Function(h) h.ActionDate >= searchStartDate AndAlso h.ActionDate <= searchEndDate)
        Return New EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE() With {
            .ReturnCode = "0",
            .result = actions.ToArray(),
            .ServiceMessages = {String.Format("{0} of {1} action(s) on card {2} found", actions.Count, card.History.Count, cardNumber)}}
    End Function

    Public Function ResendMessages(ByVal sessionId As Guid) As Long Implements ICDPEBTHostService.ResendMessages
        Return _messages.LongCount(Function(m) m.Key = sessionId)
    End Function

    Public Function ResendMessagesForIncomeFamily(ByVal sessionId As Guid, ByVal incomeFamilyId As Guid) As Long Implements ICDPEBTHostService.ResendMessagesForIncomeFamily
        Return _messages.LongCount(Function(m) m.Value = incomeFamilyId)
    End Function

#Region "Entity and byte forms"
    Public Function AddEBAWithEntity(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAEntity) As String Implements ICDPEBTHostService.AddEBAWithEntity
        Return AddEBA(sessionID, connectedType, entity.Version, entity.IncfID, entity.Household, entity.MessageHeader)
    End Function

    Public Function AddEBAWithByte(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddEBAWithByte
        Return AddEBAWithEntity(sessionID, connectedType, Read(Of EBAEntity)(content))
    End Function

    Public Function UpdateEBAWithEntity(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAUpdateEntity) As String Implements ICDPEBTHostService.UpdateEBAWithEntity
        Return UpdateEBA(sessionID, connectedType, entity.Version, entity.IncfID, entity.ActionCode, entity.EffectiveDate, entity.Household, entity.ReasonCode, entity.NewMISAccountID, entity.MessageHeader)
    End Function

    Public Function UpdateEBAWithByte(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.UpdateEBAWithByte
        Return UpdateEBAWithEntity(sessionID, connectedType, Read(Of EBAUpdateEntity)(content))
    End Function

    Public Function AddCardholderCardWithEntity(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal entity As CardHolderAddEntity) As String Implements ICDPEBTHostService.AddCardholderCardWithEntity
        Return AddCardholderCard(sessionID, conectedType, entity.Version, entity.IncfID, entity.CardHolder, entity.MessageHeader)
    End Function

    Public Function AddCardholderCardWithByte(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddCardholderCardWithByte
        Return AddCardholderCardWithEntity(sessionID, conectedType, Read(Of CardHolderAddEntity)(content))
    End Function

    Public Function UpdateCardholderCardWithEntity(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As CardholderUpdateEntity) As String Implements ICDPEBTHostService.UpdateCardholderCardWithEntity
        Return UpdateCardholderCard(sessionID, connectedType, entity.Version, entity.IncfID, entity.ActionCode, entity.Cardholder, entity.ReplacementCardNumber, entity.EffectiveDate, entity.Messageheader)
    End Function

    Public Function UpdateCardholderCardWithByte(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.UpdateCardholderCardWithByte
        Return UpdateCardholderCardWithEntity(sessionID, connectedType, Read(Of CardholderUpdateEntity)(content))
    End Function

    Public Function AdjustBenefitsWithEntity(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As BenefitEntity) As String Implements ICDPEBTHostService.AdjustBenefitsWithEntity
        Return AdjustBenefits(sessionID, connectedType, entity.Version, entity.IncfID, entity.HouseholdBenefit, entity.Messageheader)
    End Function

    Public Function AdjustBenefitsWithByte(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AdjustBenefitsWithByte
        Return AdjustBenefitsWithEntity(sessionID, connectedType, Read(Of BenefitEntity)(content))
    End Function

    Public Function AddUpdatePINWithEntity(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As AddUpdatePINEntity) As String Implements ICDPEBTHostService.AddUpdatePINWithEntity
        Return AddUpdatePIN(sessionID, connectedType, Nothing, entity.IncfId, entity.ActionCode, entity.CardNumber, entity.EncryptedPINBlock, entity.MessageHeader)
    End Function

    Public Function AddUpdatePINWithByte(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddUpdatePINWithByte
        Return AddUpdatePINWithEntity(sessionID, connectedType, Read(Of AddUpdatePINEntity)(content))
    End Function
#End Region

#Region "Task-based twins: the synchronous answer as a finished Task"
    Public Function AddEBAAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal household As Household, ByVal messageHeader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.AddEBAAsync
        Return Task.FromResult(AddEBA(sessionID, connectedType, version, incfID, household, messageHeader))
    End Function

    Public Function AddEBAWithEntityAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAEntity) As Task(Of String) Implements ICDPEBTHostService.AddEBAWithEntityAsync
        Return Task.FromResult(AddEBAWithEntity(sessionID, connectedType, entity))
    End Function

    Public Function AddEBAWithByteAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.AddEBAWithByteAsync
        Return Task.FromResult(AddEBAWithByte(sessionID, connectedType, content))
    End Function

    Public Function AddCardholderCardAsync(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal cardHolder As CardHolder, ByVal messageheader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.AddCardholderCardAsync
        Return Task.FromResult(AddCardholderCard(sessionID, conectedType, version, incfID, cardHolder, messageheader))
    End Function

    Public Function AddCardholderCardWithEntityAsync(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal entity As CardHolderAddEntity) As Task(Of String) Implements ICDPEBTHostService.AddCardholderCardWithEntityAsync
        Return Task.FromResult(AddCardholderCardWithEntity(sessionID, conectedType, entity))
    End Function

    Public Function AddCardholderCardWithByteAsync(ByVal sessionID As Guid, ByVal conectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.AddCardholderCardWithByteAsync
        Return Task.FromResult(AddCardholderCardWithByte(sessionID, conectedType, content))
    End Function

    Public Function UpdateCardholderCardAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal cardholder As CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardAsync
        Return Task.FromResult(UpdateCardholderCard(sessionID, connectedType, version, incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader))
    End Function

    Public Function UpdateCardholderCardWithEntityAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As CardholderUpdateEntity) As Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardWithEntityAsync
        Return Task.FromResult(UpdateCardholderCardWithEntity(sessionID, connectedType, entity))
    End Function

    Public Function UpdateCardholderCardWithByteAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardWithByteAsync
        Return Task.FromResult(UpdateCardholderCardWithByte(sessionID, connectedType, content))
    End Function

    Public Function UpdateEBAAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal effectiveDate As Nullable(Of Date), ByVal household As Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.UpdateEBAAsync
        Return Task.FromResult(UpdateEBA(sessionID, connectedType, version, incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader))
    End Function

    Public Function UpdateEBAWithEntityAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAUpdateEntity) As Task(Of String) Implements ICDPEBTHostService.UpdateEBAWithEntityAsync
        Return Task.FromResult(UpdateEBAWithEntity(sessionID, connectedType, entity))
    End Function

    Public Function UpdateEBAWithByteAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.UpdateEBAWithByteAsync
        Return Task.FromResult(UpdateEBAWithByte(sessionID, connectedType, content))
    End Function

    Public Function AdjustBenefitsAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal householdbenefit As HouseholdBenefit, ByVal messageHeader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsAsync
        Return Task.FromResult(AdjustBenefits(sessionID, connectedType, version, incfID, householdbenefit, messageHeader))
    End Function

    Public Function AdjustBenefitsWithEntityAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As BenefitEntity) As Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsWithEntityAsync
        Return Task.FromResult(AdjustBenefitsWithEntity(sessionID, connectedType, entity))
    End Function

    Public Function AdjustBenefitsWithByteAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsWithByteAsync
        Return Task.FromResult(AdjustBenefitsWithByte(sessionID, connectedType, content))
    End Function

    Public Function AddUpdatePINAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As MessageHeader) As Task(Of String) Implements ICDPEBTHostService.AddUpdatePINAsync
        Return Task.FromResult(AddUpdatePIN(sessionID, connectedType, version, incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader))
    End Function

    Public Function AddUpdatePINWithEntityAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As AddUpdatePINEntity) As Task(Of String) Implements ICDPEBTHostService.AddUpdatePINWithEntityAsync
        Return Task.FromResult(AddUpdatePINWithEntity(sessionID, connectedType, entity))
    End Function

    Public Function AddUpdatePINWithByteAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content() As Byte) As Task(Of String) Implements ICDPEBTHostService.AddUpdatePINWithByteAsync
        Return Task.FromResult(AddUpdatePINWithByte(sessionID, connectedType, content))
    End Function

    Public Function GetBenefitBalanceAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal uniquebenefitID As Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As Nullable(Of Date), ByVal searchEndDate As Nullable(Of Date), ByVal messageHeader As MessageHeader) As Task(Of EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE) Implements ICDPEBTHostService.GetBenefitBalanceAsync
        Return Task.FromResult(GetBenefitBalance(sessionID, connectedType, incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader))
    End Function

    Public Function GetCardHistoryAsync(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As MessageHeader) As Task(Of EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE) Implements ICDPEBTHostService.GetCardHistoryAsync
        Return Task.FromResult(GetCardHistory(sessionID, connectedType, incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader))
    End Function

    Public Function ResendMessagesAsync(ByVal sessionId As Guid) As Task(Of Long) Implements ICDPEBTHostService.ResendMessagesAsync
        Return Task.FromResult(ResendMessages(sessionId))
    End Function

    Public Function ResendMessagesForIncomeFamilyAsync(ByVal sessionId As Guid, ByVal incomeFamilyId As Guid) As Task(Of Long) Implements ICDPEBTHostService.ResendMessagesForIncomeFamilyAsync
        Return Task.FromResult(ResendMessagesForIncomeFamily(sessionId, incomeFamilyId))
    End Function

#End Region

End Class
