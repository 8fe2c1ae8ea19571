' Carries error details across a WCF service boundary as a serializable data contract: a numeric
' error id, an array of exception texts, a message, a source and a stack trace. Each detail is a
' plain read-write property over its own private field with no validation, so callers may set and
' read them in any order. Extension data keeps members this contract does not know through a read
' and re-write.
Option Strict On
Option Explicit On


Namespace TALMEBEX.Services.Base.BusinessObjects
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TALMEBEXServiceException", [Namespace]:="http://schemas.datacontract.org/2004/07/TALMEBEX.Services.Base.BusinessObjects")>  _
    Partial Public Class TALMEBEXServiceException
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds elements in incoming data that match no data member, so they can be written back
        ''' out unchanged instead of being dropped.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private ErrorIdField As Integer
        
        ''' <summary>
        ''' No member is marked required, so a missing element leaves its default: zero for the id,
        ''' and Nothing for this array and for the strings.
        ''' </summary>
        Private ExceptionsField() As String
        
        Private MessageField As String
        
        Private SourceField As String
        
        Private StackTraceField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name or Order given, each element takes the property's name, and members are
        ''' written in alphabetical order, starting with ErrorId.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorId() As Integer
            Get
                Return Me.ErrorIdField
            End Get
            Set
                Me.ErrorIdField = value
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Exceptions() As String()
            Get
                Return Me.ExceptionsField
            End Get
            Set
                Me.ExceptionsField = value
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                Me.MessageField = value
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Source() As String
            Get
                Return Me.SourceField
            End Get
            Set
                Me.SourceField = value
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StackTrace() As String
            Get
                Return Me.StackTraceField
            End Get
            Set
                Me.StackTraceField = value
            End Set
        End Property
    End Class
    
End Namespace
