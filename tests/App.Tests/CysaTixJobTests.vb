Imports System.ServiceModel
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects
Imports Xunit

''' <summary>
''' Each ICysaTix job, through the module as the shell starts it, against the EBT host stand-in.
''' </summary>
Public Class CysaTixJobTests

    ''' <summary>
    ''' Each test gets its own empty header, because xUnit creates a new class instance for each
    ''' test.
    ''' </summary>
    Private ReadOnly _header As New MessageHeader()

    ''' <summary>
    ''' Opens the host on the endpoint the module uses when Connected is True; the caller disposes
    ''' it to free the address.
    ''' </summary>
    Private Shared Function OpenConnectedHost() As ServiceHost
        Return EBTHost.Open("CYVOLIXHostServiceEndPoint")
    End Function

    <Fact>
    Public Sub AddsAndUpdatesAnAccount()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            Dim household As Household = TestShell.NewHousehold()

            Dim added As String = shell.CysaTix.AddEBA(incfID, household, _header)
            ' The same household is passed again, and the expected reply echoes the action,
            ' reason, account number and effective date in yyyy-MM-dd form.
            Dim updated As String = shell.CysaTix.UpdateEBA(incfID, "CLOSE", New Date(2026, 3, 1), household, "R7", "MIS-42", _header)

            Assert.Contains(incfID.ToString(), added)
            Assert.Contains(household.HouseholdID, added)
            Assert.Equal(String.Format("Benefit account MIS-42 of income family {0}: action CLOSE, reason R7, effective 2026-03-01", incfID), updated)
        End Using
    End Sub

    <Fact>
    Public Sub AddsAndUpdatesACard()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)
            ' The same CardHolder object is used for the add and the update, so both replies name
            ' card 6000100.
            Dim card As New CardHolder() With {.CardNumber = "6000100"}

            Dim added As String = shell.CysaTix.AddCardholderCard(incfID, card, _header)
            ' The replacement number is reported as "moved to card 6000200", while the card named
            ' stays the original one.
            Dim updated As String = shell.CysaTix.UpdateCardholderCard(incfID, "LOST", card, "6000200", New Date(2026, 4, 2), _header)

            Assert.Contains("Card 6000100 issued to income family " & incfID.ToString(), added)
            Assert.Equal(String.Format("Card 6000100 of income family {0}: action LOST, effective 2026-04-02, moved to card 6000200", incfID), updated)
        End Using
    End Sub

    <Fact>
    Public Sub AdjustsBenefitsThenReadsTheBalance()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            Dim household As Household = TestShell.NewHousehold()
            shell.CysaTix.AddEBA(incfID, household, _header)
            ' One month holding one benefit of quantity 3 is enough to trace the value through to
            ' the balance read below.
            Dim month As New MonthlyFoodBenefit() With {.BenefitBeginDate = New Date(2026, 5, 1), .BenefitEndDate = New Date(2026, 5, 31),
                .Foodbenefits = {New Foodbenefit() With {.CategoryCode = "02", .SubcategoryCode = "000", .Quantity = 3}}}

            shell.CysaTix.AdjustBenefits(incfID, New HouseholdBenefit() With {.MonthlyFoodBenefits = {month}, .ReasonCode = "NEW"}, _header)
            ' The household ID is the only search key given, and the Nothing arguments leave the
            ' benefit ID, card number and date range open.
            Dim balance As EBTHostResponse(Of HouseholdBenefitBalance) = shell.CysaTix.GetBenefitBalance(incfID, Nothing, household.HouseholdID, Nothing, Nothing, Nothing, _header)

            ' ReturnCode is a string, so it is compared with "0", not with 0.
            Assert.Equal("0", balance.ReturnCode)
            Assert.Equal(household.HouseholdID, balance.Result.HouseholdID)
            ' The nested Assert.Single calls require exactly one month holding exactly one
            ' benefit.
            Dim benefit As Foodbenefit = Assert.Single(Assert.Single(balance.Result.MonthlyFoodBenefits).Foodbenefits)
            Assert.Equal(3D, benefit.Quantity)
            ' Only the single month added above exists, so the host reports 1 of 1.
            Assert.Equal("1 of 1 benefit month(s) of income family " & incfID.ToString() & " found", Assert.Single(balance.ServiceMessage))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsBalanceAndHistoryRepliesThatCarryNoMessages()
        ' The address comes from the module's own client configuration, so the host below listens
        ' exactly where the module will call.
        Dim address As Uri = New CYVOLIXHostServiceClient("CYVOLIXHostServiceEndPoint").Endpoint.Address.Uri
        ' Passing a service instance to ServiceHost requires InstanceContextMode.Single, which the
        ' attribute on the class provides.
        Dim host As New ServiceHost(New NoMessagesHostService())
        host.AddServiceEndpoint(GetType(ICDPEBTHostService), New BasicHttpBinding(), address)
        ' The host is opened before the Using block begins, and the Using closes it at the end so
        ' later tests can bind the same address.
        host.Open()
        Using host
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            Dim household As Household = TestShell.NewHousehold()
            ' The account and card must exist in this host's data before the two reads can find
            ' them.
            shell.CysaTix.AddEBA(incfID, household, _header)
            shell.CysaTix.AddCardholderCard(incfID, New CardHolder() With {.CardNumber = "6000800"}, _header)

            Dim balance As EBTHostResponse(Of HouseholdBenefitBalance) = shell.CysaTix.GetBenefitBalance(incfID, Nothing, household.HouseholdID, Nothing, Nothing, Nothing, _header)
            Dim history As EBTHostResponse(Of List(Of CardHistoryResult)) = shell.CysaTix.GetCardHistory(incfID, "6000800", Date.Today.AddDays(-1), Date.Today.AddDays(1), "P", Nothing, _header)

            Assert.Equal(household.HouseholdID, balance.Result.HouseholdID)
            ' Assert.Empty throws on Nothing, so this checks that a reply with no messages becomes
            ' an empty collection rather than Nothing.
            Assert.Empty(balance.ServiceMessage)
            Assert.Equal("0", history.ReturnCode)
            Assert.Empty(history.ServiceMessage)
        End Using
    End Sub

    ''' <summary>
    ''' The host stand-in, answering its two reads with no service messages at all.
    ''' </summary>
    <ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single)>
    Private Class NoMessagesHostService
        Inherits EBTHostService
        Implements ICDPEBTHostService

        ''' <summary>
        ''' Re-implementing the interface lets these two members replace the base class's mapping.
        ''' Every other operation keeps the inherited EBTHostService behaviour.
        ''' </summary>
        Public Shadows Function GetBenefitBalance(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal uniquebenefitID As Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As Nullable(Of Date), ByVal searchEndDate As Nullable(Of Date), ByVal messageHeader As MessageHeader) As EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE Implements ICDPEBTHostService.GetBenefitBalance
            ' The base call supplies a real answer, and then only the messages are removed.
            Dim reply As EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE = MyBase.GetBenefitBalance(sessionID, connectedType, incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
            reply.ServiceMessages = Nothing
            Return reply
        End Function

        Public Shadows Function GetCardHistory(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal incfID As Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As MessageHeader) As EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE Implements ICDPEBTHostService.GetCardHistory
            ' This follows the same pattern for the history reply: it takes the base answer and
            ' drops its messages.
            Dim reply As EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE = MyBase.GetCardHistory(sessionID, connectedType, incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
            reply.ServiceMessages = Nothing
            Return reply
        End Function
    End Class

    <Fact>
    Public Sub SetsAPIN()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)
            ' The PIN is set on a card that was issued just before, under the same family.
            shell.CysaTix.AddCardholderCard(incfID, New CardHolder() With {.CardNumber = "6000300"}, _header)

            Dim answer As String = shell.CysaTix.AddUpdatePIN(incfID, "ADD", "6000300", "9F2C", _header)

            Assert.Equal(String.Format("PIN of card 6000300 of income family {0}: action ADD", incfID), answer)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheCardHistory()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            Dim card As New CardHolder() With {.CardNumber = "6000400"}
            shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)
            shell.CysaTix.AddCardholderCard(incfID, card, _header)
            ' Nothing means there is no replacement card. The hold takes effect today, so it falls
            ' inside the history window used below.
            shell.CysaTix.UpdateCardholderCard(incfID, "HOLD", card, Nothing, Date.Today, _header)
            shell.CysaTix.AddUpdatePIN(incfID, "ADD", "6000400", "9F2C", _header)

            ' The window runs from yesterday to tomorrow, so it takes in every action made today.
            Dim history As EBTHostResponse(Of List(Of CardHistoryResult)) = shell.CysaTix.GetCardHistory(incfID, "6000400", Date.Today.AddDays(-1), Date.Today.AddDays(1), "P", Nothing, _header)

            ' Only the hold and the PIN appear, in the order they were made; issuing the card adds
            ' no history entry.
            Assert.Equal({"HOLD", "ADD"}, history.Result.Select(Function(h) h.ActionCode))
        End Using
    End Sub

    <Fact>
    Public Sub EntityFormsCarryTheCallersSession()
        Using OpenConnectedHost()
            ' The shell is not logged in; each call below passes its own session, so none of them
            ' needs a login.
            Dim shell As New TestShell(True, False)
            Dim session As Guid = Guid.NewGuid()
            Dim incfID As Guid = Guid.NewGuid()
            Dim card As New CardHolder() With {.CardNumber = "6000500"}

            Assert.Contains(incfID.ToString(), shell.CysaTix.AddEBA(session, 1, New EBAEntity() With {.IncfID = incfID, .Household = TestShell.NewHousehold()}))
            Assert.Contains("action CLOSE", shell.CysaTix.UpdateEBA(session, 1, New EBAUpdateEntity() With {.IncfID = incfID, .ActionCode = "CLOSE"}))
            Assert.Contains("Card 6000500 issued", shell.CysaTix.AddCardholderCard(session, 1, New CardHolderAddEntity() With {.IncfID = incfID, .CardHolder = card}))
            Assert.Contains("action LOST", shell.CysaTix.UpdateCardholderCard(session, 1, New CardholderUpdateEntity() With {.IncfID = incfID, .ActionCode = "LOST", .Cardholder = card}))
            ' One empty MonthlyFoodBenefit still counts as one month in the reply.
            Assert.Contains("1 month(s)", shell.CysaTix.AdjustBenefits(session, 1, New BenefitEntity() With {.IncfID = incfID, .HouseholdBenefit = New HouseholdBenefit() With {.MonthlyFoodBenefits = {New MonthlyFoodBenefit()}}}))
            Assert.Contains("action ADD", shell.CysaTix.AddUpdatePIN(session, 1, New AddUpdatePINEntity() With {.IncfId = incfID, .ActionCode = "ADD", .CardNumber = "6000500"}))
        End Using
    End Sub

    <Fact>
    Public Sub ByteFormsCarryTheCallersSession()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, False)
            Dim session As Guid = Guid.NewGuid()
            Dim incfID As Guid = Guid.NewGuid()
            Dim card As New CardHolder() With {.CardNumber = "6000600"}

            ' These are the same entities as in the previous test, sent as DataContractSerializer
            ' bytes instead of objects.
            Assert.Contains(incfID.ToString(), shell.CysaTix.AddEBA(session, 1, TestShell.Serialize(New EBAEntity() With {.IncfID = incfID, .Household = TestShell.NewHousehold()})))
            Assert.Contains("action CLOSE", shell.CysaTix.UpdateEBA(session, 1, TestShell.Serialize(New EBAUpdateEntity() With {.IncfID = incfID, .ActionCode = "CLOSE"})))
            Assert.Contains("Card 6000600 issued", shell.CysaTix.AddCardholderCard(session, 1, TestShell.Serialize(New CardHolderAddEntity() With {.IncfID = incfID, .CardHolder = card})))
            Assert.Contains("action LOST", shell.CysaTix.UpdateCardholderCard(session, 1, TestShell.Serialize(New CardholderUpdateEntity() With {.IncfID = incfID, .ActionCode = "LOST", .Cardholder = card})))
            Assert.Contains("1 month(s)", shell.CysaTix.AdjustBenefits(session, 1, TestShell.Serialize(New BenefitEntity() With {.IncfID = incfID, .HouseholdBenefit = New HouseholdBenefit() With {.MonthlyFoodBenefits = {New MonthlyFoodBenefit()}}})))
            Assert.Contains("action ADD", shell.CysaTix.AddUpdatePIN(session, 1, TestShell.Serialize(New AddUpdatePINEntity() With {.IncfId = incfID, .ActionCode = "ADD", .CardNumber = "6000600"})))
        End Using
    End Sub

    <Fact>
    Public Sub ResendsTheMessagesOfAFamily()
        Using OpenConnectedHost()
            Dim shell As New TestShell(True, True)
            Dim incfID As Guid = Guid.NewGuid()
            ' Two messages go to this family, from the account and the card.
            shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header)
            shell.CysaTix.AddCardholderCard(incfID, New CardHolder() With {.CardNumber = "6000700"}, _header)
            ' This account belongs to another family, so it must not be counted in the resend.
            shell.CysaTix.AddEBA(Guid.NewGuid(), TestShell.NewHousehold(), _header)

            ' The resend count is a Long, hence 2L.
            Assert.Equal(2L, shell.CysaTix.ResendMessages(incfID))
        End Using
    End Sub

    <Fact>
    Public Sub NotConnectedCallsGoToTheLocalEndpoint()
        ' Only the local endpoint is open, so the call succeeds only if a shell that is not
        ' connected routes there.
        Using EBTHost.Open("CYVOLIXHostServiceLocalEndPoint")
            Dim shell As New TestShell(False, True)
            Dim incfID As Guid = Guid.NewGuid()

            Assert.Contains(incfID.ToString(), shell.CysaTix.AddEBA(incfID, TestShell.NewHousehold(), _header))
        End Using
    End Sub

End Class
