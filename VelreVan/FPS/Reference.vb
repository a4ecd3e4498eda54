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
    ''' SOAP client for the FPS service. Each operation has a blocking method, two Async overloads
    ''' that end in a Completed event, and a private callback that raises it. The binding name and
    ''' namespace in the attribute must match the service binding. Step Into passes over the members
    ''' of this class. The class opens in the code editor rather than a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4252"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FPSSoap", [Namespace]:="http://biometrics.example/FPS/FPSService")>  _
    Public Class FPS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One callback per operation. Each is created on first use by its Async method and then
        ''' reused.
        ''' </summary>
        Private SearchTwoFingerSlapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Only SearchAsync writes this field, so it stays Nothing on an instance that uses just
        ''' the blocking Search.
        ''' </summary>
        Private SearchOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SearchR and SearchRT return the same SearchRet but each has its own field, so their
        ''' completions never cross.
        ''' </summary>
        Private SearchROperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchRTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchWSQOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the delegate for SearchResultsAsync. SearchResultsRAsync uses a separate field, so
        ''' polling one ReferenceId in both styles raises two different events.
        ''' </summary>
        Private SearchResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultsROperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultReturnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultReturnROperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultReturnRTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultDataReturnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultThumbnailReturnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchHistoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchHistoryROperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchHistoryAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchHistoryAllROperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used only by DeviceRegistrationAsync. Each of the three registration-results operations
        ''' keeps its own field.
        ''' </summary>
        Private DeviceRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeviceRegistrationROperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeviceRegistrationResultsExOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeviceRegistrationResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeviceRegistrationResultsROperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by UserLogonAsync. UserLogonRAsync keeps a separate delegate in the next field.
        ''' </summary>
        Private UserLogonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserLogonROperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchTCNOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultsRISCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollRetrieveFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollRetrieveCodesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollRetrieveImageTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollSaveDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollSaveImageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnrollSaveFingerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on the first UserEnrollAsync call. UserEnrollCheckAsync uses the next field.
        ''' </summary>
        Private UserEnrollOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserEnrollCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserVerifyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserVerifyCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ReviewStatusListAsync binds this one. The retrieve and set operations each have their
        ''' own field.
        ''' </summary>
        Private ReviewStatusListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReviewStatusRetrieveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReviewStatusSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserPasswordResetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserPasswordResetCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchResultsMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReviewCommentSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReviewCommentRetrieveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SearchQueueAsync and SearchQueueWSQAsync send the same parameter list but keep separate
        ''' delegates, so each raises only its own event.
        ''' </summary>
        Private SearchQueueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchQueueWSQOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchActivateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Last of the per-operation fields. Each Async pair in this class writes exactly one of
        ''' them.
        ''' </summary>
        Private DeviceConnectedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials count as chosen by the caller. While it is False, the Url setter
        ''' may switch default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The starting URL comes from application settings. A local endpoint turns on default
        ''' credentials but leaves the explicit flag False, so a later move to a non-local URL can
        ''' turn them off again. Any other endpoint sets the flag to True, and from then on the Url
        ''' setter never changes credentials.
        ''' </summary>
        Public Sub New()
            ' The base SoapHttpClientProtocol constructor must run before Url or
            ' UseDefaultCredentials are touched, because both properties here forward to state the
            ' base class holds.
            MyBase.New
            ' This runs the shadowing Url setter while useDefaultCredentialsSetExplicitly still
            ' has its default False. The setting is read on every construction, so each new FPS
            ' instance starts from the endpoint configured at that moment, not from one cached
            ' earlier.
            Me.Url = My.MySettings.Default.VelreVan_FPS_FPS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing property, which sets the explicit
                ' flag to True. The next line must come after it to put the flag back to False. If
                ' the order were swapped, the reset in the Url setter could never run.
                Me.UseDefaultCredentials = true
                ' Writing the field directly rather than through the property leaves
                ' MyBase.UseDefaultCredentials at True while recording it as not chosen by the
                ' caller.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local starting URL, later Url changes leave UseDefaultCredentials as
                ' it is, even a change to a local URL.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property is Shadows, not Overrides. Setting Url through a SoapHttpClientProtocol or
        ''' other base reference skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads come straight from the base. A URL set through a base-class reference
                ' bypasses the setter below, but this getter still returns it.
                Return MyBase.Url
            End Get
            Set
                ' MyBase.Url is read before it is replaced, so the old endpoint is compared with
                ' the new value. For example, if the old host is localhost on port 8080, the new
                ' host is remote, and the flag is False, default credentials are switched off.
                ' Because of AndAlso, the new value is parsed only when the first two tests pass.
                ' So a malformed value throws here only in that case, and otherwise reaches
                ' MyBase.Url unchecked.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays False.
                    ' Going through the shadowing property would mark the setting as chosen by the
                    ' caller.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Invoke and InvokeAsync send to whatever is stored here at the moment each call
                ' starts. A call already under way keeps the endpoint it began with.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks credentials as chosen by the caller,
        ''' and the Url setter then leaves them alone. Assigning through a base-class reference does
        ''' not set the flag, because this property is Shadows.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading does not touch the flag. Only an assignment through the setter marks
                ' credentials as chosen.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is kept only in the base class. The Url setter writes that same
                ' storage directly when it switches credentials off, so the two paths never
                ' disagree about the current setting.
                MyBase.UseDefaultCredentials = value
                ' Only the constructor ever writes False to this flag. Once a caller assigns
                ' UseDefaultCredentials, the Url setter's automatic switch stays off for the rest
                ' of the instance's life.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only for calls made through the matching Async overloads,
        ''' never for the blocking methods.
        ''' </summary>
        Public Event SearchTwoFingerSlapCompleted As SearchTwoFingerSlapCompletedEventHandler
        
        ''' <summary>
        ''' Search, SearchWSQ and SearchQueue share one parameter list, yet each Async call raises
        ''' only its own event. A handler here never sees the other two.
        ''' </summary>
        Public Event SearchCompleted As SearchCompletedEventHandler
        
        Public Event SearchRCompleted As SearchRCompletedEventHandler
        
        Public Event SearchRTCompleted As SearchRTCompletedEventHandler
        
        Public Event SearchWSQCompleted As SearchWSQCompletedEventHandler
        
        ''' <summary>
        ''' Raised for SearchResultsAsync only. SearchResultsRAsync raises SearchResultsRCompleted
        ''' instead, even for the same ReferenceId.
        ''' </summary>
        Public Event SearchResultsCompleted As SearchResultsCompletedEventHandler
        
        Public Event SearchResultsRCompleted As SearchResultsRCompletedEventHandler
        
        Public Event SearchResultReturnCompleted As SearchResultReturnCompletedEventHandler
        
        Public Event SearchResultReturnRCompleted As SearchResultReturnRCompletedEventHandler
        
        Public Event SearchResultReturnRTCompleted As SearchResultReturnRTCompletedEventHandler
        
        Public Event SearchResultDataReturnCompleted As SearchResultDataReturnCompletedEventHandler
        
        Public Event SearchResultThumbnailReturnCompleted As SearchResultThumbnailReturnCompletedEventHandler
        
        Public Event SearchHistoryCompleted As SearchHistoryCompletedEventHandler
        
        Public Event SearchHistoryRCompleted As SearchHistoryRCompletedEventHandler
        
        Public Event SearchHistoryAllCompleted As SearchHistoryAllCompletedEventHandler
        
        Public Event SearchHistoryAllRCompleted As SearchHistoryAllRCompletedEventHandler
        
        Public Event DeviceRegistrationCompleted As DeviceRegistrationCompletedEventHandler
        
        Public Event DeviceRegistrationRCompleted As DeviceRegistrationRCompletedEventHandler
        
        Public Event DeviceRegistrationResultsExCompleted As DeviceRegistrationResultsExCompletedEventHandler
        
        Public Event DeviceRegistrationResultsCompleted As DeviceRegistrationResultsCompletedEventHandler
        
        Public Event DeviceRegistrationResultsRCompleted As DeviceRegistrationResultsRCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get args built from the Results array of UserLogon, in which Warning sits at
        ''' index 0 ahead of Success.
        ''' </summary>
        Public Event UserLogonCompleted As UserLogonCompletedEventHandler
        
        Public Event UserLogonRCompleted As UserLogonRCompletedEventHandler
        
        Public Event ChangePasswordCompleted As ChangePasswordCompletedEventHandler
        
        Public Event SearchTCNCompleted As SearchTCNCompletedEventHandler
        
        Public Event SearchResultsRISCCompleted As SearchResultsRISCCompletedEventHandler
        
        Public Event EnrollRetrieveFieldsCompleted As EnrollRetrieveFieldsCompletedEventHandler
        
        Public Event EnrollRetrieveCodesCompleted As EnrollRetrieveCodesCompletedEventHandler
        
        Public Event EnrollRetrieveImageTypesCompleted As EnrollRetrieveImageTypesCompletedEventHandler
        
        Public Event EnrollSaveDataCompleted As EnrollSaveDataCompletedEventHandler
        
        Public Event EnrollSaveImageCompleted As EnrollSaveImageCompletedEventHandler
        
        Public Event EnrollSaveFingerCompleted As EnrollSaveFingerCompletedEventHandler
        
        Public Event UserEnrollCompleted As UserEnrollCompletedEventHandler
        
        Public Event UserEnrollCheckCompleted As UserEnrollCheckCompletedEventHandler
        
        Public Event UserVerifyCompleted As UserVerifyCompletedEventHandler
        
        Public Event UserVerifyCheckCompleted As UserVerifyCheckCompletedEventHandler
        
        Public Event ReviewStatusListCompleted As ReviewStatusListCompletedEventHandler
        
        Public Event ReviewStatusRetrieveCompleted As ReviewStatusRetrieveCompletedEventHandler
        
        Public Event ReviewStatusSetCompleted As ReviewStatusSetCompletedEventHandler
        
        Public Event UserPasswordResetCompleted As UserPasswordResetCompletedEventHandler
        
        Public Event UserPasswordResetCheckCompleted As UserPasswordResetCheckCompletedEventHandler
        
        Public Event SearchResultTypesCompleted As SearchResultTypesCompletedEventHandler
        
        Public Event SearchResultsMultiCompleted As SearchResultsMultiCompletedEventHandler
        
        Public Event ReviewCommentSetCompleted As ReviewCommentSetCompletedEventHandler
        
        Public Event ReviewCommentRetrieveCompleted As ReviewCommentRetrieveCompletedEventHandler
        
        ''' <summary>
        ''' Raised when SearchQueueAsync finishes. SearchActivate is a separate call with its own
        ''' event.
        ''' </summary>
        Public Event SearchQueueCompleted As SearchQueueCompletedEventHandler
        
        Public Event SearchQueueWSQCompleted As SearchQueueWSQCompletedEventHandler
        
        Public Event SearchActivateCompleted As SearchActivateCompletedEventHandler
        
        ''' <summary>
        ''' Last event in the class. Each event here is raised from exactly one private callback.
        ''' </summary>
        Public Event DeviceConnectedCompleted As DeviceConnectedCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action, the namespaces and the Wrapped Literal style must match the service
        ''' binding. Under Wrapped style each parameter becomes a child element named after it, so
        ''' renaming a parameter changes the element the server receives. Fingers is sent as base64
        ''' in the XML body, which grows it by a third: a 30,000-byte scan becomes 40,000
        ''' characters. This call sends one image with SlapPosition, rather than two fingers each
        ''' with its own position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchTwoFingerSlap", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchTwoFingerSlap(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Fingers() As Byte, ByVal SlapPosition As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' equal the method name. The ByRef values are also sent in the request, in
            ' parameter-list order. If the call throws, as on a SOAP fault or a transport error,
            ' the assignments below never run and the caller's variables keep their old values.
            Dim results() As Object = Me.Invoke("SearchTwoFingerSlap", New Object() {Fingers, SlapPosition, Machine, Device, UserName, ReferenceId, Success, ErrorStr})
            ' In a Sub, results holds only the ByRef parameters, in declaration order starting at
            ' index 0. Adding or moving a ByRef parameter shifts every index below.
            ReferenceId = CType(results(0),String)
            ' CType of Nothing gives False for Boolean and 0 for Integer. An absent value
            ' therefore reads as failure or zero rather than throwing. Success False is the
            ' service's own failure report and is separate from an exception.
            Success = CType(results(1),Boolean)
            ' ErrorStr is results(2), the last of the three ByRef parameters. It is copied back
            ' whether Success is True or False, so the caller sees whatever text the service put
            ' there in either case.
            ErrorStr = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' The ByRef parameters are taken by value here only to fill the request array, which must
        ''' line up with the blocking signature. Results arrive in the SearchTwoFingerSlapCompleted
        ''' event args, not in these arguments.
        ''' </summary>
        Public Overloads Sub SearchTwoFingerSlapAsync(ByVal Fingers() As Byte, ByVal SlapPosition As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Passing Nothing as userState makes the Completed event carry Nothing in UserState. A
            ' handler therefore cannot tell apart two calls that were both started through this
            ' overload.
            Me.SearchTwoFingerSlapAsync(Fingers, SlapPosition, Machine, Device, UserName, ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created on first use and reused for every later call.
        ''' InvokeAsync returns at once. Completion is posted through the SynchronizationContext
        ''' current at this call, so a call started on the Windows Forms UI thread raises its event
        ''' on that thread. Service and transport errors come back in the event args' Error instead
        ''' of being thrown here.
        ''' </summary>
        Public Overloads Sub SearchTwoFingerSlapAsync(ByVal Fingers() As Byte, ByVal SlapPosition As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            ' All calls on this instance share the one delegate stored here. The userState carried
            ' into the event args is therefore the only thing that separates concurrent
            ' SearchTwoFingerSlap calls.
            If (Me.SearchTwoFingerSlapOperationCompleted Is Nothing) Then
                ' AddressOf binds to Me, so every completion comes back to the FPS instance that
                ' started the call and not to any other proxy object.
                Me.SearchTwoFingerSlapOperationCompleted = AddressOf Me.OnSearchTwoFingerSlapOperationCompleted
            End If
            ' The eight values go out in the same order as in the blocking call, because both use
            ' the SOAP metadata found under the name SearchTwoFingerSlap. userState is kept out of
            ' the request and reappears only in the event args.
            Me.InvokeAsync("SearchTwoFingerSlap", New Object() {Fingers, SlapPosition, Machine, Device, UserName, ReferenceId, Success, ErrorStr}, Me.SearchTwoFingerSlapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once for each finished Async call, whether it succeeded, failed or was
        ''' cancelled. If no handler is attached, the result is dropped without notice, including
        ''' any error.
        ''' </summary>
        Private Sub OnSearchTwoFingerSlapOperationCompleted(ByVal arg As Object)
            ' SearchTwoFingerSlapCompletedEvent is the backing field VB creates for the event, and
            ' it is Nothing while no handler is attached. A handler added after the call started
            ' still gets the result if it is added before this runs.
            If (Not (Me.SearchTwoFingerSlapCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast holds
                ' for calls made through the Async overloads.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array has the layout the blocking method reads: ReferenceId at index
                ' 0, Success at 1 and ErrorStr at 2. The event args are built from it unchanged.
                RaiseEvent SearchTwoFingerSlapCompleted(Me, New SearchTwoFingerSlapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two finger images, each with its own position. The ReferenceId it returns is the
        ''' value that the result, history, comment and review calls take. The ByRef values passed
        ''' in are sent in the request as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/Search", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Search(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger1() As Byte, ByVal Finger1Position As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Ten values go into the request in parameter order: both images with their positions,
            ' then Machine, Device and UserName, then ReferenceId, Success and ErrorStr as they
            ' stood before the call.
            Dim results() As Object = Me.Invoke("Search", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr})
            ' ReferenceId is the eighth value sent but comes back as results(0), because results
            ' counts only ByRef parameters and ReferenceId is the first of them.
            ReferenceId = CType(results(0),String)
            ' With ReferenceId at 0, Success at 1 and ErrorStr at 2, a new ByRef parameter
            ' inserted ahead of Success would shift both of the reads that follow.
            Success = CType(results(1),Boolean)
            ' A ByRef parameter declared after ErrorStr would come back as results(3) and would
            ' need its own read after this one.
            ErrorStr = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' The values given for ReferenceId, Success and ErrorStr are only sent. Nothing is written
        ''' back to the caller's variables, because the outputs arrive in SearchCompleted.
        ''' </summary>
        Public Overloads Sub SearchAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            Me.SearchAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            ' Both SearchAsync overloads end up in this one, so the delegate is bound on the first
            ' call that gets here, whichever overload the caller chose.
            If (Me.SearchOperationCompleted Is Nothing) Then
                ' OnSearchOperationCompleted is the step that turns the raw completion into a
                ' SearchCompleted event.
                Me.SearchOperationCompleted = AddressOf Me.OnSearchOperationCompleted
            End If
            ' The name string must be Search. Another operation's name would send that operation's
            ' SOAP action and element layout with this ten-value array.
            Me.InvokeAsync("Search", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr}, Me.SearchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object only because SendOrPostCallback requires that signature. InvokeAsync
        ''' supplies the actual object.
        ''' </summary>
        Private Sub OnSearchOperationCompleted(ByVal arg As Object)
            ' The backing field is tested here and again inside RaiseEvent. If the last handler is
            ' removed between the two tests, RaiseEvent finds none and does nothing, and no
            ' exception results.
            If (Not (Me.SearchCompletedEvent) Is Nothing) Then
                ' If this method were ever bound to a callback that passes some other type, this
                ' CType would throw InvalidCastException inside the posted callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through as given. A handler should
                ' check Error and Cancelled before using any result read from these args.
                RaiseEvent SearchCompleted(Me, New SearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as Search, but returns the outcome as one SearchRet instead of
        ''' ByRef values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchR(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger1() As Byte, ByVal Finger1Position As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String) As SearchRet
            ' Only the inputs are sent. In a Function, results(0) is the return value.
            Dim results() As Object = Me.Invoke("SearchR", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName})
            ' SearchR has no ByRef parameters, so the return value is the only entry read. If a
            ' ByRef parameter were added, its output would follow at index 1 and the return value
            ' would stay at 0.
            Return CType(results(0),SearchRet)
        End Function
        
        ''' <summary>
        ''' SearchR returns its outcome as a SearchRet, so unlike SearchAsync there are no
        ''' placeholder output values to pass in.
        ''' </summary>
        Public Overloads Sub SearchRAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String)
            Me.SearchRAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SearchRAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.SearchROperationCompleted Is Nothing) Then
                ' Bound to OnSearchROperationCompleted, which raises SearchRCompleted and no other
                ' event.
                Me.SearchROperationCompleted = AddressOf Me.OnSearchROperationCompleted
            End If
            ' The seven inputs match SearchR's parameters in order. The SearchRet arrives later as
            ' the first entry of the event args' Results.
            Me.InvokeAsync("SearchR", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName}, Me.SearchROperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchROperationCompleted(ByVal arg As Object)
            ' This test runs once, at completion. If it fails, nothing keeps the SearchRet for
            ' later.
            If (Not (Me.SearchRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results here holds the SearchRet at index 0, the same position the blocking
                ' SearchR reads.
                RaiseEvent SearchRCompleted(Me, New SearchRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the two fingers as strings rather than byte arrays, so this proxy sends them as
        ''' text elements with no base64 step of its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchRT", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchRT(ByVal Finger1 As String, ByVal Finger1Position As Integer, ByVal Finger2 As String, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String) As SearchRet
            ' Only the two image parameters differ in type from SearchR. The positions stay
            ' Integer and the call returns the same SearchRet, so one result handler can serve
            ' both calls.
            Dim results() As Object = Me.Invoke("SearchRT", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName})
            ' The response's single return value at index 0 is cast to SearchRet, the same cast
            ' SearchR uses.
            Return CType(results(0),SearchRet)
        End Function
        
        Public Overloads Sub SearchRTAsync(ByVal Finger1 As String, ByVal Finger1Position As Integer, ByVal Finger2 As String, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String)
            ' Forwards with Nothing as userState. The strings passed are sent exactly as given.
            Me.SearchRTAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SearchRTAsync(ByVal Finger1 As String, ByVal Finger1Position As Integer, ByVal Finger2 As String, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.SearchRTOperationCompleted Is Nothing) Then
                ' SearchRT keeps its own delegate and event even though its result type matches
                ' SearchR's.
                Me.SearchRTOperationCompleted = AddressOf Me.OnSearchRTOperationCompleted
            End If
            ' The name SearchRT selects the metadata that declares Finger1 and Finger2 as strings.
            ' Under the SearchR name the same two values would not match its byte-array elements.
            Me.InvokeAsync("SearchRT", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName}, Me.SearchRTOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchRTOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchRTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SearchRTCompletedEventArgs gets the Results array unchanged, with the SearchRet
                ' first.
                RaiseEvent SearchRTCompleted(Me, New SearchRTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same parameter list as Search under a different SOAP action. The two cannot be
        ''' told apart by signature, so only the method called decides how the server treats the
        ''' bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchWSQ", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchWSQ(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger1() As Byte, ByVal Finger1Position As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' These are the same ten values as Search, in the same order. Only the action name,
            ' and with it the request element, differs.
            Dim results() As Object = Me.Invoke("SearchWSQ", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr})
            ' ReferenceId is results(0) here as in Search, so code reading either response can
            ' share one index layout.
            ReferenceId = CType(results(0),String)
            ' Success at index 1 reports the service's own outcome. Transport problems throw from
            ' Invoke instead and never reach this line.
            Success = CType(results(1),Boolean)
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub SearchWSQAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState, so UserState in SearchWSQCompleted is Nothing.
            Me.SearchWSQAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchWSQAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchWSQOperationCompleted Is Nothing) Then
                ' Bound to OnSearchWSQOperationCompleted, which raises only SearchWSQCompleted.
                Me.SearchWSQOperationCompleted = AddressOf Me.OnSearchWSQOperationCompleted
            End If
            ' Sent under the SearchWSQ name. The bytes are serialized the same way as for Search,
            ' and only this name tells the server which operation to run.
            Me.InvokeAsync("SearchWSQ", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr}, Me.SearchWSQOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchWSQOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchWSQCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception thrown by a handler is not caught here. It leaves the posted
                ' callback on whatever context runs it.
                RaiseEvent SearchWSQCompleted(Me, New SearchWSQCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reports on one search by ReferenceId through SearchPending and NumberOfHits.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResults", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResults(ByVal ReferenceId As String, ByRef SearchPending As Boolean, ByRef NumberOfHits As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId is the only ByVal input. SearchPending, NumberOfHits, Success and
            ' ErrorStr also go out with the caller's current values, because they are ByRef.
            Dim results() As Object = Me.Invoke("SearchResults", New Object() {ReferenceId, SearchPending, NumberOfHits, Success, ErrorStr})
            ' SearchPending is results(0) because ReferenceId, being ByVal, is not returned.
            SearchPending = CType(results(0),Boolean)
            ' An absent NumberOfHits reads as 0, the same as a finished search with no hits.
            ' SearchPending True, NumberOfHits 0 and Success True can all arrive together, so the
            ' count alone does not tell these cases apart.
            NumberOfHits = CType(results(1),Integer)
            ' Success at index 2 follows the two search fields.
            Success = CType(results(2),Boolean)
            ' ErrorStr is the fourth and last entry, index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub SearchResultsAsync(ByVal ReferenceId As String, ByVal SearchPending As Boolean, ByVal NumberOfHits As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultsAsync(ReferenceId, SearchPending, NumberOfHits, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultsAsync(ByVal ReferenceId As String, ByVal SearchPending As Boolean, ByVal NumberOfHits As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultsOperationCompleted Is Nothing) Then
                ' Bound once and then reused for every SearchResultsAsync call, including repeated
                ' polls of one ReferenceId.
                Me.SearchResultsOperationCompleted = AddressOf Me.OnSearchResultsOperationCompleted
            End If
            ' Five values go out, in the same order as in the blocking SearchResults. The event
            ' args' Results later hold the four outputs, starting at SearchPending.
            Me.InvokeAsync("SearchResults", New Object() {ReferenceId, SearchPending, NumberOfHits, Success, ErrorStr}, Me.SearchResultsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler that polls again by calling SearchResultsAsync from inside this event
                ' reuses the same delegate.
                RaiseEvent SearchResultsCompleted(Me, New SearchResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same input as SearchResults and returns one SearchResultsRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultsR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchResultsR(ByVal ReferenceId As String) As SearchResultsRet
            ' A single input goes out, and the function's return value is the only entry read
            ' back.
            Dim results() As Object = Me.Invoke("SearchResultsR", New Object() {ReferenceId})
            ' The SearchResultsRet at index 0 is used as deserialized. This proxy does not look
            ' inside it.
            Return CType(results(0),SearchResultsRet)
        End Function
        
        Public Overloads Sub SearchResultsRAsync(ByVal ReferenceId As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultsRAsync(ReferenceId, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultsRAsync(ByVal ReferenceId As String, ByVal userState As Object)
            If (Me.SearchResultsROperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultsROperationCompleted, separate from the SearchResults
                ' path.
                Me.SearchResultsROperationCompleted = AddressOf Me.OnSearchResultsROperationCompleted
            End If
            ' Only ReferenceId is sent, unlike SearchResultsAsync, which also sends placeholder
            ' outputs.
            Me.InvokeAsync("SearchResultsR", New Object() {ReferenceId}, Me.SearchResultsROperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultsROperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultsRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The SearchResultsRet is the first entry of the Results array handed to the event
                ' args.
                RaiseEvent SearchResultsRCompleted(Me, New SearchResultsRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one hit's image together with DataPrompts and DataVals as two separate arrays.
        ''' NumDataItems comes as its own value, and this proxy does not compare it with either
        ''' array length.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultReturn", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultReturn(ByVal ReferenceId As String, ByVal HitId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef Image() As Byte, ByRef DataPrompts() As String, ByRef DataVals() As String, ByRef NumDataItems As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Eight values go out. The six ByRef ones begin at Image, so results holds six
            ' entries, indexed 0 to 5, from Image through ErrorStr.
            Dim results() As Object = Me.Invoke("SearchResultReturn", New Object() {ReferenceId, HitId, Image, DataPrompts, DataVals, NumDataItems, Success, ErrorStr})
            ' Image, DataPrompts and DataVals are ByRef, so any arrays the caller fills are also
            ' sent in the request.
            Image = CType(results(0),Byte())
            ' DataPrompts and DataVals are separate arrays that nothing here pairs up. Code that
            ' indexes both with one counter relies on the service sending them with equal lengths.
            DataPrompts = CType(results(1),String())
            ' DataVals at index 2 comes right after DataPrompts, in the order the parameters are
            ' declared.
            DataVals = CType(results(2),String())
            ' NumDataItems at index 3 is stored as received. With three prompts and three values a
            ' matching reply would carry 3, but any other number is copied just the same.
            NumDataItems = CType(results(3),Integer)
            ' Success at index 4 is read after all the data, but the data is copied in either
            ' case.
            Success = CType(results(4),Boolean)
            ' ErrorStr closes the list at index 5.
            ErrorStr = CType(results(5),String)
        End Sub
        
        ''' <summary>
        ''' The arrays passed to this overload are only sent. The image and data come back in
        ''' SearchResultReturnCompleted.
        ''' </summary>
        Public Overloads Sub SearchResultReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal Image() As Byte, ByVal DataPrompts() As String, ByVal DataVals() As String, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            Me.SearchResultReturnAsync(ReferenceId, HitId, Image, DataPrompts, DataVals, NumDataItems, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal Image() As Byte, ByVal DataPrompts() As String, ByVal DataVals() As String, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultReturnOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultReturnOperationCompleted.
                Me.SearchResultReturnOperationCompleted = AddressOf Me.OnSearchResultReturnOperationCompleted
            End If
            ' These are the same eight values as in the blocking call, so any arrays supplied here
            ' add to the size of the request.
            Me.InvokeAsync("SearchResultReturn", New Object() {ReferenceId, HitId, Image, DataPrompts, DataVals, NumDataItems, Success, ErrorStr}, Me.SearchResultReturnOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultReturnOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultReturnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the six-entry layout, with Image first and ErrorStr last.
                RaiseEvent SearchResultReturnCompleted(Me, New SearchResultReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as SearchResultReturn and returns one SearchResultReturnRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultReturnR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchResultReturnR(ByVal ReferenceId As String, ByVal HitId As Integer) As SearchResultReturnRet
            ' Only ReferenceId and HitId are sent, because this form has no ByRef parameters to
            ' carry placeholders.
            Dim results() As Object = Me.Invoke("SearchResultReturnR", New Object() {ReferenceId, HitId})
            ' The whole image and data set arrives inside one SearchResultReturnRet at index 0.
            Return CType(results(0),SearchResultReturnRet)
        End Function
        
        Public Overloads Sub SearchResultReturnRAsync(ByVal ReferenceId As String, ByVal HitId As Integer)
            ' Forwards with Nothing as userState.
            Me.SearchResultReturnRAsync(ReferenceId, HitId, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultReturnRAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal userState As Object)
            If (Me.SearchResultReturnROperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultReturnROperationCompleted.
                Me.SearchResultReturnROperationCompleted = AddressOf Me.OnSearchResultReturnROperationCompleted
            End If
            ' The two inputs go out in the same order as in SearchResultReturnR.
            Me.InvokeAsync("SearchResultReturnR", New Object() {ReferenceId, HitId}, Me.SearchResultReturnROperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultReturnROperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultReturnRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The SearchResultReturnRet reaches handlers as the first entry of Results.
                RaiseEvent SearchResultReturnRCompleted(Me, New SearchResultReturnRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns SearchResultReturnTRet, a different type from the one SearchResultReturnR
        ''' returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultReturnRT", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchResultReturnRT(ByVal ReferenceId As String, ByVal HitId As Integer) As SearchResultReturnTRet
            ' Same two inputs as SearchResultReturnR, under a different action name.
            Dim results() As Object = Me.Invoke("SearchResultReturnRT", New Object() {ReferenceId, HitId})
            ' The cast target is SearchResultReturnTRet, so code written for SearchResultReturnRet
            ' cannot take this result unchanged.
            Return CType(results(0),SearchResultReturnTRet)
        End Function
        
        Public Overloads Sub SearchResultReturnRTAsync(ByVal ReferenceId As String, ByVal HitId As Integer)
            ' Forwards with Nothing as userState.
            Me.SearchResultReturnRTAsync(ReferenceId, HitId, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultReturnRTAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal userState As Object)
            If (Me.SearchResultReturnRTOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultReturnRTOperationCompleted, so this call raises its own
                ' event and not SearchResultReturnRCompleted.
                Me.SearchResultReturnRTOperationCompleted = AddressOf Me.OnSearchResultReturnRTOperationCompleted
            End If
            ' The name SearchResultReturnRT must match the blocking method, so that the response
            ' is read as a SearchResultReturnTRet.
            Me.InvokeAsync("SearchResultReturnRT", New Object() {ReferenceId, HitId}, Me.SearchResultReturnRTOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultReturnRTOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultReturnRTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the SearchResultReturnTRet at index 0.
                RaiseEvent SearchResultReturnRTCompleted(Me, New SearchResultReturnRTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Works like SearchResultReturn without the image.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultDataReturn", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultDataReturn(ByVal ReferenceId As String, ByVal HitId As Integer, ByRef DataPrompts() As String, ByRef DataVals() As String, ByRef NumDataItems As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Seven values go out. The five ByRef outputs start at DataPrompts and are indexed 0
            ' to 4, one fewer than in SearchResultReturn because there is no Image.
            Dim results() As Object = Me.Invoke("SearchResultDataReturn", New Object() {ReferenceId, HitId, DataPrompts, DataVals, NumDataItems, Success, ErrorStr})
            ' DataPrompts is index 0 here, where SearchResultReturn has Image. Copying read code
            ' between the two shifts every index by one.
            DataPrompts = CType(results(0),String())
            ' DataVals at index 1 matches DataPrompts only by position.
            DataVals = CType(results(1),String())
            ' NumDataItems at index 2 is copied as received and not checked against either array.
            NumDataItems = CType(results(2),Integer)
            ' Success at index 3.
            Success = CType(results(3),Boolean)
            ' ErrorStr is last, at index 4.
            ErrorStr = CType(results(4),String)
        End Sub
        
        Public Overloads Sub SearchResultDataReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal DataPrompts() As String, ByVal DataVals() As String, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultDataReturnAsync(ReferenceId, HitId, DataPrompts, DataVals, NumDataItems, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultDataReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal DataPrompts() As String, ByVal DataVals() As String, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultDataReturnOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultDataReturnOperationCompleted.
                Me.SearchResultDataReturnOperationCompleted = AddressOf Me.OnSearchResultDataReturnOperationCompleted
            End If
            ' The request carries the same seven values as in the blocking call, including any
            ' placeholder arrays.
            Me.InvokeAsync("SearchResultDataReturn", New Object() {ReferenceId, HitId, DataPrompts, DataVals, NumDataItems, Success, ErrorStr}, Me.SearchResultDataReturnOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultDataReturnOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultDataReturnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the five-entry layout that starts with DataPrompts.
                RaiseEvent SearchResultDataReturnCompleted(Me, New SearchResultDataReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns only the image for a hit, plus the status pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultThumbnailReturn", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultThumbnailReturn(ByVal ReferenceId As String, ByVal HitId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef Image() As Byte, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Five values go out. Image, Success and ErrorStr are ByRef, so an Image array the
            ' caller passes in is sent too.
            Dim results() As Object = Me.Invoke("SearchResultThumbnailReturn", New Object() {ReferenceId, HitId, Image, Success, ErrorStr})
            ' Image at index 0 is the only data output. If the response holds Nothing for it, the
            ' caller's array becomes Nothing.
            Image = CType(results(0),Byte())
            ' Success at index 1 follows the image directly.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub SearchResultThumbnailReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal Image() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultThumbnailReturnAsync(ReferenceId, HitId, Image, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultThumbnailReturnAsync(ByVal ReferenceId As String, ByVal HitId As Integer, ByVal Image() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultThumbnailReturnOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultThumbnailReturnOperationCompleted.
                Me.SearchResultThumbnailReturnOperationCompleted = AddressOf Me.OnSearchResultThumbnailReturnOperationCompleted
            End If
            ' Any image array passed here is sent as well, adding to the request size.
            Me.InvokeAsync("SearchResultThumbnailReturn", New Object() {ReferenceId, HitId, Image, Success, ErrorStr}, Me.SearchResultThumbnailReturnOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultThumbnailReturnOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultThumbnailReturnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Image, Success and ErrorStr in that order.
                RaiseEvent SearchResultThumbnailReturnCompleted(Me, New SearchResultThumbnailReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the reference ids for a Machine, Device and UserName, with ReferenceIdsCount as
        ''' a separate value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchHistory", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchHistory(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceIds() As String, ByRef ReferenceIdsCount As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Machine, Device and UserName select the history. The four ByRef values follow them
            ' into the request.
            Dim results() As Object = Me.Invoke("SearchHistory", New Object() {Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, Success, ErrorStr})
            ' If results(0) is Nothing, the caller's ReferenceIds becomes Nothing, so test it
            ' before reading Length.
            ReferenceIds = CType(results(0),String())
            ' ReferenceIdsCount at index 1 arrives as its own value and is not compared with the
            ' array's length here.
            ReferenceIdsCount = CType(results(1),Integer)
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub SearchHistoryAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceIds() As String, ByVal ReferenceIdsCount As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchHistoryAsync(Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchHistoryAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceIds() As String, ByVal ReferenceIdsCount As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchHistoryOperationCompleted Is Nothing) Then
                ' Bound to OnSearchHistoryOperationCompleted.
                Me.SearchHistoryOperationCompleted = AddressOf Me.OnSearchHistoryOperationCompleted
            End If
            ' These are the same seven values as in the blocking call, in the same order.
            Me.InvokeAsync("SearchHistory", New Object() {Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, Success, ErrorStr}, Me.SearchHistoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchHistoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchHistoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds ReferenceIds, ReferenceIdsCount, Success and ErrorStr, in that
                ' order.
                RaiseEvent SearchHistoryCompleted(Me, New SearchHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as SearchHistory and returns one SearchHistoryRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchHistoryR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchHistoryR(ByVal Machine As String, ByVal Device As String, ByVal UserName As String) As SearchHistoryRet
            ' Three inputs and no placeholders. The return value is the only entry read.
            Dim results() As Object = Me.Invoke("SearchHistoryR", New Object() {Machine, Device, UserName})
            ' The SearchHistoryRet at index 0 is used as deserialized.
            Return CType(results(0),SearchHistoryRet)
        End Function
        
        Public Overloads Sub SearchHistoryRAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String)
            ' Forwards with Nothing as userState.
            Me.SearchHistoryRAsync(Machine, Device, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SearchHistoryRAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.SearchHistoryROperationCompleted Is Nothing) Then
                ' Bound to OnSearchHistoryROperationCompleted.
                Me.SearchHistoryROperationCompleted = AddressOf Me.OnSearchHistoryROperationCompleted
            End If
            ' Only Machine, Device and UserName are sent.
            Me.InvokeAsync("SearchHistoryR", New Object() {Machine, Device, UserName}, Me.SearchHistoryROperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchHistoryROperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchHistoryRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The SearchHistoryRet is the first entry of Results.
                RaiseEvent SearchHistoryRCompleted(Me, New SearchHistoryRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one array per field (pending flag, hit count, failure flag, failure text and
        ''' time) next to ReferenceIds, with one count for all of them. SearchDT arrives as strings,
        ''' so any parsing to dates is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchHistoryAll", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchHistoryAll(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceIds() As String, ByRef ReferenceIdsCount As Integer, ByRef SearchPending() As Boolean, ByRef NumberOfHits() As Integer, ByRef SearchFailure() As Boolean, ByRef SearchFailureMsg() As String, ByRef SearchDT() As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Twelve values go out: the three ByVal inputs and nine ByRef ones. Only the nine come
            ' back, so results runs from index 0 to 8.
            Dim results() As Object = Me.Invoke("SearchHistoryAll", New Object() {Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, SearchPending, NumberOfHits, SearchFailure, SearchFailureMsg, SearchDT, Success, ErrorStr})
            ' ReferenceIds at index 0 is the array that the per-search arrays line up with by
            ' position.
            ReferenceIds = CType(results(0),String())
            ' ReferenceIdsCount at index 1 is one count for all six arrays, and nothing here
            ' checks it against any of their lengths.
            ReferenceIdsCount = CType(results(1),Integer)
            ' SearchPending(i), NumberOfHits(i), SearchFailure(i), SearchFailureMsg(i) and
            ' SearchDT(i) belong to ReferenceIds(i) only by position. The proxy keeps six separate
            ' arrays.
            SearchPending = CType(results(2),Boolean())
            ' NumberOfHits at index 3 is an Integer array. CType of Nothing gives Nothing here,
            ' not an array of zeros.
            NumberOfHits = CType(results(3),Integer())
            ' SearchFailure at index 4 holds a flag for each search, apart from the overall
            ' Success at index 7.
            SearchFailure = CType(results(4),Boolean())
            ' SearchFailureMsg at index 5 holds the text for each search. The call's own error
            ' text is ErrorStr at index 8.
            SearchFailureMsg = CType(results(5),String())
            ' SearchDT at index 6 is copied as strings in whatever format the service sends.
            SearchDT = CType(results(6),String())
            ' Success at index 7 reports the history call itself, not any single search.
            Success = CType(results(7),Boolean)
            ' ErrorStr at index 8 is the last entry.
            ErrorStr = CType(results(8),String)
        End Sub
        
        Public Overloads Sub SearchHistoryAllAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceIds() As String, ByVal ReferenceIdsCount As Integer, ByVal SearchPending() As Boolean, ByVal NumberOfHits() As Integer, ByVal SearchFailure() As Boolean, ByVal SearchFailureMsg() As String, ByVal SearchDT() As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchHistoryAllAsync(Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, SearchPending, NumberOfHits, SearchFailure, SearchFailureMsg, SearchDT, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchHistoryAllAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceIds() As String, ByVal ReferenceIdsCount As Integer, ByVal SearchPending() As Boolean, ByVal NumberOfHits() As Integer, ByVal SearchFailure() As Boolean, ByVal SearchFailureMsg() As String, ByVal SearchDT() As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchHistoryAllOperationCompleted Is Nothing) Then
                ' Bound to OnSearchHistoryAllOperationCompleted.
                Me.SearchHistoryAllOperationCompleted = AddressOf Me.OnSearchHistoryAllOperationCompleted
            End If
            ' All twelve values are sent, so any arrays supplied as placeholders add to the
            ' request even though the call only reads history.
            Me.InvokeAsync("SearchHistoryAll", New Object() {Machine, Device, UserName, ReferenceIds, ReferenceIdsCount, SearchPending, NumberOfHits, SearchFailure, SearchFailureMsg, SearchDT, Success, ErrorStr}, Me.SearchHistoryAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchHistoryAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchHistoryAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the nine-entry layout from ReferenceIds through ErrorStr.
                RaiseEvent SearchHistoryAllCompleted(Me, New SearchHistoryAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as SearchHistoryAll and returns one SearchHistoryAllRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchHistoryAllR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchHistoryAllR(ByVal Machine As String, ByVal Device As String, ByVal UserName As String) As SearchHistoryAllRet
            ' The same three inputs as SearchHistoryAll, with no ByRef placeholders to send.
            Dim results() As Object = Me.Invoke("SearchHistoryAllR", New Object() {Machine, Device, UserName})
            ' The whole history arrives as one SearchHistoryAllRet at index 0.
            Return CType(results(0),SearchHistoryAllRet)
        End Function
        
        Public Overloads Sub SearchHistoryAllRAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String)
            ' Forwards with Nothing as userState.
            Me.SearchHistoryAllRAsync(Machine, Device, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SearchHistoryAllRAsync(ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.SearchHistoryAllROperationCompleted Is Nothing) Then
                ' Bound to OnSearchHistoryAllROperationCompleted.
                Me.SearchHistoryAllROperationCompleted = AddressOf Me.OnSearchHistoryAllROperationCompleted
            End If
            ' Only the three selecting strings are sent.
            Me.InvokeAsync("SearchHistoryAllR", New Object() {Machine, Device, UserName}, Me.SearchHistoryAllROperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchHistoryAllROperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchHistoryAllRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The SearchHistoryAllRet is the first entry of Results.
                RaiseEvent SearchHistoryAllRCompleted(Me, New SearchHistoryAllRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Machine comes first here, while DeviceRegistrationResultsEx takes DeviceId first.
        ''' Passing values by position across the two would swap them. The DeviceRegistrationResults
        ''' calls take the same DeviceId and report RegistrationPending.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceRegistration", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeviceRegistration(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' The first five values are inputs. Only Success and ErrorStr are ByRef, so results
            ' has two entries.
            Dim results() As Object = Me.Invoke("DeviceRegistration", New Object() {Machine, MachineType, UserName, DeviceId, DeviceType, Success, ErrorStr})
            ' Success is results(0) here because no data output comes before it.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub DeviceRegistrationAsync(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.DeviceRegistrationAsync(Machine, MachineType, UserName, DeviceId, DeviceType, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub DeviceRegistrationAsync(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.DeviceRegistrationOperationCompleted Is Nothing) Then
                ' Bound to OnDeviceRegistrationOperationCompleted.
                Me.DeviceRegistrationOperationCompleted = AddressOf Me.OnDeviceRegistrationOperationCompleted
            End If
            ' Values go out in the declared order, with Machine first and DeviceId fourth.
            Me.InvokeAsync("DeviceRegistration", New Object() {Machine, MachineType, UserName, DeviceId, DeviceType, Success, ErrorStr}, Me.DeviceRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only Success and ErrorStr.
                RaiseEvent DeviceRegistrationCompleted(Me, New DeviceRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as DeviceRegistration and returns one Ret.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceRegistrationR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeviceRegistrationR(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String) As Ret
            ' The same five inputs in the same order as DeviceRegistration, with no placeholders.
            Dim results() As Object = Me.Invoke("DeviceRegistrationR", New Object() {Machine, MachineType, UserName, DeviceId, DeviceType})
            ' The outcome comes back as a single Ret at index 0.
            Return CType(results(0),Ret)
        End Function
        
        Public Overloads Sub DeviceRegistrationRAsync(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String)
            ' Forwards with Nothing as userState.
            Me.DeviceRegistrationRAsync(Machine, MachineType, UserName, DeviceId, DeviceType, Nothing)
        End Sub
        
        Public Overloads Sub DeviceRegistrationRAsync(ByVal Machine As String, ByVal MachineType As String, ByVal UserName As String, ByVal DeviceId As String, ByVal DeviceType As String, ByVal userState As Object)
            If (Me.DeviceRegistrationROperationCompleted Is Nothing) Then
                ' Bound to OnDeviceRegistrationROperationCompleted.
                Me.DeviceRegistrationROperationCompleted = AddressOf Me.OnDeviceRegistrationROperationCompleted
            End If
            ' The five inputs go out with Machine first, as in DeviceRegistration.
            Me.InvokeAsync("DeviceRegistrationR", New Object() {Machine, MachineType, UserName, DeviceId, DeviceType}, Me.DeviceRegistrationROperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceRegistrationROperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceRegistrationRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Ret is the first entry of Results.
                RaiseEvent DeviceRegistrationRCompleted(Me, New DeviceRegistrationRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Machine in addition to the DeviceId that DeviceRegistrationResults takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceRegistrationResultsEx", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeviceRegistrationResultsEx(ByVal DeviceId As String, ByVal Machine As String, ByRef RegistrationPending As Boolean, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' DeviceId, Machine and the three ByRef values go out. RegistrationPending, Success
            ' and ErrorStr come back at indexes 0, 1 and 2.
            Dim results() As Object = Me.Invoke("DeviceRegistrationResultsEx", New Object() {DeviceId, Machine, RegistrationPending, Success, ErrorStr})
            ' An absent RegistrationPending reads as False, the same as a registration that is not
            ' pending, so Success has to be checked as well.
            RegistrationPending = CType(results(0),Boolean)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub DeviceRegistrationResultsExAsync(ByVal DeviceId As String, ByVal Machine As String, ByVal RegistrationPending As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.DeviceRegistrationResultsExAsync(DeviceId, Machine, RegistrationPending, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub DeviceRegistrationResultsExAsync(ByVal DeviceId As String, ByVal Machine As String, ByVal RegistrationPending As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.DeviceRegistrationResultsExOperationCompleted Is Nothing) Then
                ' Bound to OnDeviceRegistrationResultsExOperationCompleted.
                Me.DeviceRegistrationResultsExOperationCompleted = AddressOf Me.OnDeviceRegistrationResultsExOperationCompleted
            End If
            ' DeviceId goes first in the array, matching this operation's own parameter order.
            Me.InvokeAsync("DeviceRegistrationResultsEx", New Object() {DeviceId, Machine, RegistrationPending, Success, ErrorStr}, Me.DeviceRegistrationResultsExOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceRegistrationResultsExOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceRegistrationResultsExCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds RegistrationPending, Success and ErrorStr, in that order.
                RaiseEvent DeviceRegistrationResultsExCompleted(Me, New DeviceRegistrationResultsExCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Polls by DeviceId alone, like DeviceRegistrationResultsEx without Machine. The three
        ''' outputs come back in the same order, with RegistrationPending at index 0, then Success
        ''' and ErrorStr.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceRegistrationResults", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeviceRegistrationResults(ByVal DeviceId As String, ByRef RegistrationPending As Boolean, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Four values go out: DeviceId, then the three ByRef values as they stood.
            Dim results() As Object = Me.Invoke("DeviceRegistrationResults", New Object() {DeviceId, RegistrationPending, Success, ErrorStr})
            ' RegistrationPending at index 0.
            RegistrationPending = CType(results(0),Boolean)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub DeviceRegistrationResultsAsync(ByVal DeviceId As String, ByVal RegistrationPending As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.DeviceRegistrationResultsAsync(DeviceId, RegistrationPending, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub DeviceRegistrationResultsAsync(ByVal DeviceId As String, ByVal RegistrationPending As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.DeviceRegistrationResultsOperationCompleted Is Nothing) Then
                ' Bound to OnDeviceRegistrationResultsOperationCompleted.
                Me.DeviceRegistrationResultsOperationCompleted = AddressOf Me.OnDeviceRegistrationResultsOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("DeviceRegistrationResults", New Object() {DeviceId, RegistrationPending, Success, ErrorStr}, Me.DeviceRegistrationResultsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceRegistrationResultsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceRegistrationResultsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the three outputs, with RegistrationPending first.
                RaiseEvent DeviceRegistrationResultsCompleted(Me, New DeviceRegistrationResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same input as DeviceRegistrationResults and returns one DeviceRegistrationRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceRegistrationResultsR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeviceRegistrationResultsR(ByVal DeviceId As String) As DeviceRegistrationRet
            ' Only DeviceId is sent.
            Dim results() As Object = Me.Invoke("DeviceRegistrationResultsR", New Object() {DeviceId})
            ' Returns a DeviceRegistrationRet, a different type from the Ret that
            ' DeviceRegistrationR returns.
            Return CType(results(0),DeviceRegistrationRet)
        End Function
        
        Public Overloads Sub DeviceRegistrationResultsRAsync(ByVal DeviceId As String)
            ' Forwards with Nothing as userState.
            Me.DeviceRegistrationResultsRAsync(DeviceId, Nothing)
        End Sub
        
        Public Overloads Sub DeviceRegistrationResultsRAsync(ByVal DeviceId As String, ByVal userState As Object)
            If (Me.DeviceRegistrationResultsROperationCompleted Is Nothing) Then
                ' Bound to OnDeviceRegistrationResultsROperationCompleted.
                Me.DeviceRegistrationResultsROperationCompleted = AddressOf Me.OnDeviceRegistrationResultsROperationCompleted
            End If
            ' DeviceId is the only value in the request array.
            Me.InvokeAsync("DeviceRegistrationResultsR", New Object() {DeviceId}, Me.DeviceRegistrationResultsROperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceRegistrationResultsROperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceRegistrationResultsRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DeviceRegistrationRet is the first entry of Results.
                RaiseEvent DeviceRegistrationResultsRCompleted(Me, New DeviceRegistrationResultsRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Warning and WarningMsg are outputs separate from Success and ErrorStr, so read both
        ''' pairs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserLogon", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserLogon(ByVal UserName As String, ByVal Password As String, ByRef Warning As Boolean, ByRef WarningMsg As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' UserName and Password go into the XML body as plain elements. Whether they are
            ' encrypted on the wire depends on the URL scheme, https or http. The four ByRef
            ' values follow them into the request.
            Dim results() As Object = Me.Invoke("UserLogon", New Object() {UserName, Password, Warning, WarningMsg, Success, ErrorStr})
            ' Warning at index 0 comes before Success, so a logon can report Success True and
            ' Warning True at the same time.
            Warning = CType(results(0),Boolean)
            ' WarningMsg at index 1 is the text for Warning, kept apart from ErrorStr at index 3.
            WarningMsg = CType(results(1),String)
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub UserLogonAsync(ByVal UserName As String, ByVal Password As String, ByVal Warning As Boolean, ByVal WarningMsg As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState. The password still goes out in the request as
            ' given.
            Me.UserLogonAsync(UserName, Password, Warning, WarningMsg, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserLogonAsync(ByVal UserName As String, ByVal Password As String, ByVal Warning As Boolean, ByVal WarningMsg As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserLogonOperationCompleted Is Nothing) Then
                ' Bound to OnUserLogonOperationCompleted.
                Me.UserLogonOperationCompleted = AddressOf Me.OnUserLogonOperationCompleted
            End If
            ' The same six values, in the same order, as the blocking UserLogon.
            Me.InvokeAsync("UserLogon", New Object() {UserName, Password, Warning, WarningMsg, Success, ErrorStr}, Me.UserLogonOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserLogonOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserLogonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Warning, WarningMsg, Success and ErrorStr, in that order.
                RaiseEvent UserLogonCompleted(Me, New UserLogonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as UserLogon and returns one UserLogonRet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserLogonR", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserLogonR(ByVal UserName As String, ByVal Password As String) As UserLogonRet
            ' Only UserName and Password are sent.
            Dim results() As Object = Me.Invoke("UserLogonR", New Object() {UserName, Password})
            ' The UserLogonRet at index 0 is used as deserialized.
            Return CType(results(0),UserLogonRet)
        End Function
        
        Public Overloads Sub UserLogonRAsync(ByVal UserName As String, ByVal Password As String)
            ' Forwards with Nothing as userState.
            Me.UserLogonRAsync(UserName, Password, Nothing)
        End Sub
        
        Public Overloads Sub UserLogonRAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.UserLogonROperationCompleted Is Nothing) Then
                ' Bound to OnUserLogonROperationCompleted.
                Me.UserLogonROperationCompleted = AddressOf Me.OnUserLogonROperationCompleted
            End If
            ' The two credentials are the whole request.
            Me.InvokeAsync("UserLogonR", New Object() {UserName, Password}, Me.UserLogonROperationCompleted, userState)
        End Sub
        
        Private Sub OnUserLogonROperationCompleted(ByVal arg As Object)
            If (Not (Me.UserLogonRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The UserLogonRet is the first entry of Results.
                RaiseEvent UserLogonRCompleted(Me, New UserLogonRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the current Password together with NewPassword.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ChangePassword", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ChangePassword(ByVal UserName As String, ByVal Password As String, ByVal NewPassword As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' The current and the new password travel in the same request body, followed by the
            ' two ByRef values.
            Dim results() As Object = Me.Invoke("ChangePassword", New Object() {UserName, Password, NewPassword, Success, ErrorStr})
            ' Success is results(0) because the three string inputs are ByVal.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub ChangePasswordAsync(ByVal UserName As String, ByVal Password As String, ByVal NewPassword As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ChangePasswordAsync(UserName, Password, NewPassword, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ChangePasswordAsync(ByVal UserName As String, ByVal Password As String, ByVal NewPassword As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ChangePasswordOperationCompleted Is Nothing) Then
                ' Bound to OnChangePasswordOperationCompleted.
                Me.ChangePasswordOperationCompleted = AddressOf Me.OnChangePasswordOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("ChangePassword", New Object() {UserName, Password, NewPassword, Success, ErrorStr}, Me.ChangePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Success and ErrorStr.
                RaiseEvent ChangePasswordCompleted(Me, New ChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the TCN for a ReferenceId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchTCN", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchTCN(ByVal ReferenceId As String, ByRef TCN As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId is the input. TCN is the first ByRef parameter and so comes back as
            ' results(0).
            Dim results() As Object = Me.Invoke("SearchTCN", New Object() {ReferenceId, TCN, Success, ErrorStr})
            ' TCN is copied as a string. This proxy does not parse or check it.
            TCN = CType(results(0),String)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub SearchTCNAsync(ByVal ReferenceId As String, ByVal TCN As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchTCNAsync(ReferenceId, TCN, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchTCNAsync(ByVal ReferenceId As String, ByVal TCN As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchTCNOperationCompleted Is Nothing) Then
                ' Bound to OnSearchTCNOperationCompleted.
                Me.SearchTCNOperationCompleted = AddressOf Me.OnSearchTCNOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("SearchTCN", New Object() {ReferenceId, TCN, Success, ErrorStr}, Me.SearchTCNOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchTCNOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchTCNCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds TCN, Success and ErrorStr.
                RaiseEvent SearchTCNCompleted(Me, New SearchTCNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns what SearchResults returns, plus RISCStatus as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultsRISC", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultsRISC(ByVal ReferenceId As String, ByRef SearchPending As Boolean, ByRef NumberOfHits As Integer, ByRef RISCStatus As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Six values go out. The outputs follow the order of SearchResults with RISCStatus
            ' inserted at index 2, so Success and ErrorStr move to 3 and 4.
            Dim results() As Object = Me.Invoke("SearchResultsRISC", New Object() {ReferenceId, SearchPending, NumberOfHits, RISCStatus, Success, ErrorStr})
            ' SearchPending at index 0, as in SearchResults.
            SearchPending = CType(results(0),Boolean)
            ' NumberOfHits at index 1. An absent value reads as 0.
            NumberOfHits = CType(results(1),Integer)
            ' RISCStatus is plain text to this proxy and is not parsed or checked.
            RISCStatus = CType(results(2),String)
            ' Success at index 3, one later than in SearchResults.
            Success = CType(results(3),Boolean)
            ' ErrorStr at index 4.
            ErrorStr = CType(results(4),String)
        End Sub
        
        Public Overloads Sub SearchResultsRISCAsync(ByVal ReferenceId As String, ByVal SearchPending As Boolean, ByVal NumberOfHits As Integer, ByVal RISCStatus As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultsRISCAsync(ReferenceId, SearchPending, NumberOfHits, RISCStatus, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultsRISCAsync(ByVal ReferenceId As String, ByVal SearchPending As Boolean, ByVal NumberOfHits As Integer, ByVal RISCStatus As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultsRISCOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultsRISCOperationCompleted.
                Me.SearchResultsRISCOperationCompleted = AddressOf Me.OnSearchResultsRISCOperationCompleted
            End If
            ' The same six values as in the blocking call.
            Me.InvokeAsync("SearchResultsRISC", New Object() {ReferenceId, SearchPending, NumberOfHits, RISCStatus, Success, ErrorStr}, Me.SearchResultsRISCOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultsRISCOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultsRISCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the five-entry layout with RISCStatus in the middle.
                RaiseEvent SearchResultsRISCCompleted(Me, New SearchResultsRISCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no input, yet every ByRef array is also sent in the request. The five arrays come
        ''' back side by side, with NumDataItems as a separate count.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollRetrieveFields", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollRetrieveFields(ByRef DataPrompts() As String, ByRef DataTags() As String, ByRef DataTypes() As String, ByRef DataLengths() As Integer, ByRef DataRequireds() As Boolean, ByRef NumDataItems As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' All eight parameters are ByRef, so the request carries eight values and results
            ' holds eight entries.
            Dim results() As Object = Me.Invoke("EnrollRetrieveFields", New Object() {DataPrompts, DataTags, DataTypes, DataLengths, DataRequireds, NumDataItems, Success, ErrorStr})
            ' DataPrompts at index 0 starts five parallel arrays that are tied together only by
            ' position.
            DataPrompts = CType(results(0),String())
            ' DataTags at index 1 has the same type as the sDataTags array that EnrollSaveData
            ' sends.
            DataTags = CType(results(1),String())
            ' DataTypes at index 2 arrives as strings, and nothing here interprets them.
            DataTypes = CType(results(2),String())
            ' DataLengths at index 3 is an Integer array. The proxy does not apply it to any data
            ' it sends.
            DataLengths = CType(results(3),Integer())
            ' DataRequireds at index 4 holds one flag per field, matched by position.
            DataRequireds = CType(results(4),Boolean())
            ' NumDataItems at index 5 is one count for all five arrays and is not checked against
            ' them.
            NumDataItems = CType(results(5),Integer)
            ' Success at index 6.
            Success = CType(results(6),Boolean)
            ' ErrorStr at index 7.
            ErrorStr = CType(results(7),String)
        End Sub
        
        Public Overloads Sub EnrollRetrieveFieldsAsync(ByVal DataPrompts() As String, ByVal DataTags() As String, ByVal DataTypes() As String, ByVal DataLengths() As Integer, ByVal DataRequireds() As Boolean, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollRetrieveFieldsAsync(DataPrompts, DataTags, DataTypes, DataLengths, DataRequireds, NumDataItems, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollRetrieveFieldsAsync(ByVal DataPrompts() As String, ByVal DataTags() As String, ByVal DataTypes() As String, ByVal DataLengths() As Integer, ByVal DataRequireds() As Boolean, ByVal NumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollRetrieveFieldsOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollRetrieveFieldsOperationCompleted.
                Me.EnrollRetrieveFieldsOperationCompleted = AddressOf Me.OnEnrollRetrieveFieldsOperationCompleted
            End If
            ' The eight values go out as in the blocking call, although none of them is an input
            ' by name.
            Me.InvokeAsync("EnrollRetrieveFields", New Object() {DataPrompts, DataTags, DataTypes, DataLengths, DataRequireds, NumDataItems, Success, ErrorStr}, Me.EnrollRetrieveFieldsOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollRetrieveFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollRetrieveFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the eight-entry layout that starts with DataPrompts.
                RaiseEvent EnrollRetrieveFieldsCompleted(Me, New EnrollRetrieveFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataTags, Codes and Descriptions come back as three arrays, with NumCodes as a separate
        ''' count.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollRetrieveCodes", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollRetrieveCodes(ByRef DataTags() As String, ByRef Codes() As String, ByRef Descriptions() As String, ByRef NumCodes As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Six ByRef values, all of them sent and all of them returned, indexed 0 to 5.
            Dim results() As Object = Me.Invoke("EnrollRetrieveCodes", New Object() {DataTags, Codes, Descriptions, NumCodes, Success, ErrorStr})
            ' DataTags at index 0 lines up with Codes and Descriptions by position.
            DataTags = CType(results(0),String())
            ' Codes at index 1.
            Codes = CType(results(1),String())
            ' Descriptions at index 2.
            Descriptions = CType(results(2),String())
            ' NumCodes at index 3 is copied as received and not compared with the array lengths.
            NumCodes = CType(results(3),Integer)
            ' Success at index 4.
            Success = CType(results(4),Boolean)
            ' ErrorStr at index 5.
            ErrorStr = CType(results(5),String)
        End Sub
        
        Public Overloads Sub EnrollRetrieveCodesAsync(ByVal DataTags() As String, ByVal Codes() As String, ByVal Descriptions() As String, ByVal NumCodes As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollRetrieveCodesAsync(DataTags, Codes, Descriptions, NumCodes, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollRetrieveCodesAsync(ByVal DataTags() As String, ByVal Codes() As String, ByVal Descriptions() As String, ByVal NumCodes As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollRetrieveCodesOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollRetrieveCodesOperationCompleted.
                Me.EnrollRetrieveCodesOperationCompleted = AddressOf Me.OnEnrollRetrieveCodesOperationCompleted
            End If
            ' The same six values as in the blocking call.
            Me.InvokeAsync("EnrollRetrieveCodes", New Object() {DataTags, Codes, Descriptions, NumCodes, Success, ErrorStr}, Me.EnrollRetrieveCodesOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollRetrieveCodesOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollRetrieveCodesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the three arrays, the count and the status pair.
                RaiseEvent EnrollRetrieveCodesCompleted(Me, New EnrollRetrieveCodesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The image type strings returned here have the same type as the sImageType that
        ''' EnrollSaveImage takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollRetrieveImageTypes", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollRetrieveImageTypes(ByRef ImageTypes() As String, ByRef NumImageTypes As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Four ByRef values, sent and returned in the same order.
            Dim results() As Object = Me.Invoke("EnrollRetrieveImageTypes", New Object() {ImageTypes, NumImageTypes, Success, ErrorStr})
            ' ImageTypes at index 0.
            ImageTypes = CType(results(0),String())
            ' NumImageTypes at index 1 is copied as received and not checked against the array.
            NumImageTypes = CType(results(1),Integer)
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub EnrollRetrieveImageTypesAsync(ByVal ImageTypes() As String, ByVal NumImageTypes As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollRetrieveImageTypesAsync(ImageTypes, NumImageTypes, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollRetrieveImageTypesAsync(ByVal ImageTypes() As String, ByVal NumImageTypes As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollRetrieveImageTypesOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollRetrieveImageTypesOperationCompleted.
                Me.EnrollRetrieveImageTypesOperationCompleted = AddressOf Me.OnEnrollRetrieveImageTypesOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("EnrollRetrieveImageTypes", New Object() {ImageTypes, NumImageTypes, Success, ErrorStr}, Me.EnrollRetrieveImageTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollRetrieveImageTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollRetrieveImageTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds ImageTypes, NumImageTypes, Success and ErrorStr.
                RaiseEvent EnrollRetrieveImageTypesCompleted(Me, New EnrollRetrieveImageTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sDataTags and sDataValues are sent as separate arrays. iNumDataItems is passed by the
        ''' caller and is not computed from either array here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollSaveData", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollSaveData(ByVal sKey As String, ByVal sDataTags() As String, ByVal sDataValues() As String, ByVal iNumDataItems As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' sKey, both arrays and iNumDataItems are sent exactly as given. With two tags and two
            ' values a caller would pass 2.
            Dim results() As Object = Me.Invoke("EnrollSaveData", New Object() {sKey, sDataTags, sDataValues, iNumDataItems, Success, ErrorStr})
            ' Only Success and ErrorStr come back, at indexes 0 and 1.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub EnrollSaveDataAsync(ByVal sKey As String, ByVal sDataTags() As String, ByVal sDataValues() As String, ByVal iNumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollSaveDataAsync(sKey, sDataTags, sDataValues, iNumDataItems, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollSaveDataAsync(ByVal sKey As String, ByVal sDataTags() As String, ByVal sDataValues() As String, ByVal iNumDataItems As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollSaveDataOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollSaveDataOperationCompleted.
                Me.EnrollSaveDataOperationCompleted = AddressOf Me.OnEnrollSaveDataOperationCompleted
            End If
            ' The same six values as in the blocking call.
            Me.InvokeAsync("EnrollSaveData", New Object() {sKey, sDataTags, sDataValues, iNumDataItems, Success, ErrorStr}, Me.EnrollSaveDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollSaveDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollSaveDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent EnrollSaveDataCompleted(Me, New EnrollSaveDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one image under sKey, the same key type that EnrollSaveData and EnrollSaveFinger
        ''' take. oImage goes out as base64Binary, and only Success and ErrorStr come back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollSaveImage", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollSaveImage(ByVal sKey As String, ByVal sImageType As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oImage() As Byte, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Five values go out. Only the last two are ByRef.
            Dim results() As Object = Me.Invoke("EnrollSaveImage", New Object() {sKey, sImageType, oImage, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub EnrollSaveImageAsync(ByVal sKey As String, ByVal sImageType As String, ByVal oImage() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollSaveImageAsync(sKey, sImageType, oImage, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollSaveImageAsync(ByVal sKey As String, ByVal sImageType As String, ByVal oImage() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollSaveImageOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollSaveImageOperationCompleted.
                Me.EnrollSaveImageOperationCompleted = AddressOf Me.OnEnrollSaveImageOperationCompleted
            End If
            ' The image bytes in this array are base64-encoded when the request is written.
            Me.InvokeAsync("EnrollSaveImage", New Object() {sKey, sImageType, oImage, Success, ErrorStr}, Me.EnrollSaveImageOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollSaveImageOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollSaveImageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent EnrollSaveImageCompleted(Me, New EnrollSaveImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sFinger is a string here, while the user and search calls take an Integer position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/EnrollSaveFinger", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnrollSaveFinger(ByVal sKey As String, ByVal sFinger As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oImageWSQ() As Byte, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' sFinger is sent as text, while oImageWSQ goes out as base64Binary.
            Dim results() As Object = Me.Invoke("EnrollSaveFinger", New Object() {sKey, sFinger, oImageWSQ, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub EnrollSaveFingerAsync(ByVal sKey As String, ByVal sFinger As String, ByVal oImageWSQ() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.EnrollSaveFingerAsync(sKey, sFinger, oImageWSQ, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub EnrollSaveFingerAsync(ByVal sKey As String, ByVal sFinger As String, ByVal oImageWSQ() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.EnrollSaveFingerOperationCompleted Is Nothing) Then
                ' Bound to OnEnrollSaveFingerOperationCompleted.
                Me.EnrollSaveFingerOperationCompleted = AddressOf Me.OnEnrollSaveFingerOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("EnrollSaveFinger", New Object() {sKey, sFinger, oImageWSQ, Success, ErrorStr}, Me.EnrollSaveFingerOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnrollSaveFingerOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnrollSaveFingerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent EnrollSaveFingerCompleted(Me, New EnrollSaveFingerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one finger image for UserName at an Integer FingerPosition, the same pair that
        ''' UserEnrollCheck takes. Only the status pair comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserEnroll", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserEnroll(ByVal UserName As String, ByVal FingerPosition As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FingerWSQ() As Byte, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Five values go out, with FingerWSQ as base64Binary.
            Dim results() As Object = Me.Invoke("UserEnroll", New Object() {UserName, FingerPosition, FingerWSQ, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub UserEnrollAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserEnrollAsync(UserName, FingerPosition, FingerWSQ, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserEnrollAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserEnrollOperationCompleted Is Nothing) Then
                ' Bound to OnUserEnrollOperationCompleted.
                Me.UserEnrollOperationCompleted = AddressOf Me.OnUserEnrollOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("UserEnroll", New Object() {UserName, FingerPosition, FingerWSQ, Success, ErrorStr}, Me.UserEnrollOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserEnrollOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserEnrollCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent UserEnrollCompleted(Me, New UserEnrollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Found reports whether an enrollment exists for UserName and FingerPosition.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserEnrollCheck", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserEnrollCheck(ByVal UserName As String, ByVal FingerPosition As Integer, ByRef Found As Boolean, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' UserName and FingerPosition are the inputs. Found, Success and ErrorStr go out and
            ' come back.
            Dim results() As Object = Me.Invoke("UserEnrollCheck", New Object() {UserName, FingerPosition, Found, Success, ErrorStr})
            ' An absent Found reads as False, the same as not enrolled, so Success has to be
            ' checked too.
            Found = CType(results(0),Boolean)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub UserEnrollCheckAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal Found As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserEnrollCheckAsync(UserName, FingerPosition, Found, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserEnrollCheckAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal Found As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserEnrollCheckOperationCompleted Is Nothing) Then
                ' Bound to OnUserEnrollCheckOperationCompleted.
                Me.UserEnrollCheckOperationCompleted = AddressOf Me.OnUserEnrollCheckOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("UserEnrollCheck", New Object() {UserName, FingerPosition, Found, Success, ErrorStr}, Me.UserEnrollCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserEnrollCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserEnrollCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Found, Success and ErrorStr.
                RaiseEvent UserEnrollCheckCompleted(Me, New UserEnrollCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The MessageId returned here has the type that UserVerifyCheck takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserVerify", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserVerify(ByVal UserName As String, ByVal FingerPosition As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FingerWSQ() As Byte, ByRef MessageId As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Six values go out, with the image as base64Binary. MessageId, Success and ErrorStr
            ' come back.
            Dim results() As Object = Me.Invoke("UserVerify", New Object() {UserName, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr})
            ' An absent MessageId reads as 0, so only Success tells whether the value is a real id
            ' to pass on.
            MessageId = CType(results(0),Integer)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub UserVerifyAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal MessageId As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserVerifyAsync(UserName, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserVerifyAsync(ByVal UserName As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal MessageId As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserVerifyOperationCompleted Is Nothing) Then
                ' Bound to OnUserVerifyOperationCompleted.
                Me.UserVerifyOperationCompleted = AddressOf Me.OnUserVerifyOperationCompleted
            End If
            ' The same six values as in the blocking call.
            Me.InvokeAsync("UserVerify", New Object() {UserName, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr}, Me.UserVerifyOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserVerifyOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserVerifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds MessageId, Success and ErrorStr.
                RaiseEvent UserVerifyCompleted(Me, New UserVerifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pending and Verified come back as separate flags for one MessageId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserVerifyCheck", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserVerifyCheck(ByVal MessageId As Integer, ByRef Pending As Boolean, ByRef Verified As Boolean, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' MessageId is the only input. The four ByRef values follow it.
            Dim results() As Object = Me.Invoke("UserVerifyCheck", New Object() {MessageId, Pending, Verified, Success, ErrorStr})
            ' Pending at index 0.
            Pending = CType(results(0),Boolean)
            ' Verified at index 1. Verified False with Pending True is a different state from
            ' Verified False with Pending False.
            Verified = CType(results(1),Boolean)
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub UserVerifyCheckAsync(ByVal MessageId As Integer, ByVal Pending As Boolean, ByVal Verified As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserVerifyCheckAsync(MessageId, Pending, Verified, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserVerifyCheckAsync(ByVal MessageId As Integer, ByVal Pending As Boolean, ByVal Verified As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserVerifyCheckOperationCompleted Is Nothing) Then
                ' Bound to OnUserVerifyCheckOperationCompleted.
                Me.UserVerifyCheckOperationCompleted = AddressOf Me.OnUserVerifyCheckOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("UserVerifyCheck", New Object() {MessageId, Pending, Verified, Success, ErrorStr}, Me.UserVerifyCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserVerifyCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserVerifyCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Pending, Verified, Success and ErrorStr.
                RaiseEvent UserVerifyCheckCompleted(Me, New UserVerifyCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Vals and Descriptions come back with no count element, so only their lengths tell how
        ''' many entries there are.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ReviewStatusList", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReviewStatusList(ByRef Vals() As Integer, ByRef Descriptions() As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' All four parameters are ByRef, so they are all sent and all returned.
            Dim results() As Object = Me.Invoke("ReviewStatusList", New Object() {Vals, Descriptions, Success, ErrorStr})
            ' Vals(i) matches Descriptions(i) only by position.
            Vals = CType(results(0),Integer())
            ' Descriptions at index 1.
            Descriptions = CType(results(1),String())
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub ReviewStatusListAsync(ByVal Vals() As Integer, ByVal Descriptions() As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ReviewStatusListAsync(Vals, Descriptions, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ReviewStatusListAsync(ByVal Vals() As Integer, ByVal Descriptions() As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ReviewStatusListOperationCompleted Is Nothing) Then
                ' Bound to OnReviewStatusListOperationCompleted.
                Me.ReviewStatusListOperationCompleted = AddressOf Me.OnReviewStatusListOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("ReviewStatusList", New Object() {Vals, Descriptions, Success, ErrorStr}, Me.ReviewStatusListOperationCompleted, userState)
        End Sub
        
        Private Sub OnReviewStatusListOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReviewStatusListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Vals, Descriptions, Success and ErrorStr.
                RaiseEvent ReviewStatusListCompleted(Me, New ReviewStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single Integer of the same type as the Vals from ReviewStatusList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ReviewStatusRetrieve", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReviewStatusRetrieve(ByVal ReferenceId As String, ByRef Val As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId is the input. Val, Success and ErrorStr go out and come back.
            Dim results() As Object = Me.Invoke("ReviewStatusRetrieve", New Object() {ReferenceId, Val, Success, ErrorStr})
            ' An absent Val reads as 0, whether or not 0 is among the values ReviewStatusList
            ' reports.
            Val = CType(results(0),Integer)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub ReviewStatusRetrieveAsync(ByVal ReferenceId As String, ByVal Val As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ReviewStatusRetrieveAsync(ReferenceId, Val, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ReviewStatusRetrieveAsync(ByVal ReferenceId As String, ByVal Val As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ReviewStatusRetrieveOperationCompleted Is Nothing) Then
                ' Bound to OnReviewStatusRetrieveOperationCompleted.
                Me.ReviewStatusRetrieveOperationCompleted = AddressOf Me.OnReviewStatusRetrieveOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("ReviewStatusRetrieve", New Object() {ReferenceId, Val, Success, ErrorStr}, Me.ReviewStatusRetrieveOperationCompleted, userState)
        End Sub
        
        Private Sub OnReviewStatusRetrieveOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReviewStatusRetrieveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Val, Success and ErrorStr.
                RaiseEvent ReviewStatusRetrieveCompleted(Me, New ReviewStatusRetrieveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single Integer of the same type as the Vals from ReviewStatusList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ReviewStatusSet", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReviewStatusSet(ByVal ReferenceId As String, ByVal Val As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId and Val are the inputs. Only the status pair comes back.
            Dim results() As Object = Me.Invoke("ReviewStatusSet", New Object() {ReferenceId, Val, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub ReviewStatusSetAsync(ByVal ReferenceId As String, ByVal Val As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ReviewStatusSetAsync(ReferenceId, Val, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ReviewStatusSetAsync(ByVal ReferenceId As String, ByVal Val As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ReviewStatusSetOperationCompleted Is Nothing) Then
                ' Bound to OnReviewStatusSetOperationCompleted.
                Me.ReviewStatusSetOperationCompleted = AddressOf Me.OnReviewStatusSetOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("ReviewStatusSet", New Object() {ReferenceId, Val, Success, ErrorStr}, Me.ReviewStatusSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnReviewStatusSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReviewStatusSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent ReviewStatusSetCompleted(Me, New ReviewStatusSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The MessageId returned here has the type that UserPasswordResetCheck takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserPasswordReset", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserPasswordReset(ByVal ID As String, ByVal LastName As String, ByVal FirstName As String, ByVal Password As String, ByVal FingerPosition As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FingerWSQ() As Byte, ByRef MessageId As Integer, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Nine values go out, including Password as text and a finger image as base64Binary.
            ' Only MessageId, Success and ErrorStr come back.
            Dim results() As Object = Me.Invoke("UserPasswordReset", New Object() {ID, LastName, FirstName, Password, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr})
            ' An absent MessageId reads as 0, so Success decides whether it can be passed to
            ' UserPasswordResetCheck.
            MessageId = CType(results(0),Integer)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub UserPasswordResetAsync(ByVal ID As String, ByVal LastName As String, ByVal FirstName As String, ByVal Password As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal MessageId As Integer, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserPasswordResetAsync(ID, LastName, FirstName, Password, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserPasswordResetAsync(ByVal ID As String, ByVal LastName As String, ByVal FirstName As String, ByVal Password As String, ByVal FingerPosition As Integer, ByVal FingerWSQ() As Byte, ByVal MessageId As Integer, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserPasswordResetOperationCompleted Is Nothing) Then
                ' Bound to OnUserPasswordResetOperationCompleted.
                Me.UserPasswordResetOperationCompleted = AddressOf Me.OnUserPasswordResetOperationCompleted
            End If
            ' The same nine values as in the blocking call.
            Me.InvokeAsync("UserPasswordReset", New Object() {ID, LastName, FirstName, Password, FingerPosition, FingerWSQ, MessageId, Success, ErrorStr}, Me.UserPasswordResetOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserPasswordResetOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserPasswordResetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds MessageId, Success and ErrorStr.
                RaiseEvent UserPasswordResetCompleted(Me, New UserPasswordResetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pending and PasswordReset come back as separate flags for one MessageId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/UserPasswordResetCheck", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UserPasswordResetCheck(ByVal MessageId As Integer, ByRef Pending As Boolean, ByRef PasswordReset As Boolean, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' MessageId is the only input. The four ByRef values follow it.
            Dim results() As Object = Me.Invoke("UserPasswordResetCheck", New Object() {MessageId, Pending, PasswordReset, Success, ErrorStr})
            ' Pending at index 0.
            Pending = CType(results(0),Boolean)
            ' PasswordReset at index 1. Its default of False cannot be told apart from an absent
            ' value.
            PasswordReset = CType(results(1),Boolean)
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub UserPasswordResetCheckAsync(ByVal MessageId As Integer, ByVal Pending As Boolean, ByVal PasswordReset As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.UserPasswordResetCheckAsync(MessageId, Pending, PasswordReset, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub UserPasswordResetCheckAsync(ByVal MessageId As Integer, ByVal Pending As Boolean, ByVal PasswordReset As Boolean, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.UserPasswordResetCheckOperationCompleted Is Nothing) Then
                ' Bound to OnUserPasswordResetCheckOperationCompleted.
                Me.UserPasswordResetCheckOperationCompleted = AddressOf Me.OnUserPasswordResetCheckOperationCompleted
            End If
            ' The same five values as in the blocking call.
            Me.InvokeAsync("UserPasswordResetCheck", New Object() {MessageId, Pending, PasswordReset, Success, ErrorStr}, Me.UserPasswordResetCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserPasswordResetCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.UserPasswordResetCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Pending, PasswordReset, Success and ErrorStr.
                RaiseEvent UserPasswordResetCheckCompleted(Me, New UserPasswordResetCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ResultTypeNum comes before the ResultType array, both in the parameters and in results.
        ''' Most other calls put the count after the arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultTypes", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultTypes(ByRef ResultTypeNum As Integer, ByRef ResultType() As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' All four parameters are ByRef, so they are all sent and all returned.
            Dim results() As Object = Me.Invoke("SearchResultTypes", New Object() {ResultTypeNum, ResultType, Success, ErrorStr})
            ' ResultTypeNum at index 0 comes before the array it counts. It is copied as received
            ' and not checked against the array.
            ResultTypeNum = CType(results(0),Integer)
            ' ResultType at index 1.
            ResultType = CType(results(1),String())
            ' Success at index 2.
            Success = CType(results(2),Boolean)
            ' ErrorStr at index 3.
            ErrorStr = CType(results(3),String)
        End Sub
        
        Public Overloads Sub SearchResultTypesAsync(ByVal ResultTypeNum As Integer, ByVal ResultType() As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultTypesAsync(ResultTypeNum, ResultType, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultTypesAsync(ByVal ResultTypeNum As Integer, ByVal ResultType() As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultTypesOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultTypesOperationCompleted.
                Me.SearchResultTypesOperationCompleted = AddressOf Me.OnSearchResultTypesOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("SearchResultTypes", New Object() {ResultTypeNum, ResultType, Success, ErrorStr}, Me.SearchResultTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds ResultTypeNum first, then ResultType and the status pair.
                RaiseEvent SearchResultTypesCompleted(Me, New SearchResultTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Each result type has its own pending flag, hit count, success flag and error text, in
        ''' addition to the overall Success and ErrorStr. ResultTypeNum and ResultType are ByRef, so
        ''' they are sent in the request too.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchResultsMulti", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchResultsMulti(ByVal ReferenceId As String, ByRef ResultTypeNum As Integer, ByRef ResultType() As String, ByRef SearchPending() As Boolean, ByRef NumberOfHits() As Integer, ByRef ResultTypeSuccess() As Boolean, ByRef ResultTypeErrorStr() As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' Nine values go out. ReferenceId is the only ByVal one, so eight come back, indexed 0
            ' to 7.
            Dim results() As Object = Me.Invoke("SearchResultsMulti", New Object() {ReferenceId, ResultTypeNum, ResultType, SearchPending, NumberOfHits, ResultTypeSuccess, ResultTypeErrorStr, Success, ErrorStr})
            ' ResultTypeNum at index 0, before the arrays, as in SearchResultTypes.
            ResultTypeNum = CType(results(0),Integer)
            ' ResultType at index 1. The four arrays that follow line up with it by position.
            ResultType = CType(results(1),String())
            ' SearchPending at index 2 holds one flag per result type.
            SearchPending = CType(results(2),Boolean())
            ' NumberOfHits at index 3. If the response has no array, this becomes Nothing rather
            ' than zeros.
            NumberOfHits = CType(results(3),Integer())
            ' ResultTypeSuccess at index 4 reports each type on its own, apart from the overall
            ' Success.
            ResultTypeSuccess = CType(results(4),Boolean())
            ' ResultTypeErrorStr at index 5 holds the text for each type.
            ResultTypeErrorStr = CType(results(5),String())
            ' Success at index 6 covers the call as a whole.
            Success = CType(results(6),Boolean)
            ' ErrorStr at index 7 is last.
            ErrorStr = CType(results(7),String)
        End Sub
        
        Public Overloads Sub SearchResultsMultiAsync(ByVal ReferenceId As String, ByVal ResultTypeNum As Integer, ByVal ResultType() As String, ByVal SearchPending() As Boolean, ByVal NumberOfHits() As Integer, ByVal ResultTypeSuccess() As Boolean, ByVal ResultTypeErrorStr() As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchResultsMultiAsync(ReferenceId, ResultTypeNum, ResultType, SearchPending, NumberOfHits, ResultTypeSuccess, ResultTypeErrorStr, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchResultsMultiAsync(ByVal ReferenceId As String, ByVal ResultTypeNum As Integer, ByVal ResultType() As String, ByVal SearchPending() As Boolean, ByVal NumberOfHits() As Integer, ByVal ResultTypeSuccess() As Boolean, ByVal ResultTypeErrorStr() As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchResultsMultiOperationCompleted Is Nothing) Then
                ' Bound to OnSearchResultsMultiOperationCompleted.
                Me.SearchResultsMultiOperationCompleted = AddressOf Me.OnSearchResultsMultiOperationCompleted
            End If
            ' The same nine values as in the blocking call.
            Me.InvokeAsync("SearchResultsMulti", New Object() {ReferenceId, ResultTypeNum, ResultType, SearchPending, NumberOfHits, ResultTypeSuccess, ResultTypeErrorStr, Success, ErrorStr}, Me.SearchResultsMultiOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchResultsMultiOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchResultsMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the eight-entry layout that starts with ResultTypeNum.
                RaiseEvent SearchResultsMultiCompleted(Me, New SearchResultsMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sets the comment text for a ReferenceId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ReviewCommentSet", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReviewCommentSet(ByVal ReferenceId As String, ByVal Comment As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId and Comment are the inputs. Only the status pair comes back.
            Dim results() As Object = Me.Invoke("ReviewCommentSet", New Object() {ReferenceId, Comment, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub ReviewCommentSetAsync(ByVal ReferenceId As String, ByVal Comment As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ReviewCommentSetAsync(ReferenceId, Comment, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ReviewCommentSetAsync(ByVal ReferenceId As String, ByVal Comment As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ReviewCommentSetOperationCompleted Is Nothing) Then
                ' Bound to OnReviewCommentSetOperationCompleted.
                Me.ReviewCommentSetOperationCompleted = AddressOf Me.OnReviewCommentSetOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("ReviewCommentSet", New Object() {ReferenceId, Comment, Success, ErrorStr}, Me.ReviewCommentSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnReviewCommentSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReviewCommentSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent ReviewCommentSetCompleted(Me, New ReviewCommentSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the comment text for a ReferenceId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/ReviewCommentRetrieve", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReviewCommentRetrieve(ByVal ReferenceId As String, ByRef Comment As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId is the input. Comment, Success and ErrorStr go out and come back.
            Dim results() As Object = Me.Invoke("ReviewCommentRetrieve", New Object() {ReferenceId, Comment, Success, ErrorStr})
            ' Comment at index 0 is copied as a string without any check.
            Comment = CType(results(0),String)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub ReviewCommentRetrieveAsync(ByVal ReferenceId As String, ByVal Comment As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.ReviewCommentRetrieveAsync(ReferenceId, Comment, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub ReviewCommentRetrieveAsync(ByVal ReferenceId As String, ByVal Comment As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.ReviewCommentRetrieveOperationCompleted Is Nothing) Then
                ' Bound to OnReviewCommentRetrieveOperationCompleted.
                Me.ReviewCommentRetrieveOperationCompleted = AddressOf Me.OnReviewCommentRetrieveOperationCompleted
            End If
            ' The same four values as in the blocking call.
            Me.InvokeAsync("ReviewCommentRetrieve", New Object() {ReferenceId, Comment, Success, ErrorStr}, Me.ReviewCommentRetrieveOperationCompleted, userState)
        End Sub
        
        Private Sub OnReviewCommentRetrieveOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReviewCommentRetrieveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds Comment, Success and ErrorStr.
                RaiseEvent ReviewCommentRetrieveCompleted(Me, New ReviewCommentRetrieveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same parameter list as Search under its own SOAP action. SearchActivate takes
        ''' the ReferenceId it returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchQueue", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchQueue(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger1() As Byte, ByVal Finger1Position As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' These are the same ten values as Search, in the same order, sent under the
            ' SearchQueue name.
            Dim results() As Object = Me.Invoke("SearchQueue", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr})
            ' ReferenceId at index 0 is the value SearchActivate takes.
            ReferenceId = CType(results(0),String)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub SearchQueueAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchQueueAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchQueueAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchQueueOperationCompleted Is Nothing) Then
                ' Bound to OnSearchQueueOperationCompleted.
                Me.SearchQueueOperationCompleted = AddressOf Me.OnSearchQueueOperationCompleted
            End If
            ' The same ten values as in the blocking call.
            Me.InvokeAsync("SearchQueue", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr}, Me.SearchQueueOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchQueueOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchQueueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds ReferenceId, Success and ErrorStr.
                RaiseEvent SearchQueueCompleted(Me, New SearchQueueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same parameter list as SearchQueue under its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchQueueWSQ", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchQueueWSQ(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger1() As Byte, ByVal Finger1Position As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByRef ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' These are the same ten values as SearchQueue. Only the action name differs.
            Dim results() As Object = Me.Invoke("SearchQueueWSQ", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr})
            ' ReferenceId at index 0, as in SearchQueue.
            ReferenceId = CType(results(0),String)
            ' Success at index 1.
            Success = CType(results(1),Boolean)
            ' ErrorStr at index 2.
            ErrorStr = CType(results(2),String)
        End Sub
        
        Public Overloads Sub SearchQueueWSQAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchQueueWSQAsync(Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchQueueWSQAsync(ByVal Finger1() As Byte, ByVal Finger1Position As Integer, ByVal Finger2() As Byte, ByVal Finger2Position As Integer, ByVal Machine As String, ByVal Device As String, ByVal UserName As String, ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchQueueWSQOperationCompleted Is Nothing) Then
                ' Bound to OnSearchQueueWSQOperationCompleted.
                Me.SearchQueueWSQOperationCompleted = AddressOf Me.OnSearchQueueWSQOperationCompleted
            End If
            ' The same ten values as in the blocking call.
            Me.InvokeAsync("SearchQueueWSQ", New Object() {Finger1, Finger1Position, Finger2, Finger2Position, Machine, Device, UserName, ReferenceId, Success, ErrorStr}, Me.SearchQueueWSQOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchQueueWSQOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchQueueWSQCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds ReferenceId, Success and ErrorStr.
                RaiseEvent SearchQueueWSQCompleted(Me, New SearchQueueWSQCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only a ReferenceId and returns the status pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/SearchActivate", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SearchActivate(ByVal ReferenceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' ReferenceId is the only input. Success and ErrorStr go out and come back.
            Dim results() As Object = Me.Invoke("SearchActivate", New Object() {ReferenceId, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub SearchActivateAsync(ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.SearchActivateAsync(ReferenceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub SearchActivateAsync(ByVal ReferenceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.SearchActivateOperationCompleted Is Nothing) Then
                ' Bound to OnSearchActivateOperationCompleted.
                Me.SearchActivateOperationCompleted = AddressOf Me.OnSearchActivateOperationCompleted
            End If
            ' The same three values as in the blocking call.
            Me.InvokeAsync("SearchActivate", New Object() {ReferenceId, Success, ErrorStr}, Me.SearchActivateOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchActivateOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchActivateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent SearchActivateCompleted(Me, New SearchActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only a DeviceId and returns the status pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://biometrics.example/FPS/FPSService/DeviceConnected", RequestNamespace:="http://biometrics.example/FPS/FPSService", ResponseNamespace:="http://biometrics.example/FPS/FPSService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeviceConnected(ByVal DeviceId As String, ByRef Success As Boolean, ByRef ErrorStr As String)
            ' DeviceId is the only input. Success and ErrorStr go out and come back.
            Dim results() As Object = Me.Invoke("DeviceConnected", New Object() {DeviceId, Success, ErrorStr})
            ' Success at index 0.
            Success = CType(results(0),Boolean)
            ' ErrorStr at index 1.
            ErrorStr = CType(results(1),String)
        End Sub
        
        Public Overloads Sub DeviceConnectedAsync(ByVal DeviceId As String, ByVal Success As Boolean, ByVal ErrorStr As String)
            ' Forwards with Nothing as userState.
            Me.DeviceConnectedAsync(DeviceId, Success, ErrorStr, Nothing)
        End Sub
        
        Public Overloads Sub DeviceConnectedAsync(ByVal DeviceId As String, ByVal Success As Boolean, ByVal ErrorStr As String, ByVal userState As Object)
            If (Me.DeviceConnectedOperationCompleted Is Nothing) Then
                ' Bound to OnDeviceConnectedOperationCompleted.
                Me.DeviceConnectedOperationCompleted = AddressOf Me.OnDeviceConnectedOperationCompleted
            End If
            ' The same three values as in the blocking call.
            Me.InvokeAsync("DeviceConnected", New Object() {DeviceId, Success, ErrorStr}, Me.DeviceConnectedOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeviceConnectedOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeviceConnectedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status pair.
                RaiseEvent DeviceConnectedCompleted(Me, New DeviceConnectedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This public shadow only forwards to the base method. It cancels the pending Async call
        ''' that was started with this same userState object. The Async overloads without a
        ''' userState pass Nothing.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class keeps the list of pending calls, so cancelling here only works for a
            ' call started on this same instance. To cancel one call among several, start each
            ' with its own userState object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local for the credential logic in the constructor
        ''' and the Url setter. It only parses the string and makes no network contact.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False here, before the parse below, which would throw on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing endpoint is never treated as local. The constructor then takes its
                ' Else branch, and the Url setter's first test fails.
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string. A bad endpoint
            ' in settings therefore makes the constructor throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port gives the scheme default when the URL names no port: 80 for http and 443
            ' for https. Both fail the 1024 test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
