''' <summary>
''' Declares the client-side WCF service contract for a remote host. Its operations add and update
''' EBA records and cardholder cards, adjust benefits, set PINs, read balances and card history, and
''' resend messages. Most Add and Update operations come in three request shapes: a flat parameter
''' list, a single entity object, or a raw content byte array. Each shape starts with a session Guid
''' and a connectedType byte. Every operation has a blocking member and a Task-returning member with
''' the same Action and ReplyAction, which WCF merges into one wire operation, so the caller can use
''' either. ConfigurationName ties the contract to client endpoint entries whose contract is named
''' ICDPEBTHostService, and host faults arrive as FaultException(Of TALMEBEXServiceException).
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ICDPEBTHostService")>  _
Public Interface ICDPEBTHostService
    
    ''' <summary>
    ''' Every Action and ReplyAction here is built on the tempuri.org namespace and must match the
    ''' host exactly, or the request is not dispatched. This fault action does not follow the
    ''' "TALMEBEXServiceExceptionFault" form of most other operations. Keep it exactly as published,
    ''' because the client matches incoming faults by this action text.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBA", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddEBAMPSCServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Task-returning twin of AddEBA. It has the same Action and ReplyAction, so WCF folds both
    ''' members into one operation and the host receives an identical message from either. It has no
    ''' FaultContract of its own; the typed fault declared on AddEBA describes the shared operation,
    ''' and an awaited call throws it when the task faults.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBA", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAResponse")>  _
    Function AddEBAAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Takes a single EBAEntity in place of the version, incfID, household and messageHeader
    ''' arguments that AddEBA takes; only sessionID and connectedType stay separate arguments.
    ''' Unlike AddEBA, its fault action follows the usual ...TALMEBEXServiceExceptionFault form, so
    ''' the two operations cannot share fault-action handling keyed on the text.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithEntityTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddEBAWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAEntity) As String
    
    ''' <summary>
    ''' WCF pairs this member with AddEBAWithEntity by stripping the "Async" suffix from the method
    ''' name. If a rename broke that match, the contract would hold two operations with one Action,
    ''' and WCF rejects such a contract when it is loaded.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAWithEntityResponse")>  _
    Function AddEBAWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Sends the payload as a raw content byte array, which DataContractSerializer writes as base64
    ''' text. The body therefore grows by about a third: 3,000 bytes become 4,000 base64 characters.
    ''' The contract places no format on the bytes; only the host gives them meaning.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithByteTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddEBAWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of AddEBAWithByte. It takes the same byte array, so the same base64 growth
    ''' applies, and the typed fault declared on the synchronous member covers this call as well.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddEBAWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddEBAWithByteResponse")>  _
    Function AddEBAWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The second parameter is spelled conectedType here, while the AddEBA family uses
    ''' connectedType. WCF uses parameter names as element names in the request body, so this
    ''' spelling is part of the message the host reads. It has to stay as written in this member and
    ''' its twin.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCard", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddCardholderCard(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal cardHolder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal messageheader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Its parameter list mirrors AddCardholderCard exactly, including conectedType and the
    ''' lowercase messageheader. WCF requires the synchronous and Task-returning members of one
    ''' operation to have matching parameters, so any change must be made to both.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCard", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardResponse")>  _
    Function AddCardholderCardAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal cardHolder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal messageheader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Takes a CardHolderAddEntity, a different type from the CardholderUpdateEntity taken by
    ''' UpdateCardholderCardWithEntity; the two names also differ in the case of "H". Here too the
    ''' second parameter keeps the conectedType spelling that the host expects.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithEntityTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddCardholderCardWithEntity(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderAddEntity) As String
    
    ''' <summary>
    ''' Async twin of AddCardholderCardWithEntity. It shares that member's Action and message shape,
    ''' so changing the entity type on one of them without the other breaks the pairing.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithEntityResponse")>  _
    Function AddCardholderCardWithEntityAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderAddEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The fault action is written as two literals joined by "&amp; _". VB joins them at compile
    ''' time into one constant, "...AddCardholderCardWithByteTALMEBEXServiceExceptionFault" followed
    ''' by "", so the value equals the unsplit text. Any edit must keep the joined result identical.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithByteTALMEBEXServiceExceptionFault"& _ 
        "", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddCardholderCardWithByte(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of AddCardholderCardWithByte. The split fault-action literal and the typed fault
    ''' appear only on the synchronous member, and this member keeps the same conectedType parameter
    ''' name.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddCardholderCardWithByteResponse")>  _
    Function AddCardholderCardWithByteAsync(ByVal sessionID As System.Guid, ByVal conectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Adds actionCode, replacementCardNumber and effectiveDate to the cardholder arguments. The
    ''' contract does not restrict actionCode to any set of values. effectiveDate is a plain Date
    ''' rather than a Nullable, so a value is always sent; leaving it unset in VB sends
    ''' Date.MinValue instead of omitting the element.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCard", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateCardholderCard(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardholder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Async twin of UpdateCardholderCard. It takes the same nine parameters in the same order,
    ''' because each parameter maps by position and name to an element of one shared request body.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCard", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardResponse")>  _
    Function UpdateCardholderCardAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardholder As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder, ByVal replacementCardNumber As String, ByVal effectiveDate As Date, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Split literal: "...TALMEBEXServiceExceptionF" &amp; "ault" joins to
    ''' "...TALMEBEXServiceExceptionFault". The break in the middle of a word only wraps the line;
    ''' the joined value is what must match the host.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithEntityTALMEBEXServiceExceptionF"& _ 
        "ault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateCardholderCardWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardholderUpdateEntity) As String
    
    ''' <summary>
    ''' Async twin of UpdateCardholderCardWithEntity. The fault action whose literal is broken
    ''' across two lines is declared only on the synchronous member above; this member carries the
    ''' operation Action alone.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithEntityResponse")>  _
    Function UpdateCardholderCardWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardholderUpdateEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Split literal: "...ExceptionFaul" &amp; "t" joins to
    ''' "...UpdateCardholderCardWithByteTALMEBEXServiceExceptionFault".
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithByteTALMEBEXServiceExceptionFaul"& _ 
        "t", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateCardholderCardWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of UpdateCardholderCardWithByte. It keeps the same content byte array, which goes
    ''' out as base64 just like the payload of the synchronous call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateCardholderCardWithByteResponse")>  _
    Function UpdateCardholderCardWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Like AddEBA, its fault action uses the ...MPSCServiceExceptionFault form rather than the
    ''' TALMEBEX one. Here effectiveDate is Nullable(Of Date), unlike in UpdateCardholderCard, so a
    ''' caller can pass Nothing, which goes out as a nil element. reasonCode and newMISAccountID are
    ''' plain strings whose content the contract does not check.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBA", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAMPSCServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateEBA(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal effectiveDate As System.Nullable(Of Date), ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Async twin of UpdateEBA. It has ten parameters in the same order, and because effectiveDate
    ''' is nullable, Nothing is accepted on this path as well.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBA", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAResponse")>  _
    Function UpdateEBAAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal effectiveDate As System.Nullable(Of Date), ByVal household As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household, ByVal reasonCode As String, ByVal newMISAccountID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Takes a single EBAUpdateEntity in place of UpdateEBA's eight separate arguments after
    ''' sessionID and connectedType. Its fault action uses the TALMEBEX form, unlike the MPSC form
    ''' on UpdateEBA.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithEntityTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateEBAWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAUpdateEntity) As String
    
    ''' <summary>
    ''' Async twin of UpdateEBAWithEntity. It shares that member's Action and ReplyAction, so WCF
    ''' treats the two as one operation.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithEntityResponse")>  _
    Function UpdateEBAWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBAUpdateEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Byte-array form of the EBA update. Its fault action is written as a single unsplit literal,
    ''' so the text here is exactly what WCF compares against the host's fault action.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithByteTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function UpdateEBAWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of UpdateEBAWithByte. The content array goes out as base64, just as it does on
    ''' the blocking call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/UpdateEBAWithByteResponse")>  _
    Function UpdateEBAWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The benefit argument is named householdbenefit, all lowercase, while its type is
    ''' HouseholdBenefit. The parameter name, not the type name, becomes the body element, so the
    ''' lowercase spelling has to stay.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefits", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AdjustBenefits(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal householdbenefit As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Async twin of AdjustBenefits. It keeps the lowercase householdbenefit name for the same wire
    ''' reason as the synchronous member.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefits", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsResponse")>  _
    Function AdjustBenefitsAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal householdbenefit As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Takes a single BenefitEntity in place of AdjustBenefits' version, incfID, householdbenefit
    ''' and messageHeader arguments.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithEntityTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AdjustBenefitsWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.BenefitEntity) As String
    
    ''' <summary>
    ''' Async twin of AdjustBenefitsWithEntity. It carries no FaultContract; faults are described on
    ''' the synchronous member.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithEntityResponse")>  _
    Function AdjustBenefitsWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.BenefitEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Split literal: "...AdjustBenefitsWithByteTALMEBEXServiceExceptionFault" &amp; "" joins to
    ''' the same text without the empty part.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithByteTALMEBEXServiceExceptionFault"& _ 
        "", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AdjustBenefitsWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of AdjustBenefitsWithByte. The fault literal that is joined with an empty string
    ''' appears only on the synchronous member.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AdjustBenefitsWithByteResponse")>  _
    Function AdjustBenefitsWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Like AddEBA and UpdateEBA, its fault action uses the ...MPSCServiceExceptionFault form.
    ''' encryptedPINBlock is a String, so the caller must supply the block already in string form.
    ''' The contract itself encodes or transforms nothing before sending it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePIN", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINMPSCServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddUpdatePIN(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As String
    
    ''' <summary>
    ''' Async twin of AddUpdatePIN. It has the same eight parameters, including actionCode, which
    ''' the contract leaves unconstrained.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePIN", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINResponse")>  _
    Function AddUpdatePINAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal version As String, ByVal incfID As System.Guid, ByVal actionCode As String, ByVal cardNumber As String, ByVal encryptedPINBlock As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Takes a single AddUpdatePINEntity in place of AddUpdatePIN's separate actionCode,
    ''' cardNumber, encryptedPINBlock and header arguments. Its fault action uses the TALMEBEX form.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithEntityResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithEntityTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddUpdatePINWithEntity(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.AddUpdatePINEntity) As String
    
    ''' <summary>
    ''' Async twin of AddUpdatePINWithEntity. It shares one wire operation with the synchronous
    ''' member.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithEntity", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithEntityResponse")>  _
    Function AddUpdatePINWithEntityAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal entity As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.AddUpdatePINEntity) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Byte-array form of the PIN operation. The contract imposes no length or layout on content.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithByteResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithByteTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function AddUpdatePINWithByte(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As String
    
    ''' <summary>
    ''' Async twin of AddUpdatePINWithByte. The content array goes out as base64, just as it does on
    ''' the synchronous call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithByte", ReplyAction:="http://tempuri.org/ICDPEBTHostService/AddUpdatePINWithByteResponse")>  _
    Function AddUpdatePINWithByteAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal content() As Byte) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Unlike the Add and Update operations, it takes no version and returns a typed response
    ''' rather than a String. uniquebenefitID and both search dates are nullable, so each can be
    ''' sent as nil; the contract does not say which combination the host requires. The return type
    ''' name follows WCF's default naming for a closed generic data contract, suffix included, and
    ''' must stay exactly as written.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/GetBenefitBalance", ReplyAction:="http://tempuri.org/ICDPEBTHostService/GetBenefitBalanceResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/GetBenefitBalanceTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function GetBenefitBalance(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal uniquebenefitID As System.Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As System.Nullable(Of Date), ByVal searchEndDate As System.Nullable(Of Date), ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE
    
    ''' <summary>
    ''' Async twin of GetBenefitBalance. Its Task wraps the same generated response type, so both
    ''' members must change together if that type is regenerated.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/GetBenefitBalance", ReplyAction:="http://tempuri.org/ICDPEBTHostService/GetBenefitBalanceResponse")>  _
    Function GetBenefitBalanceAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal uniquebenefitID As System.Nullable(Of Long), ByVal householdID As String, ByVal cardNumber As String, ByVal searchStartDate As System.Nullable(Of Date), ByVal searchEndDate As System.Nullable(Of Date), ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE)
    
    ''' <summary>
    ''' Here searchStartDate and searchEndDate are plain Date values, unlike the nullable dates of
    ''' GetBenefitBalance, so both are always sent. CardholderTypeCode starts with a capital letter
    ''' and is sent under that exact element name. The result is the generated response type whose
    ''' name is built around an array of card history results.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/GetCardHistory", ReplyAction:="http://tempuri.org/ICDPEBTHostService/GetCardHistoryResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/GetCardHistoryTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function GetCardHistory(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE
    
    ''' <summary>
    ''' Async twin of GetCardHistory. It keeps the same non-nullable dates and the same parameter
    ''' order.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/GetCardHistory", ReplyAction:="http://tempuri.org/ICDPEBTHostService/GetCardHistoryResponse")>  _
    Function GetCardHistoryAsync(ByVal sessionID As System.Guid, ByVal connectedType As Byte, ByVal incfID As System.Guid, ByVal cardNumber As String, ByVal searchStartDate As Date, ByVal searchEndDate As Date, ByVal CardholderTypeCode As String, ByVal householdID As String, ByVal messageHeader As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader) As System.Threading.Tasks.Task(Of TALMEBEX.Services.CYVOLIXHost.BusinessObjects.EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE)
    
    ''' <summary>
    ''' Takes only the session, named sessionId with a lowercase "d", while the other operations use
    ''' sessionID. That spelling is the element name in this operation's body. It returns a Long
    ''' instead of the String that the Add and Update operations return.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/ResendMessages", ReplyAction:="http://tempuri.org/ICDPEBTHostService/ResendMessagesResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/ResendMessagesTALMEBEXServiceExceptionFault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function ResendMessages(ByVal sessionId As System.Guid) As Long
    
    ''' <summary>
    ''' Async twin of ResendMessages. It returns Task(Of Long) and keeps the sessionId spelling.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/ResendMessages", ReplyAction:="http://tempuri.org/ICDPEBTHostService/ResendMessagesResponse")>  _
    Function ResendMessagesAsync(ByVal sessionId As System.Guid) As System.Threading.Tasks.Task(Of Long)
    
    ''' <summary>
    ''' Split literal: "...ResendMessagesForIncomeFamilyTALMEBEXServiceException" &amp; "Fault"
    ''' joins to "...ResendMessagesForIncomeFamilyTALMEBEXServiceExceptionFault". The income family
    ''' is passed as a Guid named incomeFamilyId, while other operations call it incfID. Both names
    ''' are wire names and must not be unified.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/ResendMessagesForIncomeFamily", ReplyAction:="http://tempuri.org/ICDPEBTHostService/ResendMessagesForIncomeFamilyResponse"),  _
     System.ServiceModel.FaultContractAttribute(GetType(TALMEBEX.Services.Base.BusinessObjects.TALMEBEXServiceException), Action:="http://tempuri.org/ICDPEBTHostService/ResendMessagesForIncomeFamilyTALMEBEXServiceException"& _ 
        "Fault", Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Function ResendMessagesForIncomeFamily(ByVal sessionId As System.Guid, ByVal incomeFamilyId As System.Guid) As Long
    
    ''' <summary>
    ''' Async twin of ResendMessagesForIncomeFamily. It takes both Guids in the same order, and the
    ''' typed fault declared on the synchronous member covers this call as well.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDPEBTHostService/ResendMessagesForIncomeFamily", ReplyAction:="http://tempuri.org/ICDPEBTHostService/ResendMessagesForIncomeFamilyResponse")>  _
    Function ResendMessagesForIncomeFamilyAsync(ByVal sessionId As System.Guid, ByVal incomeFamilyId As System.Guid) As System.Threading.Tasks.Task(Of Long)
End Interface
