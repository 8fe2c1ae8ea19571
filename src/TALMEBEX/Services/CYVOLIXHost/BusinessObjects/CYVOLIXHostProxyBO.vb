#Region "Imports directives"
Imports System.Collections.Generic
Imports System.Runtime.Serialization
#End Region

Namespace TALMEBEX.Services.CYVOLIXHost.BusinessObjects

#Region "EBTHostResponse"
    '''<summary>
    ''' Represents the State EBT Host Response.
    '''</summary>
    Public Class EBTHostResponse(Of T)

#Region "Properties"

        ''' <summary>
        '''  Gets or sets the Service Message.
        ''' </summary>
        ''' <value>The Service Message.</value>
        Public Property ServiceMessage() As List(Of String)

        ''' <summary>
        '''  Gets or sets the Result.
        ''' </summary>
        ''' <value>The Result.</value>
        Public Property Result() As T

        ''' <summary>
        '''  Gets or sets the Return Code.
        ''' </summary>
        ''' <value>The Return Code.</value>
        Public Property ReturnCode() As String

#End Region

    End Class
#End Region

#Region "CardHolder"

    ''' <summary>
    ''' Card holder.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolder", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardHolder
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.CardHolder

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the card number.
        ''' </summary>
        ''' <value>The card number.</value>
        <DataMember()> _
        Public Property CardNumber() As String

        ''' <summary>
        ''' Gets or sets the cardholder mailing address.
        ''' </summary>
        ''' <value>The cardholder mailing address.</value>
        <DataMember()> _
        Public Property CardholderMailingAddress() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderMailingAddress

        ''' <summary>
        ''' Gets or sets the cardholder person.
        ''' </summary>
        ''' <value>The cardholder person.</value>
        <DataMember()> _
        Public Property CardholderPerson() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderPerson

        ''' <summary>
        ''' Gets or sets the phone number.
        ''' </summary>
        ''' <value>The phone number.</value>
        <DataMember()> _
        Public Property PhoneNumber() As String

        ''' <summary>
        ''' Gets or sets the reason code.
        ''' </summary>
        ''' <value>The reason code.</value>
        <DataMember()> _
        Public Property ReasonCode() As String

        ''' <summary>
        ''' Gets or sets the relationship.
        ''' </summary>
        ''' <value>The relationship.</value>
        <DataMember()> _
        Public Property Relationship() As String
#End Region

    End Class

#End Region

#Region "Household"

    ''' <summary>
    ''' Household.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="Household", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class Household
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.Household

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the head of household person.
        ''' </summary>
        ''' <value>The head of household person.</value>
        <DataMember()> _
        Public Property HeadOfHouseholdPerson() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HeadOfHousehold

        ''' <summary>
        ''' Gets or sets the household mailing address.
        ''' </summary>
        ''' <value>The household mailing address.</value>
        <DataMember()> _
        Public Property HouseholdMailingAddress() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdMailingAddress
#End Region

    End Class

#End Region

#Region "HouseHoldMember"

    ''' <summary>
    ''' House hold member.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdMember", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects"), _
     KnownType(GetType(TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HeadOfHousehold)), _
     KnownType(GetType(TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolderPerson))> _
    Public Class HouseholdMember
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.HouseholdMember

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the date of birth.
        ''' </summary>
        ''' <value>The date of birth.</value>
        <DataMember()> _
        Public Property DateOfBirth() As Nullable(Of DateTime)

        ''' <summary>
        ''' Gets or sets the gender.
        ''' </summary>
        ''' <value>The gender.</value>
        <DataMember()> _
        Public Property Gender() As String

        ''' <summary>
        ''' Gets or sets the language code.
        ''' </summary>
        ''' <value>The language code.</value>
        <DataMember()> _
        Public Property LanguageCode() As String

        ''' <summary>
        ''' Gets or sets the suffix.
        ''' </summary>
        ''' <value>The suffix.</value>
        <DataMember()> _
        Public Property Suffix() As String
#End Region

    End Class

#End Region

#Region "MessageHeader"
    ''' <summary>
    ''' Message Header that contains the header information.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="MessageHeader", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class MessageHeader
        Implements IExtensibleDataObject

#Region "Properties"

        ''' <summary>
        ''' This holds the unknown members captured on the last read. It carries no DataMember
        ''' attribute, so it is never written as an element of its own. Its contents are written by
        ''' the serializer alongside the declared members.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Implementing IExtensibleDataObject lets the DataContractSerializer keep elements that
        ''' arrive from the host but match no DataMember here. The serializer calls the setter while
        ''' reading and the getter while writing, so unknown header elements sent back in a later
        ''' message survive the round trip. If either accessor drops the value, those elements are
        ''' silently lost.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' The stored object is handed back as it is, so the serializer can write the
                ' unknown elements again. A value of Nothing means there is nothing extra to
                ' write. The serializer does not treat Nothing as an error.
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                ' The serializer assigns this during deserialization. Keep the value exactly as
                ' received; replacing or clearing it here discards whatever the host sent beyond
                ' this contract.
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the clinic id.
        ''' </summary>
        ''' <value>The clinic id.</value>
        <DataMember()> _
        Public Property ClinicID() As Decimal

        ''' <summary>
        ''' Gets or sets the function return code.
        ''' </summary>
        ''' <value>The function return code.</value>
        <DataMember()> _
        Public Property FunctionReturnCode() As String

        ''' <summary>
        ''' Gets or sets the icd version.
        ''' </summary>
        ''' <value>The icd version.</value>
        <DataMember()> _
        Public Property ICDVersion() As String

        ''' <summary>
        ''' Gets or sets the initiating user id.
        ''' </summary>
        ''' <value>The initiating user id.</value>
        <DataMember()> _
        Public Property InitiatingUserID() As String

        ''' <summary>
        ''' Gets or sets the local agency id.
        ''' </summary>
        ''' <value>The local agency id.</value>
        <DataMember()> _
        Public Property LocalAgencyID() As String

        ''' <summary>
        ''' Gets or sets the type of the message.
        ''' </summary>
        ''' <value>The type of the message.</value>
        <DataMember()> _
        Public Property MessageType() As String

        ''' <summary>
        ''' Gets or sets the password.
        ''' </summary>
        ''' <value>The password.</value>
        <DataMember()> _
        Public Property Password() As String

        ''' <summary>
        ''' Gets or sets the staff person id.
        ''' </summary>
        ''' <value>The staff person id.</value>
        <DataMember()> _
        Public Property StaffPersonId() As Guid

        ''' <summary>
        ''' Gets or sets the transmission date time.
        ''' </summary>
        ''' <value>The transmission date time.</value>
        <DataMember()> _
        Public Property TransmissionDateTime() As DateTime

        ''' <summary>
        ''' Gets or sets the unique transaction id.
        ''' </summary>
        ''' <value>The unique transaction id.</value>
        <DataMember()> _
        Public Property UniqueTransactionID() As String

        ''' <summary>
        ''' Gets or sets the username.
        ''' </summary>
        ''' <value>The username.</value>
        <DataMember()> _
        Public Property Username() As String

        ''' <summary>
        ''' Gets or sets the WIC ebt system id.
        ''' </summary>
        ''' <value>The WIC ebt system id.</value>
        <DataMember()> _
        Public Property WICEBTSystemID() As String

        ''' <summary>
        ''' Gets or sets the WIC mis system id.
        ''' </summary>
        ''' <value>The WIC mis system id.</value>
        <DataMember()> _
        Public Property WICMISSystemID() As String

        ''' <summary>
        ''' Gets or sets the WIC state agency id.
        ''' </summary>
        ''' <value>The WIC state agency id.</value>
        <DataMember()> _
        Public Property WICStateAgencyID() As String

        ''' <summary>
        ''' Gets or sets the workstation id.
        ''' </summary>
        ''' <value>The workstation id.</value>
        <DataMember()> _
        Public Property WorkstationID() As String

#End Region

    End Class
#End Region

#Region "EBAEntity"
    '''<summary>
    ''' Represents the State EBT Host EBA Entity.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="EBAEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects"), _
     KnownType(GetType(EBAUpdateEntity))> _
    Public Class EBAEntity
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.EBAEntity

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the message header.
        ''' </summary>
        ''' <value>The message header.</value>
        <DataMember()> _
        Public Property MessageHeader() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader

#End Region

    End Class
#End Region

#Region "EBAUpdateEntity"
    ''' <summary>
    ''' EBAUpdateEntity
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="EBAUpdateEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class EBAUpdateEntity
        Inherits EBAEntity

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the action code.
        ''' </summary>
        ''' <value>The action code.</value>
        <DataMember()> _
        Public Property ActionCode() As String

        ''' <summary>
        ''' Gets or sets the effective date.
        ''' </summary>
        ''' <value>The effective date.</value>
        <DataMember()> _
        Public Property EffectiveDate() As Nullable(Of DateTime)

        ''' <summary>
        ''' Gets or sets the new MIS account id.
        ''' </summary>
        ''' <value>The new MIS account id.</value>
        <DataMember()> _
        Public Property NewMISAccountID() As String

        ''' <summary>
        ''' Gets or sets the reason code.
        ''' </summary>
        ''' <value>The reason code.</value>
        <DataMember()> _
        Public Property ReasonCode() As String
#End Region

    End Class
#End Region

#Region "CardholderUpdateEntity"
    ''' <summary>
    ''' Cardholder Update Entity
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardholderUpdateEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardholderUpdateEntity
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.CardHolderEntity

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the action code.
        ''' </summary>
        ''' <value>The action code.</value>
        <DataMember()> _
        Public Property ActionCode() As String

        ''' <summary>
        ''' Gets or sets the cardholder.
        ''' </summary>
        ''' <value>The cardholder.</value>
        <DataMember()> _
        Public Property Cardholder() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder

        ''' <summary>
        ''' Gets or sets the effective date.
        ''' </summary>
        ''' <value>The effective date.</value>
        <DataMember()> _
        Public Property EffectiveDate() As DateTime

        ''' <summary>
        ''' Gets or sets the message header.
        ''' </summary>
        ''' <value>The message header.</value>
        <DataMember()> _
        Public Property Messageheader() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader

        ''' <summary>
        ''' Gets or sets the replacement card number.
        ''' </summary>
        ''' <value>The replacement card number.</value>
        <DataMember()> _
        Public Property ReplacementCardNumber() As String
#End Region

    End Class
#End Region

#Region "CardHolderAddEntity"
    ''' <summary>
    ''' CardHolderAddEntity
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolderAddEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardHolderAddEntity
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.CardHolderEntity

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the card holder.
        ''' </summary>
        ''' <value>The card holder.</value>
        <DataMember()> _
        Public Property CardHolder() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHolder

        ''' <summary>
        ''' Gets or sets the message header.
        ''' </summary>
        ''' <value>The message header.</value>
        <DataMember()> _
        Public Property MessageHeader() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader
#End Region

    End Class
#End Region

#Region "HouseholdBenefit"
    ''' <summary>
    ''' Household Benefit
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdBenefit", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class HouseholdBenefit
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.HouseholdBenefit

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the monthly food benefits.
        ''' </summary>
        ''' <value>The monthly food benefits.</value>
        <DataMember()> _
        Public Property MonthlyFoodBenefits() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MonthlyFoodBenefit()

        ''' <summary>
        ''' Gets or sets the reason code.
        ''' </summary>
        ''' <value>The reason code.</value>
        <DataMember()> _
        Public Property ReasonCode() As String
#End Region

    End Class
#End Region

#Region "MonthlyFoodBenefit"
    ''' <summary>
    ''' Monthly Food Benefit
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="MonthlyFoodBenefit", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class MonthlyFoodBenefit
        Implements IExtensibleDataObject

#Region "Properties"
        ''' <summary>
        ''' This type does not inherit a host base class, so it implements IExtensibleDataObject
        ''' itself. The auto-property gives the same round-trip behaviour as the explicit field in
        ''' MessageHeader. Each Foodbenefit in the Foodbenefits array is read and written as its own
        ''' data contract, so unknown elements inside those items are not stored here.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Gets or sets the benefit begin date.
        ''' </summary>
        ''' <value>The benefit begin date.</value>
        <DataMember()> _
        Public Property BenefitBeginDate() As Nullable(Of DateTime)

        ''' <summary>
        ''' Gets or sets the benefit end date.
        ''' </summary>
        ''' <value>The benefit end date.</value>
        <DataMember()> _
        Public Property BenefitEndDate() As DateTime

        ''' <summary>
        ''' Gets or sets the benefit isuuance ID.
        ''' </summary>
        ''' <value>The benefit isuuance ID.</value>
        <DataMember()> _
        Public Property BenefitIsuuanceID() As Nullable(Of Decimal)

        ''' <summary>
        ''' Gets or sets the foodbenefits.
        ''' </summary>
        ''' <value>The foodbenefits.</value>
        <DataMember()> _
        Public Property Foodbenefits() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Foodbenefit()
