' Declares the operations for households, cardholders, cards, benefits and PINs that an
' implementer must provide. The first group takes an incfID Guid, a business object and a
' MessageHeader. The region group repeats the same operation names, keyed instead by a sessionID
' and a connectedType byte. Most operations return a String; the two queries return typed results
' wrapped in EBTHostResponse.
Imports System
Imports System.Collections.Generic
Imports TALMEBEX.Services.CYVOLIXHost.BusinessObjects
Imports Microsoft.Practices.CompositeUI

Namespace TALMEBEX.CysaTix
Public Interface ICysaTix

    Function AddEBA(ByVal incfID As Guid, ByVal household As Household, ByVal messageHeader As MessageHeader) As String

    Function AddCardholderCard(ByVal incfID As Guid, ByVal cardHolder As CardHolder, ByVal messageheader As MessageHeader) As String

    ''' <summary>
    ''' Here effectiveDate is a plain DateTime, so card updates always need a date, whereas
    ''' UpdateEBA accepts Nothing for it.
    ''' </summary>
    Function UpdateCardholderCard(ByVal incfID As Guid, ByVal actionCode As String, ByVal cardholder As CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As DateTime, ByVal messageHeader As MessageHeader) As String

    ''' <summary>
    ''' Alongside the household, this carries an actionCode, an optional effective date, a
    ''' reasonCode and a newMISAccountID.
    ''' </summary>
    Function UpdateEBA(ByVal incfID As Guid, ByVal actionCode As String, ByVal effectiveDate As Nullable(Of DateTime), ByVal household As Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As MessageHeader) As String

    Function AdjustBenefits(ByVal incfID As Guid, ByVal householdbenefit As HouseholdBenefit, ByVal messageHeader As MessageHeader) As String

    ''' <summary>
    ''' The PIN is passed only as the encryptedPINBlock string, never as separate digits.
    ''' </summary>
    Function AddUpdatePIN(ByVal incfID As Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As MessageHeader) As String

    ''' <summary>
    ''' The benefit ID and both search bounds are nullable here, unlike GetCardHistory, whose search
    ''' dates are required.
    ''' </summary>
    Function GetBenefitBalance(ByVal incfID As Guid, ByVal uniquebenefitID As Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As Nullable(Of DateTime), ByVal searchEndDate As Nullable(Of DateTime), ByVal messageHeader As MessageHeader) As EBTHostResponse(Of HouseholdBenefitBalance)

    Function GetCardHistory(ByVal incfID As Guid, ByVal cardNumber As String, ByVal searchStartDate As DateTime, ByVal searchEndDate As DateTime, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As MessageHeader) As EBTHostResponse(Of List(Of CardHistoryResult))


#Region "Sending message to Mac Service"

    ''' <summary>
    ''' Every operation in this region comes in two overloads: one taking a typed entity, the other
    ''' the message as a raw byte array.
    ''' </summary>
    Function AddEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAEntity) As String

    Function AddEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    Function UpdateEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As EBAUpdateEntity) As String

    Function UpdateEBA(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    Function AddCardholderCard(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As CardHolderAddEntity) As String

    Function AddCardholderCard(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    Function UpdateCardholderCard(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As CardholderUpdateEntity) As String

    Function UpdateCardholderCard(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    Function AdjustBenefits(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As BenefitEntity) As String

    Function AdjustBenefits(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    Function AddUpdatePIN(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal entity As AddUpdatePINEntity) As String

    Function AddUpdatePIN(ByVal sessionID As Guid, ByVal connectedType As Byte, ByVal content As Byte()) As String

    ''' <summary>
    ''' Takes an income family Guid rather than a session, and returns a Long instead of a String.
    ''' </summary>
    Function ResendMessages(ByVal incomeFamilyId As Guid) As Long

#End Region

End Interface

End Namespace
