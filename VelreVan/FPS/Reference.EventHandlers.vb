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
    ''' Each handler receives the sender and an args object typed to its own operation. This means a
    ''' handler written for one call cannot be attached to another call's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As ChangePasswordCompletedEventArgs)
    
    ''' <summary>
    ''' The attribute on the next line is commonly used by code analysis tools to leave this
    ''' delegate out of their warnings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceConnectedCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceConnectedCompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler must cast it before calling members of whatever raised
    ''' the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceRegistrationCompletedEventArgs)
    
    ''' <summary>
    ''' Its args type differs from the DeviceRegistration one, so each of the two events needs its
    ''' own handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceRegistrationRCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceRegistrationRCompletedEventArgs)
    
    ''' <summary>
    ''' Being multicast, several handlers can attach here; they run in attachment order, and an
    ''' exception in one skips the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceRegistrationResultsCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceRegistrationResultsCompletedEventArgs)
    
    ''' <summary>
    ''' Moving code from DeviceRegistrationResults to this call means retyping the handler's e
    ''' parameter as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceRegistrationResultsExCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceRegistrationResultsExCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda attached with AddHandler can be removed only through the same stored delegate,
    ''' since RemoveHandler matches target and method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub DeviceRegistrationResultsRCompletedEventHandler(ByVal sender As Object, ByVal e As DeviceRegistrationResultsRCompletedEventArgs)
    
    ''' <summary>
    ''' As a Sub, the handler hands no value back to the raiser; results must travel through state
    ''' it sets.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollRetrieveCodesCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollRetrieveCodesCompletedEventArgs)
    
    ''' <summary>
    ''' e is ByVal, so assigning a new object to e inside one handler goes unseen by the handlers
    ''' after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollRetrieveFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollRetrieveFieldsCompletedEventArgs)
    
    ''' <summary>
    ''' A typed e gives direct access to its members, while sender still needs a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollRetrieveImageTypesCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollRetrieveImageTypesCompletedEventArgs)
    
    ''' <summary>
    ''' Attaching one method twice adds two entries, so it runs twice per raise; each RemoveHandler
    ''' takes off one entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollSaveDataCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollSaveDataCompletedEventArgs)
    
    ''' <summary>
    ''' A method with no parameters can still attach through VB's relaxed delegate conversion, but
    ''' it then cannot read the args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollSaveFingerCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollSaveFingerCompletedEventArgs)
    
    ''' <summary>
    ''' Invoking a variable of this type while it is Nothing throws, but RaiseEvent makes that test
    ''' itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub EnrollSaveImageCompletedEventHandler(ByVal sender As Object, ByVal e As EnrollSaveImageCompletedEventArgs)
    
    ''' <summary>
    ''' One method whose e is declared As Object can serve both this and ReviewCommentSet through
    ''' relaxed conversion, at the cost of a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ReviewCommentRetrieveCompletedEventHandler(ByVal sender As Object, ByVal e As ReviewCommentRetrieveCompletedEventArgs)
    
    ''' <summary>
    ''' The handler runs on whichever thread raises the event, so UI code may need to marshal before
    ''' touching controls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ReviewCommentSetCompletedEventHandler(ByVal sender As Object, ByVal e As ReviewCommentSetCompletedEventArgs)
    
    ''' <summary>
    ''' System.Delegate.Combine joins two instances into one whose invocation list calls each target
    ''' in turn.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ReviewStatusListCompletedEventHandler(ByVal sender As Object, ByVal e As ReviewStatusListCompletedEventArgs)
    
    ''' <summary>
    ''' GetInvocationList returns each attached handler separately, letting a raiser call them one
    ''' by one and catch each failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ReviewStatusRetrieveCompletedEventHandler(ByVal sender As Object, ByVal e As ReviewStatusRetrieveCompletedEventArgs)
    
    ''' <summary>
    ''' While attached, the delegate holds a reference to its target, keeping that object reachable
    ''' as long as the event source is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub ReviewStatusSetCompletedEventHandler(ByVal sender As Object, ByVal e As ReviewStatusSetCompletedEventArgs)
    
    ''' <summary>
    ''' The args passed here carry Error, Cancelled and UserState from the base class, besides
    ''' Success and ErrorStr. Check Error and Cancelled first, because those two properties throw in
    ''' either case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchActivateCompletedEventHandler(ByVal sender As Object, ByVal e As SearchActivateCompletedEventArgs)
    
    ''' <summary>
    ''' UserState returns the object given when the call started. It can tell overlapping searches
    ''' apart when one handler serves them all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SearchCompletedEventArgs)
    
    ''' <summary>
    ''' This and the R variant take different args types, so a handler for one does not match the
    ''' other unless e is declared wider.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchHistoryAllCompletedEventHandler(ByVal sender As Object, ByVal e As SearchHistoryAllCompletedEventArgs)
    
    ''' <summary>
    ''' RemoveHandler with a method that was never attached does nothing and raises no error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchHistoryAllRCompletedEventHandler(ByVal sender As Object, ByVal e As SearchHistoryAllRCompletedEventArgs)
    
    ''' <summary>
    ''' Invoke runs every attached method synchronously on the current thread, in list order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchHistoryCompletedEventHandler(ByVal sender As Object, ByVal e As SearchHistoryCompletedEventArgs)
    
    ''' <summary>
    ''' A handler here should return promptly, since the raiser waits for every attached method
    ''' before continuing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchHistoryRCompletedEventHandler(ByVal sender As Object, ByVal e As SearchHistoryRCompletedEventArgs)
    
    ''' <summary>
    ''' Nothing in the delegate fixes sender's class, so check it with TypeOf before casting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchQueueCompletedEventHandler(ByVal sender As Object, ByVal e As SearchQueueCompletedEventArgs)
    
    ''' <summary>
    ''' Its args type differs from SearchQueue's, so code handling both attaches separate methods or
    ''' one with e As Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchQueueWSQCompletedEventHandler(ByVal sender As Object, ByVal e As SearchQueueWSQCompletedEventArgs)
    
    ''' <summary>
    ''' A WithEvents field with Handles attaches when the field is assigned and detaches when it is
    ''' set to another object or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchRCompletedEventHandler(ByVal sender As Object, ByVal e As SearchRCompletedEventArgs)
    
    ''' <summary>
    ''' Despite the similar name, its args type differs from SearchR's, so switching calls means
    ''' retyping e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchRTCompletedEventHandler(ByVal sender As Object, ByVal e As SearchRTCompletedEventArgs)
    
    ''' <summary>
    ''' An exception escaping the handler goes to the code that raised the event, not to the code
    ''' that started the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultDataReturnCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultDataReturnCompletedEventArgs)
    
    ''' <summary>
    ''' A Function with matching parameters can also attach through relaxed conversion, and its
    ''' return value is dropped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultReturnCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultReturnCompletedEventArgs)
    
    ''' <summary>
    ''' This type and SearchResultReturnRT share only System.MulticastDelegate as a base, so neither
    ''' stands in for the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultReturnRCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultReturnRCompletedEventArgs)
    
    ''' <summary>
    ''' Equality between two instances compares targets and methods, which is how RemoveHandler
    ''' finds the entry to drop.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultReturnRTCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultReturnRTCompletedEventArgs)
    
    ''' <summary>
    ''' A Shared method attaches with AddressOf on the class name, and then no target object is
    ''' held.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultThumbnailReturnCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultThumbnailReturnCompletedEventArgs)
    
    ''' <summary>
    ''' AddHandler with the same AddressOf inside a loop adds an entry each pass; after three
    ''' passes, one raise runs it three times.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultTypesCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultTypesCompletedEventArgs)
    
    ''' <summary>
    ''' Storing New SearchResultsCompletedEventHandler(AddressOf m) in a field keeps an instance
    ''' that RemoveHandler can match later.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultsCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultsCompletedEventArgs)
    
    ''' <summary>
    ''' Its args type is separate from SearchResults', so code polling both calls needs two handler
    ''' signatures.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultsMultiCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultsMultiCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers may name their parameters freely; only the types and their order have to fit.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultsRCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultsRCompletedEventArgs)
    
    ''' <summary>
    ''' If a handler causes this event to be raised again before returning, the list runs again
    ''' inside it, so guard re-entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchResultsRISCCompletedEventHandler(ByVal sender As Object, ByVal e As SearchResultsRISCCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate instances never change; AddHandler builds a new combined instance, so a copy taken
    ''' earlier keeps its old list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchTCNCompletedEventHandler(ByVal sender As Object, ByVal e As SearchTCNCompletedEventArgs)
    
    ''' <summary>
    ''' Copying the delegate before invoking keeps it usable even if another thread removes a
    ''' handler meanwhile.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchTwoFingerSlapCompletedEventHandler(ByVal sender As Object, ByVal e As SearchTwoFingerSlapCompletedEventArgs)
    
    ''' <summary>
    ''' A Sub lambda with two untyped parameters can attach here, with VB inferring their types from
    ''' this delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub SearchWSQCompletedEventHandler(ByVal sender As Object, ByVal e As SearchWSQCompletedEventArgs)
    
    ''' <summary>
    ''' Check and enroll use separate args types, so a handler for UserEnroll will not match here
    ''' unless e is declared wider.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserEnrollCheckCompletedEventHandler(ByVal sender As Object, ByVal e As UserEnrollCheckCompletedEventArgs)
    
    ''' <summary>
    ''' A handler stays attached for every later raise until removed; a one-shot handler removes
    ''' itself through its stored delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserEnrollCompletedEventHandler(ByVal sender As Object, ByVal e As UserEnrollCompletedEventArgs)
    
    ''' <summary>
    ''' Logon and its R variant have separate args types, so the handler must be retyped when code
    ''' moves between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserLogonCompletedEventHandler(ByVal sender As Object, ByVal e As UserLogonCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda can close over a local to carry state from before the call, but then only its
    ''' stored delegate detaches it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserLogonRCompletedEventHandler(ByVal sender As Object, ByVal e As UserLogonRCompletedEventArgs)
    
    ''' <summary>
    ''' Later handlers for one raise can be stopped only by throwing, and that exception also
    ''' reaches the raiser.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserPasswordResetCheckCompletedEventHandler(ByVal sender As Object, ByVal e As UserPasswordResetCheckCompletedEventArgs)
    
    ''' <summary>
    ''' The same e object reaches every attached handler in turn, so changes one handler makes to
    ''' its members are seen by the next.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserPasswordResetCompletedEventHandler(ByVal sender As Object, ByVal e As UserPasswordResetCompletedEventArgs)
    
    ''' <summary>
    ''' Its args type is distinct from UserVerify's, so each call needs a handler typed to its own
    ''' args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserVerifyCheckCompletedEventHandler(ByVal sender As Object, ByVal e As UserVerifyCheckCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers here follow the same matching, ordering and removal rules as each other delegate in
    ''' this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252")>  _
    Public Delegate Sub UserVerifyCompletedEventHandler(ByVal sender As Object, ByVal e As UserVerifyCompletedEventArgs)
End Namespace