#End Region

    End Class
#End Region

#Region "Foodbenefit"

    ''' <summary>
    ''' Food benefit
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="Foodbenefit", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class Foodbenefit
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.FoodBenefit

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the category long description.
        ''' </summary>
        ''' <value>The category long description.</value>
        <DataMember()> _
        Public Property CategoryLongDescription() As String

        ''' <summary>
        ''' Gets or sets the subcategory long description.
        ''' </summary>
        ''' <value>The subcategory long description.</value>
        <DataMember()> _
        Public Property SubcategoryLongDescription() As String

#End Region

    End Class

#End Region

#Region "BenefitEntity"
    ''' <summary>
    ''' Benefit Entity
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="BenefitEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class BenefitEntity
        Inherits TALMEBEX.Services.EBTHost.BusinessObjects.BenefitEntity

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the household benefit.
        ''' </summary>
        ''' <value>The household benefit.</value>
        <DataMember()> _
        Public Property HouseholdBenefit() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefit

        ''' <summary>
        ''' Gets or sets the messageheader.
        ''' </summary>
        ''' <value>The messageheader.</value>
        <DataMember()> _
        Public Property Messageheader() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader
#End Region

    End Class
#End Region

#Region "AddUpdatePINEntity"
    ''' <summary>
    ''' Add or Update PIN Entity.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="AddUpdatePINEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class AddUpdatePINEntity
        Implements IExtensibleDataObject

