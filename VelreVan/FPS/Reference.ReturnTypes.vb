' Defines the reply types of the FPS web service, one class per kind of answer. XmlSerializer
' fills each class from a response element in the XML namespace given by its XmlTypeAttribute,
' going through the public properties, whose names become the element names. Every class carries
' Success and ErrorStr; the others add their own fields for their kind of reply. The classes hold
' values only: no property checks, converts or links what it stores. Strings and arrays stay
' Nothing when a reply leaves their elements out, while Booleans and Integers stay False and 0, so
' an absent element cannot be told apart from one that holds those values.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace FPS
    
    ''' <summary>
    ''' A reply that adds a single ReferenceId string to the status pair. The XmlTypeAttribute
    ''' namespace must match the one the service writes into its XML. Elements in any other
    ''' namespace are not matched, so if the string is changed, every property keeps its default
    ''' after deserialization and no error is raised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchRet
        
        ''' <summary>
        ''' Backing fields are private, so XmlSerializer never touches them directly. It reads and
        ''' writes through the properties below, which means renaming a property, not a field, is
        ''' what changes the XML element it maps to.
        ''' </summary>
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private referenceIdField As String
        
        ''' <summary>
        ''' Each accessor is a bare get/set pair with no checks. DebuggerStepThroughAttribute on the
        ''' class makes the debugger step over these accessors rather than into them.
        ''' </summary>
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property ReferenceId() As String
            Get
                Return Me.referenceIdField
            End Get
            Set
                Me.referenceIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A logon reply that carries a warning as well as a status. Warning/WarningMsg and
    ''' Success/ErrorStr are separate fields, and nothing here makes one pair depend on the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class UserLogonRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        ''' <summary>
        ''' Kept as a Boolean flag apart from WarningMsg, so an empty or Nothing message says
        ''' nothing by itself about whether Warning is set.
        ''' </summary>
        Private warningField As Boolean
        
        Private warningMsgField As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property Warning() As Boolean
            Get
                Return Me.warningField
            End Get
            Set
                Me.warningField = value
            End Set
        End Property
        
        Public Property WarningMsg() As String
            Get
                Return Me.warningMsgField
            End Get
            Set
                Me.warningMsgField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A device registration reply. RegistrationPending is a separate flag from Success, and both
    ''' are stored exactly as received with no rule between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class DeviceRegistrationRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private registrationPendingField As Boolean
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property RegistrationPending() As Boolean
            Get
                Return Me.registrationPendingField
            End Get
            Set
                Me.registrationPendingField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The reply with only the two members that all of these classes share.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class Ret
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A search history reply that has one ReferenceIds array plus five arrays of per-search
    ''' details. Nothing in the class ties the lengths of these arrays to each other or to
    ''' ReferenceIdsCount.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchHistoryAllRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private referenceIdsField() As String
        
        ''' <summary>
        ''' A separate serialized element, not computed from ReferenceIds, so it holds whatever the
        ''' reply sent and stays 0 when the element is absent.
        ''' </summary>
        Private referenceIdsCountField As Integer
        
        Private searchPendingField() As Boolean
        
        Private numberOfHitsField() As Integer
        
        Private searchFailureField() As Boolean
        
        Private searchFailureMsgField() As String
        
        ''' <summary>
        ''' Kept as text: no date parsing happens here, so any format the service uses reaches the
        ''' caller unchanged.
        ''' </summary>
        Private searchDTField() As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands out the stored array itself, not a copy, because arrays are reference
        ''' types. A caller that changes an element changes what every later read of ReferenceIds
        ''' sees.
        ''' </summary>
        Public Property ReferenceIds() As String()
            Get
                Return Me.referenceIdsField
            End Get
            Set
                Me.referenceIdsField = value
            End Set
        End Property
        
        Public Property ReferenceIdsCount() As Integer
            Get
                Return Me.referenceIdsCountField
            End Get
            Set
                Me.referenceIdsCountField = value
            End Set
        End Property
        
        Public Property SearchPending() As Boolean()
            Get
                Return Me.searchPendingField
            End Get
            Set
                Me.searchPendingField = value
            End Set
        End Property
        
        Public Property NumberOfHits() As Integer()
            Get
                Return Me.numberOfHitsField
            End Get
            Set
                Me.numberOfHitsField = value
            End Set
        End Property
        
        Public Property SearchFailure() As Boolean()
            Get
                Return Me.searchFailureField
            End Get
            Set
                Me.searchFailureField = value
            End Set
        End Property
        
        Public Property SearchFailureMsg() As String()
            Get
                Return Me.searchFailureMsgField
            End Get
            Set
                Me.searchFailureMsgField = value
            End Set
        End Property
        
        Public Property SearchDT() As String()
            Get
                Return Me.searchDTField
            End Get
            Set
                Me.searchDTField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The shorter history reply: the same ReferenceIds array and count as SearchHistoryAllRet,
    ''' without the per-search status arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchHistoryRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private referenceIdsField() As String
        
        ''' <summary>
        ''' As in SearchHistoryAllRet, this count is its own element, and nothing here keeps it
        ''' equal to the ReferenceIds length.
        ''' </summary>
        Private referenceIdsCountField As Integer
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property ReferenceIds() As String()
            Get
                Return Me.referenceIdsField
            End Get
            Set
                Me.referenceIdsField = value
            End Set
        End Property
        
        Public Property ReferenceIdsCount() As Integer
            Get
                Return Me.referenceIdsCountField
            End Get
            Set
                Me.referenceIdsCountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A result reply whose Image is a plain String. Unlike SearchResultReturnRet, no base64Binary
    ''' mapping is declared, so the element's text is stored as received and nothing decodes it into
    ''' bytes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchResultReturnTRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private imageField As String
        
        ''' <summary>
        ''' DataPrompts and DataVals are two independent arrays. NumDataItems is a third separate
        ''' value, and none of the three is checked against the others.
        ''' </summary>
        Private dataPromptsField() As String
        
        Private dataValsField() As String
        
        Private numDataItemsField As Integer
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property Image() As String
            Get
                Return Me.imageField
            End Get
            Set
                Me.imageField = value
            End Set
        End Property
        
        Public Property DataPrompts() As String()
            Get
                Return Me.dataPromptsField
            End Get
            Set
                Me.dataPromptsField = value
            End Set
        End Property
        
        Public Property DataVals() As String()
            Get
                Return Me.dataValsField
            End Get
            Set
                Me.dataValsField = value
            End Set
        End Property
        
        Public Property NumDataItems() As Integer
            Get
                Return Me.numDataItemsField
            End Get
            Set
                Me.numDataItemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The same result reply as SearchResultReturnTRet, except that Image is mapped to bytes rather
    ''' than kept as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchResultReturnRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        ''' <summary>
        ''' Declared with the array bounds on the type (Byte()) rather than on the name. Both forms
        ''' give the same one-dimensional array field.
        ''' </summary>
        Private imageField As Byte()
        
        Private dataPromptsField() As String
        
        Private dataValsField() As String
        
        ''' <summary>
        ''' Stored as sent; nothing here derives it from the length of DataPrompts or DataVals.
        ''' </summary>
        Private numDataItemsField As Integer
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With DataType base64Binary, XmlSerializer turns the element's base64 text into bytes
        ''' when reading and back into base64 when writing. For example, the bytes {1, 2, 3} appear
        ''' in the XML as "AQID". When Image is Nothing, the element is left out of the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Image() As Byte()
            Get
                Return Me.imageField
            End Get
            Set
                Me.imageField = value
            End Set
        End Property
        
        Public Property DataPrompts() As String()
            Get
                Return Me.dataPromptsField
            End Get
            Set
                Me.dataPromptsField = value
            End Set
        End Property
        
        Public Property DataVals() As String()
            Get
                Return Me.dataValsField
            End Get
            Set
                Me.dataValsField = value
            End Set
        End Property
        
        Public Property NumDataItems() As Integer
            Get
                Return Me.numDataItemsField
            End Get
            Set
                Me.numDataItemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The status of one search: a single pending flag and a single hit count, the scalar form of
    ''' the per-search arrays in SearchHistoryAllRet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4260"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://calnenex.com/FPS/FPSService")>  _
    Public Class SearchResultsRet
        
        Private successField As Boolean
        
        Private errorStrField As String
        
        Private searchPendingField As Boolean
        
        ''' <summary>
        ''' Stays 0 when the element is absent, the same value as a reply that reports no hits.
        ''' </summary>
        Private numberOfHitsField As Integer
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property ErrorStr() As String
            Get
                Return Me.errorStrField
            End Get
            Set
                Me.errorStrField = value
            End Set
        End Property
        
        Public Property SearchPending() As Boolean
            Get
                Return Me.searchPendingField
            End Get
            Set
                Me.searchPendingField = value
            End Set
        End Property
        
        Public Property NumberOfHits() As Integer
            Get
                Return Me.numberOfHitsField
            End Get
            Set
                Me.numberOfHitsField = value
            End Set
        End Property
    End Class
    
End Namespace
