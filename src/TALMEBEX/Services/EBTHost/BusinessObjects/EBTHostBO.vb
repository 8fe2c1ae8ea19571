#Region "Imports directives"
Imports System.Runtime.Serialization
#End Region

Namespace TALMEBEX.Services.EBTHost.BusinessObjects

#Region "CardHolder"
    ''' <summary>
    ''' Host base of the card holder.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolder", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class CardHolder
        Implements IExtensibleDataObject

        ''' <summary>
        ''' With no data member of its own, every element a CardHolder carries is unknown to this
        ''' contract, so DataContractSerializer keeps all of it in this property on read and writes
        ''' it back on the next write; without the property that content would be dropped.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
    End Class
#End Region

#Region "Household"
    ''' <summary>
    ''' Host base of the household.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="Household", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class Household
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Elements other than HouseholdID land here on read and are written out again, so a
        ''' household passed through unchanged keeps whatever this contract does not name.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Gets or sets the household id.
        ''' </summary>
        ''' <value>The household id.</value>
        <DataMember()> _
        Public Property HouseholdID() As String
    End Class
#End Region

#Region "HouseholdMember"
    ''' <summary>
    ''' Host base of a household member.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdMember", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class HouseholdMember
        Implements IExtensibleDataObject

        ''' <summary>
        ''' As with CardHolder, no data member is declared, so the whole content of a household
        ''' member rides in this property between a read and a write.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
    End Class
#End Region

#Region "EBAEntity"
    ''' <summary>
    ''' Host base of the EBA entity: the version, income family and household of the account.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="EBAEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class EBAEntity
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Keeps elements beyond Household, IncfID and Version, so they survive a read followed by
        ''' a write of the same entity.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Typed as the CYVOLIXHost Household, not the Household class declared in this namespace,
        ''' so that type's own contract reads this element; with no Order set,
        ''' DataContractSerializer writes members alphabetically, so this one goes out first, then
        ''' IncfID, then Version.
        ''' </summary>
        <DataMember()> _
        Public Property Household() As TALMEBEX.Services.CYVOLIXHost.BusinessObjects.Household

        ''' <summary>
        ''' IsRequired is left false, so a message without this element still reads and leaves the
        ''' default Guid here rather than failing.
        ''' </summary>
        <DataMember()> _
        Public Property IncfID() As Guid

        ''' <summary>
        ''' Also optional: when the element is absent the property stays Nothing.
        ''' </summary>
        <DataMember()> _
        Public Property Version() As String
    End Class
#End Region

#Region "CardHolderEntity"
    ''' <summary>
    ''' Host base of the cardholder entities: their version and income family.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="CardHolderEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class CardHolderEntity
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Elements beyond IncfID and Version are held here, so they go out again when the entity
        ''' is written.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Optional like the other members: an absent element leaves the default Guid, and on the
        ''' wire IncfID precedes Version by alphabetical order.
        ''' </summary>
        <DataMember()> _
        Public Property IncfID() As Guid

        <DataMember()> _
        Public Property Version() As String
    End Class
#End Region

#Region "HouseholdBenefit"
    ''' <summary>
    ''' Host base of the household benefit.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="HouseholdBenefit", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class HouseholdBenefit
        Implements IExtensibleDataObject

        ''' <summary>
        ''' The only property of this contract, so the whole content of a household benefit passes
        ''' through it untouched.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
    End Class
#End Region

#Region "FoodBenefit"
    ''' <summary>
    ''' Host base of a food benefit: what and how much.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="FoodBenefit", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class FoodBenefit
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Holds any element beyond the two codes and the quantity, so it is written back on the
        ''' next write.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' With no Order given, members are written alphabetically, CategoryCode, Quantity,
        ''' SubcategoryCode, so Quantity sits between the two codes on the wire although it is
        ''' declared last.
        ''' </summary>
        <DataMember()> _
        Public Property CategoryCode() As String

        ''' <summary>
        ''' Optional: an absent element leaves Nothing, which reads the same as a subcategory never
        ''' set.
        ''' </summary>
        <DataMember()> _
        Public Property SubcategoryCode() As String

        ''' <summary>
        ''' A Decimal value type, so a missing element reads as 0 and can't be told apart from an
        ''' explicit quantity of zero.
        ''' </summary>
        <DataMember()> _
        Public Property Quantity() As Decimal
    End Class
#End Region

#Region "BenefitEntity"
    ''' <summary>
    ''' Host base of the benefit entity: its version and income family.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     DataContract(Name:="BenefitEntity", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.EBTHost.BusinessObjects")> _
    Public Class BenefitEntity
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Elements beyond IncfID and Version are kept here across a read and a write.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' An absent element leaves the default Guid, since the member is not marked IsRequired.
        ''' </summary>
        <DataMember()> _
        Public Property IncfID() As Guid

        ''' <summary>
        ''' Written after IncfID by alphabetical order; Nothing when the element is absent.
        ''' </summary>
        <DataMember()> _
        Public Property Version() As String
    End Class
#End Region

End Namespace