#Region "Properties"
        ''' <summary>
        ''' The same round-trip rule applies to this type. Any unrecognised members received with
        ''' this object stay attached to the instance. They are written out again whenever the
        ''' instance is serialized with the DataContractSerializer, together with the card number
        ''' and PIN block. The auto-property keeps no copy, and it never inspects or filters what it
        ''' holds.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Gets or sets the action code.
        ''' </summary>
        ''' <value>The action code.</value>
        <DataMember()> _
        Public Property ActionCode() As String

        ''' <summary>
        ''' Gets or sets the card number.
        ''' </summary>
        ''' <value>The card number.</value>
        <DataMember()> _
        Public Property CardNumber() As String

        ''' <summary>
        ''' Gets or sets the encrypted PIN block.
        ''' </summary>
        ''' <value>The encrypted PIN block.</value>
        <DataMember()> _
        Public Property EncryptedPINBlock() As String

        ''' <summary>
        ''' Gets or sets the incf id.
        ''' </summary>
        ''' <value>The incf id.</value>
        <DataMember()> _
        Public Property IncfId() As Guid

        ''' <summary>
        ''' Gets or sets the message header.
        ''' </summary>
        ''' <value>The message header.</value>
        <DataMember()> _
        Public Property MessageHeader() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MessageHeader
