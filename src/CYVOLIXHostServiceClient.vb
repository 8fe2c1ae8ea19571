' Forwards every ICDPEBTHostService operation over WCF. Each method passes its arguments unchanged
' to the channel that ClientBase builds from the binding and address chosen in the constructor,
' and returns whatever the service replies. The six write operations each come in three argument
' shapes: separate fields, one entity object, or raw byte content. Every operation has a
' Task-returning twin that uses the same channel. All methods share that one channel, so after a
' call leaves it faulted, later calls on this instance fail and a new client is needed; close or
' dispose the client when finished.
Option Strict On
Option Explicit On


''' <summary>
''' DebuggerStepThrough makes the debugger step over these pass-through bodies, so to watch a call,
''' break on the caller's side or in the service instead. GeneratedCode tags the class as
''' tool-produced for analyzers.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class CYVOLIXHostServiceClient
    Inherits System.ServiceModel.ClientBase(Of ICDPEBTHostService)
    Implements ICDPEBTHostService
    
    ''' <summary>
    ''' Reads the client endpoint for ICDPEBTHostService from the application's configuration. WCF
    ''' needs exactly one such endpoint to choose from without a name; if there is none or more than
    ''' one, construction throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Selects the endpoint element whose name matches endpointConfigurationName and takes its
    ''' binding, behaviors and address. An unknown name fails here at construction, not at the first
    ''' call.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Keeps the named endpoint's binding and behaviors but replaces its address with
    ''' remoteAddress. The string is parsed as an absolute URI, so a malformed string throws here
    ''' before any call is made.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Same as the string overload, but takes a ready EndpointAddress, which can also carry
    ''' identity and headers that a plain URI string cannot express.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Builds the client entirely in code and reads no configuration. Timeouts, message size limits
    ''' and security all come from the Binding object passed in.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' The first call on a new instance opens the channel implicitly, so connection and security
    ''' errors appear here rather than in the constructor. The String reply is returned exactly as
    ''' sent; this class neither inspects nor validates it.
    ''' </summary>
    Public Function AddEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.AddEBA
        Return MyBase.Channel.AddEBA(sessionID, connectedType, version, incfID, household, messageHeader)
    End Function
    
    ''' <summary>
    ''' Returns the channel's Task without awaiting it. A service fault or communication error
    ''' normally surfaces when the caller awaits the Task or reads Result, and the client must stay
    ''' open until the Task completes.
    ''' </summary>
    Public Function AddEBAAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddEBAAsync
        Return MyBase.Channel.AddEBAAsync(sessionID, connectedType, version, incfID, household, messageHeader)
    End Function
    
    ''' <summary>
    ''' All business data travels inside the EBAEntity, so only sessionID and connectedType are sent
    ''' beside it. connectedType is a Byte, so under Option Strict an Integer such as 1 must be
    ''' passed as CByte(1). A value outside 0 to 255, such as CByte(300), throws OverflowException
    ''' before the call is made.
    ''' </summary>
    Public Function AddEBAWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAEntity) As String Implements ICDPEBTHostService.AddEBAWithEntity
        Return MyBase.Channel.AddEBAWithEntity(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of AddEBAWithEntity; the same Byte range rule applies to connectedType.
    ''' </summary>
    Public Function AddEBAWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddEBAWithEntityAsync
        Return MyBase.Channel.AddEBAWithEntityAsync(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' content is sent as one opaque array that this class never checks, so an empty array reaches
    ''' the service as is. A large array can exceed the binding's message size limits and then fails
    ''' as a communication error rather than a service reply.
    ''' </summary>
    Public Function AddEBAWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddEBAWithByte
        Return MyBase.Channel.AddEBAWithByte(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of AddEBAWithByte; a size-limit failure surfaces when the Task is
    ''' awaited.
    ''' </summary>
    Public Function AddEBAWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddEBAWithByteAsync
        Return MyBase.Channel.AddEBAWithByteAsync(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' Takes the same version, incfID and messageHeader arguments as AddEBA, with a CardHolder in
    ''' place of the Household. Parameter names on this class do not reach the wire: the message
    ''' shape comes from the ICDPEBTHostService declaration, so renaming them here changes nothing
    ''' the service sees.
    ''' </summary>
    Public Function AddCardholderCard(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal cardHolder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal messageheader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.AddCardholderCard
        Return MyBase.Channel.AddCardholderCard(sessionID, conectedType, version, incfID, cardHolder, messageheader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of AddCardholderCard with identical arguments.
    ''' </summary>
    Public Function AddCardholderCardAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal cardHolder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal messageheader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddCardholderCardAsync
        Return MyBase.Channel.AddCardholderCardAsync(sessionID, conectedType, version, incfID, cardHolder, messageheader)
    End Function
    
    ''' <summary>
    ''' CardHolderAddEntity is a different type from the CardHolder used by the field form, so data
    ''' built for one form must be mapped before it can be passed to the other.
    ''' </summary>
    Public Function AddCardholderCardWithEntity(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderAddEntity) As String Implements ICDPEBTHostService.AddCardholderCardWithEntity
        Return MyBase.Channel.AddCardholderCardWithEntity(sessionID, conectedType, entity)
    End Function
    
    Public Function AddCardholderCardWithEntityAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderAddEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddCardholderCardWithEntityAsync
        Return MyBase.Channel.AddCardholderCardWithEntityAsync(sessionID, conectedType, entity)
    End Function
    
    ''' <summary>
    ''' Byte form of AddCardholderCard; as with the other byte forms, content is forwarded without
    ''' any check.
    ''' </summary>
    Public Function AddCardholderCardWithByte(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddCardholderCardWithByte
        Return MyBase.Channel.AddCardholderCardWithByte(sessionID, conectedType, content)
    End Function
    
    Public Function AddCardholderCardWithByteAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddCardholderCardWithByteAsync
        Return MyBase.Channel.AddCardholderCardWithByteAsync(sessionID, conectedType, content)
    End Function
    
    ''' <summary>
    ''' effectiveDate is a plain Date and can never be absent: passing Nothing sends Date.MinValue,
    ''' 1 January of year 1. UpdateEBA differs here, because its Nullable(Of Date) can send no value
    ''' at all. actionCode and replacementCardNumber are forwarded unchecked, so an empty or Nothing
    ''' string is left for the service to accept or reject.
    ''' </summary>
    Public Function UpdateCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardholder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.UpdateCardholderCard
        Return MyBase.Channel.UpdateCardholderCard(sessionID, connectedType, version, incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of UpdateCardholderCard; the Date.MinValue rule for effectiveDate
    ''' applies unchanged.
    ''' </summary>
    Public Function UpdateCardholderCardAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardholder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardAsync
        Return MyBase.Channel.UpdateCardholderCardAsync(sessionID, connectedType, version, incfID, actionCode, cardholder, replacementCardNumber, effectiveDate, messageHeader)
    End Function
    
    ''' <summary>
    ''' CardholderUpdateEntity is a different type from CardHolderAddEntity, so an entity built for
    ''' the add operation cannot be reused for an update.
    ''' </summary>
    Public Function UpdateCardholderCardWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardholderUpdateEntity) As String Implements ICDPEBTHostService.UpdateCardholderCardWithEntity
        Return MyBase.Channel.UpdateCardholderCardWithEntity(sessionID, connectedType, entity)
    End Function
    
    Public Function UpdateCardholderCardWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardholderUpdateEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardWithEntityAsync
        Return MyBase.Channel.UpdateCardholderCardWithEntityAsync(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' Byte form of UpdateCardholderCard; the array is forwarded as given.
    ''' </summary>
    Public Function UpdateCardholderCardWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.UpdateCardholderCardWithByte
        Return MyBase.Channel.UpdateCardholderCardWithByte(sessionID, connectedType, content)
    End Function
    
    Public Function UpdateCardholderCardWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateCardholderCardWithByteAsync
        Return MyBase.Channel.UpdateCardholderCardWithByteAsync(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' effectiveDate is Nullable(Of Date): Nothing sends no date, while a value sends that date.
    ''' The ten arguments are positional, and actionCode, reasonCode and newMISAccountID are all
    ''' Strings. Swapping two of them still compiles and is caught only by the service, so named
    ''' arguments at call sites help.
    ''' </summary>
    Public Function UpdateEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal effectiveDate As System.Nullable(Of Date), ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.UpdateEBA
        Return MyBase.Channel.UpdateEBA(sessionID, connectedType, version, incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of UpdateEBA with the same argument order and nullability.
    ''' </summary>
    Public Function UpdateEBAAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal effectiveDate As System.Nullable(Of Date), ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateEBAAsync
        Return MyBase.Channel.UpdateEBAAsync(sessionID, connectedType, version, incfID, actionCode, effectiveDate, household, reasonCode, newMISAccountID, messageHeader)
    End Function
    
    ''' <summary>
    ''' EBAUpdateEntity stands in for the eight arguments after connectedType; sessionID and
    ''' connectedType lead every operation in this class.
    ''' </summary>
    Public Function UpdateEBAWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAUpdateEntity) As String Implements ICDPEBTHostService.UpdateEBAWithEntity
        Return MyBase.Channel.UpdateEBAWithEntity(sessionID, connectedType, entity)
    End Function
    
    Public Function UpdateEBAWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAUpdateEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateEBAWithEntityAsync
        Return MyBase.Channel.UpdateEBAWithEntityAsync(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' Byte form of UpdateEBA; content goes to the service untouched.
    ''' </summary>
    Public Function UpdateEBAWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.UpdateEBAWithByte
        Return MyBase.Channel.UpdateEBAWithByte(sessionID, connectedType, content)
    End Function
    
    Public Function UpdateEBAWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.UpdateEBAWithByteAsync
        Return MyBase.Channel.UpdateEBAWithByteAsync(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' HouseholdBenefit carries the adjustment data. Like every write operation in this class, the
    ''' method returns the service's String reply unchanged.
    ''' </summary>
    Public Function AdjustBenefits(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal householdbenefit As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.AdjustBenefits
        Return MyBase.Channel.AdjustBenefits(sessionID, connectedType, version, incfID, householdbenefit, messageHeader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of AdjustBenefits.
    ''' </summary>
    Public Function AdjustBenefitsAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal householdbenefit As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsAsync
        Return MyBase.Channel.AdjustBenefitsAsync(sessionID, connectedType, version, incfID, householdbenefit, messageHeader)
    End Function
    
    ''' <summary>
    ''' The BenefitEntity form, a third way to send the same adjustment; the entity is forwarded as
    ''' given.
    ''' </summary>
    Public Function AdjustBenefitsWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.BenefitEntity) As String Implements ICDPEBTHostService.AdjustBenefitsWithEntity
        Return MyBase.Channel.AdjustBenefitsWithEntity(sessionID, connectedType, entity)
    End Function
    
    Public Function AdjustBenefitsWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.BenefitEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsWithEntityAsync
        Return MyBase.Channel.AdjustBenefitsWithEntityAsync(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' Byte form of AdjustBenefits, forwarded with no local check.
    ''' </summary>
    Public Function AdjustBenefitsWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AdjustBenefitsWithByte
        Return MyBase.Channel.AdjustBenefitsWithByte(sessionID, connectedType, content)
    End Function
    
    Public Function AdjustBenefitsWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AdjustBenefitsWithByteAsync
        Return MyBase.Channel.AdjustBenefitsWithByteAsync(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' encryptedPINBlock is passed through exactly as the caller supplies it. This class does no
    ''' encryption or formatting, so the value must already be in the form the service expects.
    ''' cardNumber is not validated here either.
    ''' </summary>
    Public Function AddUpdatePIN(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String Implements ICDPEBTHostService.AddUpdatePIN
        Return MyBase.Channel.AddUpdatePIN(sessionID, connectedType, version, incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of AddUpdatePIN; the PIN block string is forwarded in the same way.
    ''' </summary>
    Public Function AddUpdatePINAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddUpdatePINAsync
        Return MyBase.Channel.AddUpdatePINAsync(sessionID, connectedType, version, incfID, actionCode, cardNumber, encryptedPINBlock, messageHeader)
    End Function
    
    ''' <summary>
    ''' AddUpdatePINEntity carries the action, card and PIN block fields in one object.
    ''' </summary>
    Public Function AddUpdatePINWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.AddUpdatePINEntity) As String Implements ICDPEBTHostService.AddUpdatePINWithEntity
        Return MyBase.Channel.AddUpdatePINWithEntity(sessionID, connectedType, entity)
    End Function
    
    Public Function AddUpdatePINWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.AddUpdatePINEntity) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddUpdatePINWithEntityAsync
        Return MyBase.Channel.AddUpdatePINWithEntityAsync(sessionID, connectedType, entity)
    End Function
    
    ''' <summary>
    ''' Byte form of AddUpdatePIN; content reaches the service as an opaque array.
    ''' </summary>
    Public Function AddUpdatePINWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String Implements ICDPEBTHostService.AddUpdatePINWithByte
        Return MyBase.Channel.AddUpdatePINWithByte(sessionID, connectedType, content)
    End Function
    
    Public Function AddUpdatePINWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String) Implements ICDPEBTHostService.AddUpdatePINWithByteAsync
        Return MyBase.Channel.AddUpdatePINWithByteAsync(sessionID, connectedType, content)
    End Function
    
    ''' <summary>
    ''' Unlike the write operations, this returns a typed response object rather than a String.
    ''' uniquebenefitID, searchStartDate and searchEndDate are nullable, so the caller can leave any
    ''' of them as Nothing. A Long of 0 is a real value and is sent as 0, not as an absent one.
    ''' </summary>
    Public Function GetBenefitBalance(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal uniquebenefitID As System.Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As System.Nullable(Of Date), ByVal searchEndDate As System.Nullable(Of Date), ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE Implements ICDPEBTHostService.GetBenefitBalance
        Return MyBase.Channel.GetBenefitBalance(sessionID, connectedType, incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
    End Function
    
    ''' <summary>
    ''' The Task yields the same typed response as GetBenefitBalance once the reply arrives and is
    ''' deserialized.
    ''' </summary>
    Public Function GetBenefitBalanceAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal uniquebenefitID As System.Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As System.Nullable(Of Date), ByVal searchEndDate As System.Nullable(Of Date), ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE) Implements ICDPEBTHostService.GetBenefitBalanceAsync
        Return MyBase.Channel.GetBenefitBalanceAsync(sessionID, connectedType, incfID, uniquebenefitID, householdID, cardNumber, searchStartDate, searchEndDate, messageHeader)
    End Function
    
    ''' <summary>
    ''' Here both search dates are plain Date values and are always sent; a Nothing bound becomes
    ''' Date.MinValue, not an open bound as in GetBenefitBalance. Nothing here checks that
    ''' searchStartDate is not after searchEndDate.
    ''' </summary>
    Public Function GetCardHistory(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE Implements ICDPEBTHostService.GetCardHistory
        Return MyBase.Channel.GetCardHistory(sessionID, connectedType, incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of GetCardHistory; the date rules are the same.
    ''' </summary>
    Public Function GetCardHistoryAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE) Implements ICDPEBTHostService.GetCardHistoryAsync
        Return MyBase.Channel.GetCardHistoryAsync(sessionID, connectedType, incfID, cardNumber, searchStartDate, searchEndDate, CardholderTypeCode, householdID, messageHeader)
    End Function
    
    ''' <summary>
    ''' Takes only the session identifier and returns the service's Long result as is; this class
    ''' gives the number no meaning.
    ''' </summary>
    Public Function ResendMessages(ByVal sessionId As System.Guid) As Long Implements ICDPEBTHostService.ResendMessages
        Return MyBase.Channel.ResendMessages(sessionId)
    End Function
    
    ''' <summary>
    ''' The Task completes with the same Long that ResendMessages would return.
    ''' </summary>
    Public Function ResendMessagesAsync(ByVal sessionId As System.Guid) As System.Threading.Tasks.Task(Of Long) Implements ICDPEBTHostService.ResendMessagesAsync
        Return MyBase.Channel.ResendMessagesAsync(sessionId)
    End Function
    
    ''' <summary>
    ''' Same as ResendMessages, but also sends incomeFamilyId to the service.
    ''' </summary>
    Public Function ResendMessagesForIncomeFamily(ByVal sessionId As System.Guid, ByVal incomeFamilyId As System.Guid) As Long Implements ICDPEBTHostService.ResendMessagesForIncomeFamily
        Return MyBase.Channel.ResendMessagesForIncomeFamily(sessionId, incomeFamilyId)
    End Function
    
    ''' <summary>
    ''' Task-returning twin of ResendMessagesForIncomeFamily.
    ''' </summary>
    Public Function ResendMessagesForIncomeFamilyAsync(ByVal sessionId As System.Guid, ByVal incomeFamilyId As System.Guid) As System.Threading.Tasks.Task(Of Long) Implements ICDPEBTHostService.ResendMessagesForIncomeFamilyAsync
        Return MyBase.Channel.ResendMessagesForIncomeFamilyAsync(sessionId, incomeFamilyId)
    End Function
End Class
