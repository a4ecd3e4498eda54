' Carries the outcome of asynchronous operations as a family of AsyncCompletedEventArgs
' subclasses, each built around one Object array of results. An in-assembly caller creates each
' object through its Friend constructor, which hands the exception, cancellation flag and user
' state to the base class and keeps the array as given. Every property first calls
' RaiseExceptionIfNecessary, so reading data after a failed or cancelled operation throws instead
' of returning values. Each property then converts one fixed slot of the array to its declared
' type. That slot order is the only contract between whoever fills the array and these readers, so
' both sides must keep the same positions.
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
    ''' Holds three result slots: 0 is a String read as ReferenceId, 1 a Boolean read as Success, 2
    ''' a String read as ErrorStr. The array needs at least three elements, because a shorter one
    ''' makes the later getters throw IndexOutOfRangeException. DebuggerStepThrough makes the
    ''' debugger step over these members unless a breakpoint is set inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchTwoFingerSlapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Shared by every getter in this class. It is assigned once in the constructor and never
        ''' reassigned, so the positions inside it are fixed for the object's lifetime.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create this object. The array reference is
        ''' stored as is, not copied, so later writes to the caller's array show up in the
        ''' properties.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' VB requires the base constructor call to come first. It records exception, cancelled
            ' and userState, which RaiseExceptionIfNecessary inspects on every property read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property ReferenceId() As String
            Get
                ' Throws InvalidOperationException when Cancelled is true, or
                ' TargetInvocationException wrapping Error when an exception was recorded. In
                ' either case slot 0 is never read, so the array may be Nothing on those paths.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String turns a non-string value into its text (a Boolean
                ' True becomes "True"), and a slot holding Nothing gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A slot holding Nothing converts to False, so a missing value reads as failure
                ' rather than throwing. A string such as "True" is parsed by the VB conversion,
                ' and unparsable text throws InvalidCastException.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' ErrorStr lives in the last slot, index 2, so it is the read that fails first if
                ' the array was built too short.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Uses the same three-slot layout as SearchTwoFingerSlapCompletedEventArgs: 0 ReferenceId, 1
    ''' Success, 2 ErrorStr. The two classes are not related by inheritance, so neither can be
    ''' passed where the other is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array exactly as the constructor received it. Indexes 0 to 2 are read, and any
        ''' extra elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Not public, so consumers receive instances and never build them. The caller must supply
        ''' the array in slot order for the getters to return matching values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Runs before the array is stored, leaving Error, Cancelled and UserState set on the
            ' base for the checks in each getter.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property ReferenceId() As String
            Get
                ' Placed before the read so that an error or cancellation always surfaces as an
                ' exception, never as a default value.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing rather than raising, so callers that need an
                ' identifier must test for it themselves.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts through VB rules: numeric zero gives False and any other number gives
                ' True, and Nothing gives False.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads slot 2. With a two-element array this line throws IndexOutOfRangeException
                ' even when the operation succeeded.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a single object: slot 0 is exposed as Result typed SearchRet, so a one-element array
    ''' is enough.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 of this array is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is kept by reference. Replacing element 0 in the caller's array afterwards
        ''' changes what Result returns.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base stores the state that decides whether Result throws instead of returning.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchRet
            Get
                ' Guards the read, so a cancelled or failed operation never yields a partial
                ' SearchRet.
                Me.RaiseExceptionIfNecessary
                ' A cast to a class type succeeds only if the slot holds a SearchRet, a type
                ' derived from it, or Nothing. Any other object throws InvalidCastException.
                Return CType(Me.results(0),SearchRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same single-slot shape as SearchRCompletedEventArgs, and its Result is also typed
    ''' SearchRet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchRTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0 is used, so a one-element array meets this class's needs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the other constructors: in-assembly only, and it stores the array
        ''' without copying.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Must precede the field assignment, since VB permits nothing before MyBase.New in a
            ' constructor.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchRet
            Get
                ' Raises before the cast, so Result is read only when the operation finished
                ' normally.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored object itself. Any change the caller makes to it is visible
                ' through later reads of Result.
                Return CType(Me.results(0),SearchRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Uses the three-slot ReferenceId, Success, ErrorStr layout, the same positions as the two
    ''' classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchWSQCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The slot order 0 ReferenceId, 1 Success, 2 ErrorStr must match whatever builds this
        ''' array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the caller's array reference; no length check happens here, so a short array fails
        ''' only when a higher slot is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the completion state that each getter below checks first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property ReferenceId() As String
            Get
                ' Throws for a cancelled or faulted operation before any slot is touched.
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot comes back as Nothing, not as an exception.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A missing Boolean value reads as False after the VB conversion.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 is the highest slot this class reads.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds four slots: 0 SearchPending (Boolean), 1 NumberOfHits (Integer), 2 Success, 3
    ''' ErrorStr. The array must have at least four elements for ErrorStr to be readable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Read by index only. Nothing ties NumberOfHits to any other value in the array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reference without validation, so array length problems surface only at
        ''' property reads.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the completion state inspected by every getter.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property SearchPending() As Boolean
            Get
                ' Cancellation or a recorded error throws here, before SearchPending is converted.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, so a slot that was never filled reads as not pending.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property NumberOfHits() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' CType(Object, Integer) converts numbers and numeric strings. A fractional Double
                ' rounds to the nearest even value (2.5 gives 2, 3.5 gives 4), values beyond
                ' Integer range throw OverflowException, and Nothing gives 0.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Success is at index 2 here, not index 1 as in the three-slot classes, because
                ' two values come before it.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the fourth slot, index 3.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot: index 0 is cast to SearchResultsRet and exposed as Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultsRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A one-element array is enough, since only slot 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the caller's array by reference, with no copy and no length check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the completion state to the base before anything else runs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchResultsRet
            Get
                ' Throws for cancelled or faulted operations, so Result never returns on those
                ' paths.
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException if slot 0 holds an object that is not a
                ' SearchResultsRet. A Nothing slot returns Nothing.
                Return CType(Me.results(0),SearchResultsRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds six slots: 0 Image bytes, 1 DataPrompts, 2 DataVals, 3 NumDataItems, 4 Success, 5
    ''' ErrorStr. Nothing in this class checks that NumDataItems equals the length of either string
    ''' array, so callers that index both arrays by that count must guard the bounds themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultReturnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Indexes 0 through 5 are read, so the array must have at least six elements.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference. The byte and string arrays inside it are also shared, not
        ''' duplicated.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the state that the getters check before reading any slot.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Image() As Byte()
            Get
                ' Raises before the byte array is handed out, so no partial image is returned on
                ' failure.
                Me.RaiseExceptionIfNecessary
                ' An array cast is a direct cast: a Nothing slot gives Nothing, and another
                ' element type throws InvalidCastException. The caller receives the stored array
                ' itself, so changing its bytes changes what later reads return.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
        
        Public ReadOnly Property DataPrompts() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same String() instance on each call, so edits made by one reader are
                ' seen by all others.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        Public ReadOnly Property DataVals() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 2 is read independently of slot 1. The two arrays may differ in length.
                Return CType(Me.results(2),String())
            End Get
        End Property
        
        Public ReadOnly Property NumDataItems() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted by VB rules. Nothing gives 0, and a value beyond Integer range throws
                ' OverflowException.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4 holds Success in this layout.
                Return CType(Me.results(4),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The sixth slot, index 5, is the last one this class reads.
                Return CType(Me.results(5),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot: index 0 is cast to SearchResultReturnRet and exposed as Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultReturnRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 matters to this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored as passed, and no copy is made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set here and consulted by Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchResultReturnRet
            Get
                ' Cancellation or an error throws before the cast is attempted.
                Me.RaiseExceptionIfNecessary
                ' A slot holding any type other than SearchResultReturnRet, or one derived from
                ' it, throws InvalidCastException.
                Return CType(Me.results(0),SearchResultReturnRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot whose type is SearchResultReturnTRet, a different type from the one returned
    ''' by SearchResultReturnRCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultReturnRTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A single-element array satisfies this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same in-assembly constructor contract: no validation, and the reference is kept.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The recorded exception and cancellation flag drive the throw in Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchResultReturnTRet
            Get
                ' Throws before reading, so Result is only seen for completed operations.
                Me.RaiseExceptionIfNecessary
                ' Casts to SearchResultReturnTRet. Nothing passes through as Nothing.
                Return CType(Me.results(0),SearchResultReturnTRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Uses the SearchResultReturnCompletedEventArgs layout without the Image slot, so every index
    ''' is one lower: 0 DataPrompts, 1 DataVals, 2 NumDataItems, 3 Success, 4 ErrorStr.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultDataReturnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Five elements, indexes 0 through 4, are needed for every property to be readable.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the caller's array; the nested arrays are shared by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores completion state ahead of the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property DataPrompts() As String()
            Get
                ' Guards the read against cancelled and faulted operations.
                Me.RaiseExceptionIfNecessary
                ' Gives Nothing when the slot is empty, not a zero-length array.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        Public ReadOnly Property DataVals() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array, which may be a different length from DataPrompts.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        Public ReadOnly Property NumDataItems() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Unchecked against either array's length; Nothing converts to 0.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Success sits at index 3 in this layout.
                Return CType(Me.results(3),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4, the last slot read here.
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds three slots: 0 Image bytes, 1 Success, 2 ErrorStr.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultThumbnailReturnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only indexes 0 to 2 are read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference as given, so the image bytes are shared with the caller.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Completion state goes to the base first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Image() As Byte()
            Get
                ' Throws on cancellation or error before any byte array is returned.
                Me.RaiseExceptionIfNecessary
                ' Direct array cast: Nothing gives Nothing, and a different array type throws
                ' InvalidCastException.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 holds Success here, right after the image.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds four slots: 0 ReferenceIds (String array), 1 ReferenceIdsCount, 2 Success, 3 ErrorStr.
    ''' The count is a separate slot and is never compared with the array's length here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchHistoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index order 0 to 3 is fixed by the getters below.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No copy is made, so the ReferenceIds array is the same instance the caller holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state decides whether each getter throws.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property ReferenceIds() As String()
            Get
                ' Throws for cancelled or faulted operations before returning the array.
                Me.RaiseExceptionIfNecessary
                ' An empty slot yields Nothing, so callers that loop over it must test for Nothing
                ' first.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        Public ReadOnly Property ReferenceIdsCount() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0. Because it is independent of slot 0, a value larger than the
                ' array's length would make indexing by it throw.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3, the highest slot read.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot cast to SearchHistoryRet and exposed as Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchHistoryRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A single element is enough for this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is retained by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the exception and cancellation flag checked in Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchHistoryRet
            Get
                ' Raises first, so Result is reached only after normal completion.
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException for any slot content that is neither a
                ' SearchHistoryRet nor Nothing.
                Return CType(Me.results(0),SearchHistoryRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds nine slots: 0 ReferenceIds, 1 ReferenceIdsCount, 2 SearchPending, 3 NumberOfHits, 4
    ''' SearchFailure, 5 SearchFailureMsg, 6 SearchDT, then 7 Success and 8 ErrorStr. ErrorStr reads
    ''' slot 8, so the array needs at least nine elements. None of the five arrays is checked
    ''' against the count or against each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchHistoryAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Indexes 0 through 8 are all read by some getter.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reference; all the nested arrays stay shared with the caller.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Completion state is stored before the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property ReferenceIds() As String()
            Get
                ' Throws on cancellation or error, as every getter here does.
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot comes back as Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        Public ReadOnly Property ReferenceIdsCount() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0; this count is not tied to the length of any array in the
                ' other slots.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property SearchPending() As Boolean()
            Get
                Me.RaiseExceptionIfNecessary
                ' Typed Boolean() rather than Boolean, unlike the single SearchPending of
                ' SearchResultsCompletedEventArgs. A scalar Boolean in this slot throws
                ' InvalidCastException.
                Return CType(Me.results(2),Boolean())
            End Get
        End Property
        
        Public ReadOnly Property NumberOfHits() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Integer() cast is direct, so Nothing stays Nothing and an array of another
                ' numeric type throws.
                Return CType(Me.results(3),Integer())
            End Get
        End Property
        
        Public ReadOnly Property SearchFailure() As Boolean()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored Boolean array instance.
                Return CType(Me.results(4),Boolean())
            End Get
        End Property
        
        Public ReadOnly Property SearchFailureMsg() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' String array at slot 5, returned by reference.
                Return CType(Me.results(5),String())
            End Get
        End Property
        
        Public ReadOnly Property SearchDT() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' SearchDT is exposed as a String array; no parsing into dates happens here.
                Return CType(Me.results(6),String())
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The overall Success flag is at index 7, after all seven per-item slots.
                Return CType(Me.results(7),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The final slot, index 8.
                Return CType(Me.results(8),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot cast to SearchHistoryAllRet as Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchHistoryAllRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Kept by reference without a check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes completion state to the base first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchHistoryAllRet
            Get
                ' Throws before the cast when the operation failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Any type other than SearchHistoryAllRet, or one derived from it, in slot 0
                ' throws InvalidCastException.
                Return CType(Me.results(0),SearchHistoryAllRet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the shortest layout: 0 Success, 1 ErrorStr.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeviceRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A two-element array covers both getters.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state decides whether Success and ErrorStr throw.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Success is at index 0 in this layout, so the index differs from the three-slot
                ' classes.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds ErrorStr here.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one slot cast to Ret as Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeviceRegistrationRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0 is used.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Kept by reference with no copy.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores completion state for the check in Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Ret
            Get
                ' Throws for cancelled or faulted operations.
                Me.RaiseExceptionIfNecessary
                ' The square brackets around Ret escape the name. They do not change which type
                ' the cast targets.
                Return CType(Me.results(0),[Ret])
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds three slots: 0 RegistrationPending, 1 Success, 2 ErrorStr.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeviceRegistrationResultsExCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Indexes 0 to 2 are read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the caller's array without validating its length.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set before the array is kept.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property RegistrationPending() As Boolean
            Get
                ' Throws first, so a pending flag is never reported for a failed operation.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, which reads as not pending.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Success is at index 1, after the pending flag.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same three-slot layout as DeviceRegistrationResultsExCompletedEventArgs, but is a
    ''' separate, unrelated type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeviceRegistrationResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slots 0 to 2 hold RegistrationPending, Success and ErrorStr in that order.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The reference is stored, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property RegistrationPending() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2, the last slot read.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeviceRegistrationResultsRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds one slot cast to DeviceRegistrationRet as Result, so a one-element array suffices.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' In-assembly constructor that keeps the array reference as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Runs first and sets the state that Result checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DeviceRegistrationRet
            Get
                ' Throws on cancellation or error before reading slot 0.
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException unless slot 0 holds a DeviceRegistrationRet, a type
                ' derived from it, or Nothing.
                Return CType(Me.results(0),DeviceRegistrationRet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserLogonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 Warning, 1 WarningMsg, 2 Success, 3 ErrorStr. Warning and Success
        ''' are separate values, and this class does not relate them.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array as is; length is not checked here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is recorded before the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Warning() As Boolean
            Get
                ' Throws for a failed or cancelled operation before the warning flag is read.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, so an unfilled slot means no warning.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property WarningMsg() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing, even when Warning is True.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success in this layout.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3, the final slot.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserLogonRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds one slot cast to UserLogonRet as Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference; no copy is made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Completion state goes to the base first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserLogonRet
            Get
                ' Throws before the cast on cancellation or error.
                Me.RaiseExceptionIfNecessary
                ' Any object other than a UserLogonRet, or one derived from it, throws
                ' InvalidCastException.
                Return CType(Me.results(0),UserLogonRet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ChangePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds two slots: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A two-element array is enough.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Sets the state that both getters check.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchTCNCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 TCN, 1 Success, 2 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference without validation.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the exception and cancellation flag.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property TCN() As String
            Get
                ' Throws before TCN is read if the operation did not complete normally.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultsRISCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds five slots: 0 SearchPending, 1 NumberOfHits, 2 RISCStatus, then 3 Success and 4
        ''' ErrorStr. This is the four-slot search-results layout with RISCStatus inserted before
        ''' Success, so those two indexes are one higher.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property SearchPending() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NumberOfHits() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' VB Integer conversion: Nothing gives 0, and an out-of-range value throws
                ' OverflowException.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property RISCStatus() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the String slot at index 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Success is at index 3 here.
                Return CType(Me.results(3),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4, the last slot.
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollRetrieveFieldsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds eight slots: 0 DataPrompts, 1 DataTags, 2 DataTypes, 3 DataLengths, 4
        ''' DataRequireds, 5 NumDataItems, then 6 Success and 7 ErrorStr. No check ties NumDataItems
        ''' to the lengths of the five arrays, so a caller indexing them by that count must guard
        ''' each bound.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array; the five nested arrays remain shared with the caller.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set before the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property DataPrompts() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot gives Nothing, not an empty array.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DataTags() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned by reference, independent of slot 0's length.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DataTypes() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Type names are returned as raw strings with no mapping applied.
                Return CType(Me.results(2),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DataLengths() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Direct Integer() cast: an array of another numeric type throws
                ' InvalidCastException.
                Return CType(Me.results(3),Integer())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DataRequireds() As Boolean()
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean() cast; Nothing stays Nothing.
                Return CType(Me.results(4),Boolean())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NumDataItems() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0.
                Return CType(Me.results(5),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 6 holds Success.
                Return CType(Me.results(6),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 7 holds ErrorStr.
                Return CType(Me.results(7),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollRetrieveCodesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds six slots: 0 DataTags, 1 Codes, 2 Descriptions, 3 NumCodes, 4 Success, 5 ErrorStr.
        ''' NumCodes is not compared with the three arrays' lengths.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference, with no length check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property DataTags() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException if slot 0 holds anything other than a String array
                ' or Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Codes() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned by reference, so edits are shared with the stored array.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Descriptions() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Independent of the Codes array; the lengths may differ.
                Return CType(Me.results(2),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NumCodes() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4 holds Success.
                Return CType(Me.results(4),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 5, the last slot.
                Return CType(Me.results(5),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollRetrieveImageTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 ImageTypes, 1 NumImageTypes, 2 Success, 3 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ImageTypes() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NumImageTypes() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Not checked against ImageTypes' length; Nothing gives 0.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 holds ErrorStr.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollSaveDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the two-slot layout: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the state that both getters check.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollSaveImageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Uses the same two-slot layout as EnrollSaveDataCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reference without copying.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Sets completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws on cancellation or error, otherwise converts slot 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds ErrorStr.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnrollSaveFingerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state comes first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserEnrollCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference with no validation.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds ErrorStr.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserEnrollCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 Found, 1 Success, 2 ErrorStr. Found and Success are independent
        ''' values in the array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set before the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Found() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, which reads as not found.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserVerifyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 MessageId (Integer), 1 Success, 2 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property MessageId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' VB conversion: Nothing gives 0, a fractional value rounds to the nearest even
                ' integer, and an out-of-range value throws OverflowException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserVerifyCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 Pending, 1 Verified, 2 Success, 3 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array without copying.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Sets the base state checked by each getter.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Pending() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Verified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Read independently of Pending; this class does not combine the two flags.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 holds ErrorStr.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReviewStatusListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 Vals (Integer array), 1 Descriptions (String array), 2 Success, 3
        ''' ErrorStr. The two arrays are not checked for equal length.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Vals() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Direct Integer() cast; Nothing stays Nothing.
                Return CType(Me.results(0),Integer())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Descriptions() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned by reference, with no link to the length of Vals.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 holds ErrorStr.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReviewStatusRetrieveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 Val (Integer), 1 Success, 2 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Val() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReviewStatusSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserPasswordResetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Has the same three-slot shape as UserVerifyCompletedEventArgs: 0 MessageId, 1 Success, 2
        ''' ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state comes first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property MessageId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Integer conversion by VB rules; Nothing gives 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserPasswordResetCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 Pending, 1 PasswordReset, 2 Success, 3 ErrorStr, the same positions
        ''' as UserVerifyCheckCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference without a check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Pending() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property PasswordReset() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Independent of Pending in slot 0.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 holds ErrorStr.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds four slots: 0 ResultTypeNum (Integer), 1 ResultType (String array), 2 Success, 3
        ''' ErrorStr. Here the count comes before its array, the reverse of the history classes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ResultTypeNum() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Not compared with ResultType's length; Nothing gives 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ResultType() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array, or Nothing for an empty slot.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds Success.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 holds ErrorStr.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResultsMultiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds eight slots: 0 ResultTypeNum, 1 ResultType, 2 SearchPending, 3 NumberOfHits, 4
        ''' ResultTypeSuccess, 5 ResultTypeErrorStr, then 6 Success and 7 ErrorStr. Per-entry
        ''' success flags in slot 4 are separate from the overall flag in slot 6, so one can be True
        ''' while the other is False.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the array; the nested arrays stay shared.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ResultTypeNum() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0; this value is not checked against any array length.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ResultType() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' String array at slot 1, returned by reference.
                Return CType(Me.results(1),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property SearchPending() As Boolean()
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean() cast; a scalar Boolean here throws InvalidCastException.
                Return CType(Me.results(2),Boolean())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NumberOfHits() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Integer() cast; Nothing stays Nothing.
                Return CType(Me.results(3),Integer())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ResultTypeSuccess() As Boolean()
            Get
                Me.RaiseExceptionIfNecessary
                ' Read from slot 4, independent of the overall Success at slot 6.
                Return CType(Me.results(4),Boolean())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ResultTypeErrorStr() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' String array at slot 5; each element is returned as stored.
                Return CType(Me.results(5),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 6 holds the overall Success flag.
                Return CType(Me.results(6),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 7, the last slot.
                Return CType(Me.results(7),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReviewCommentSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: 0 Success, 1 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReviewCommentRetrieveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 Comment, 1 Success, 2 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Comment() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchQueueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three slots: 0 ReferenceId, 1 Success, 2 ErrorStr.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state comes first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ReferenceId() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchQueueWSQCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Uses the same three-slot layout as SearchQueueCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reference, with no copy made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ReferenceId() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Success() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds Success.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds ErrorStr.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Two slots: 0 Success, 1 ErrorStr. The attributes are listed in a different order from the
    ''' other classes, which has no effect on behavior.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Class SearchActivateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A two-element array covers both getters.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set before the array is kept.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Success() As Boolean
            Get
                ' The trailing parentheses are optional in VB, so this is the same call as in the
                ' other getters.
                Me.RaiseExceptionIfNecessary()
                ' Nothing converts to False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Reads index 1.
                Return CType(Me.results(1), String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Two slots: 0 Success, 1 ErrorStr, the same layout as SearchActivateCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DeviceConnectedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only indexes 0 and 1 are read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the caller's array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records completion state first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Success() As Boolean
            Get
                ' Throws on cancellation or a recorded error before slot 0 is read.
                Me.RaiseExceptionIfNecessary()
                ' Nothing converts to False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
        
        Public ReadOnly Property ErrorStr() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Index 1, the last slot in this class.
                Return CType(Me.results(1), String)
            End Get
        End Property
    End Class
    
End Namespace