#End Region

    End Class
#End Region

#Region "HeadOfHousehold"
    ''' <summary>
    ''' Head of household.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HeadOfHousehold", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class HeadOfHousehold
        Inherits TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdMember

    End Class
#End Region

#Region "CardHolderPerson"
    ''' <summary>
    ''' Card holder person.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolderPerson", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardHolderPerson
        Inherits TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdMember

    End Class
#End Region

#Region "HouseholdMailingAddress"
    ''' <summary>
    ''' Household mailing address.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdMailingAddress", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class HouseholdMailingAddress
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

    End Class
#End Region

#Region "CardHolderMailingAddress"
    ''' <summary>
    ''' Card holder mailing address.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolderMailingAddress", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardHolderMailingAddress
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

    End Class
#End Region

#Region "HouseholdBenefitBalance"
    ''' <summary>
    ''' Household Benefit Balance
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdBenefitBalance", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class HouseholdBenefitBalance
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the household id.
        ''' </summary>
        ''' <value>The household id.</value>
        <DataMember()> _
        Public Property HouseholdID() As String

        ''' <summary>
        ''' Gets or sets the monthly food benefits.
        ''' </summary>
        ''' <value>The monthly food benefits.</value>
        <DataMember()> _
        Public Property MonthlyFoodBenefits() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.MonthlyFoodBenefit()
#End Region

    End Class
#End Region

#Region "CardHistoryResult"
    ''' <summary>
    ''' Card History Result
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHistoryResult", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class CardHistoryResult
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the action code.
        ''' </summary>
        ''' <value>The action code.</value>
        <DataMember()> _
        Public Property ActionCode() As String

        ''' <summary>
        ''' Gets or sets the action date.
        ''' </summary>
        ''' <value>The action date.</value>
        <DataMember()> _
        Public Property ActionDate() As DateTime
#End Region

    End Class
#End Region

#Region "EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE"
    ''' <summary>
    ''' State EBT Host Response, as the host sends it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class EBTHostResponseOfHouseholdBenefitBalanceS_S8MmQeE
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the return code.
        ''' </summary>
        ''' <value>The return code.</value>
        <DataMember()> _
        Public Property ReturnCode() As String

        ''' <summary>
        ''' Gets or sets the result.
        ''' </summary>
        ''' <value>The result.</value>
        <DataMember()> _
        Public Property result() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.HouseholdBenefitBalance

        ''' <summary>
        ''' Gets or sets the service messages.
        ''' </summary>
        ''' <value>The service messages.</value>
        <DataMember()> _
        Public Property ServiceMessages() As String()
#End Region

    End Class
#End Region

#Region "EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE"
    ''' <summary>
    ''' State EBT Host Response, as the host sends it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.CYVOLIXHost.BusinessObjects")> _
    Public Class EBTHostResponseOfArrayOfCardHistoryResultS_S8MmQeE
        Implements IExtensibleDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

#Region "Properties"
        ''' <summary>
        ''' Gets or sets the return code.
        ''' </summary>
        ''' <value>The return code.</value>
        <DataMember()> _
        Public Property ReturnCode() As String

        ''' <summary>
        ''' Gets or sets the result.
        ''' </summary>
        ''' <value>The result.</value>
        <DataMember()> _
        Public Property result() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.CardHistoryResult()

        ''' <summary>
        ''' Gets or sets the service messages.
        ''' </summary>
        ''' <value>The service messages.</value>
        <DataMember()> _
        Public Property ServiceMessages() As String()
#End Region

    End Class
#End Region

End Namespace
