Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace JALRARENWebSpaceData
    
    ''' <summary>
    ''' SOAP client for the webspace service. Every operation is sent as a document/literal, wrapped
    ''' call whose SOAPAction and namespaces come from the attribute on its method. They must match
    ''' the service exactly or the server will not recognise the call.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="JALRARENWebspaceFunctionsSoap", [Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebspaceFunctions
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation, created the first time its Async method runs and
        ''' then reused. Nothing is built for operations that are never called asynchronously.
        ''' </summary>
        Private SubmitDemoDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing until ActivateDemoAsync first runs. The test and assignment there take no
        ''' lock, so two threads making the first call at the same moment may each build a delegate,
        ''' and both delegates point at the same handler method.
        ''' </summary>
        Private ActivateDemoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled on first use by DownloadActivationDetailsAsync. The handler it points to checks
        ''' for subscribers before doing anything, so the delegate alone produces no output.
        ''' </summary>
        Private DownloadActivationDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ActivateFullAccount and ActivateFullAccountNEW each have their own callback. Their
        ''' completions therefore come through different events, even though the two operations take
        ''' the same arguments.
        ''' </summary>
        Private ActivateFullAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled only by ActivateFullAccountNEWAsync. A call to ActivateFullAccountAsync never
        ''' sets or uses this field.
        ''' </summary>
        Private ActivateFullAccountNEWOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by IsLoginIDInUseAsync. Its handler builds args whose Result is an Integer, not
        ''' an object.
        ''' </summary>
        Private IsLoginIDInUseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadAccountDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAccountDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by CheckESafeFileLoginAsync. The completed event it leads to carries the login
        ''' record type declared further down.
        ''' </summary>
        Private CheckESafeFileLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClientListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by UploadClientFileAsync. Like the others, it is built once per proxy instance
        ''' and shared by every later upload started on that instance.
        ''' </summary>
        Private UploadClientFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has chosen UseDefaultCredentials, or when the starting URL is not
        ''' local. While false, the Url setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings. Default credentials are turned on only for
        ''' a local endpoint, and that choice is marked as implicit so a later move to a remote URL
        ''' can undo it.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first. So MyBase.Url and the base credentials flag hold
            ' their defaults when the settings value is applied on the next line.
            MyBase.New
            ' This assignment goes through the shadowed Url setter. The old base URL is still its
            ' default here; if that default is Nothing or empty, IsLocalFileSystemWebService
            ' reports it as not local, and the setter only stores the new value without touching
            ' credentials.
            Me.Url = My.MySettings.Default.PelnoNo_JALRARENWebSpaceData_JALRARENWebspaceFunctions
            ' A non-absolute URL in settings makes the Uri constructor in
            ' IsLocalFileSystemWebService throw, so construction fails rather than falling back.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which marks the choice as explicit. The
                ' next line must therefore come after it. With the two lines swapped, the flag
                ' would end up true, and a later move to a remote URL would leave default
                ' credentials switched on.
                Me.UseDefaultCredentials = true
                ' Worked case: settings hold a localhost URL on port 8080. Credentials go on and
                ' this flag becomes false. A later Url set to a remote host then switches
                ' credentials off in the Url setter.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote starting URL counts as an explicit choice, so later URL changes never
                ' touch whatever credentials setting the base class holds.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides, so this tracking only runs when the proxy is used through
        ''' this class. Setting Url through a SoapHttpClientProtocol reference skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base. So the value returned here also reflects any write
                ' made through a SoapHttpClientProtocol reference, which bypasses this class's
                ' setter.
                Return MyBase.Url
            End Get
            Set
                ' The old URL is tested here, before the assignment below. Assigning first would
                ' make this compare the new value against itself, and the local-to-remote switch
                ' would never be seen.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This runs only when moving from a local to a remote endpoint and nobody set
                    ' credentials explicitly. That keeps the current Windows identity from being
                    ' sent to a remote host just because the proxy started on localhost.
                    MyBase.UseDefaultCredentials = false
                End If
                ' A malformed value is parsed above only when the old URL is local and no explicit
                ' choice was made. Otherwise it is stored unchecked, and the next Url write
                ' throws, because that write parses this stored value as the old URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any write here, including writing false, counts as explicit. After it, Url changes leave
        ''' credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Passes through to the base. Reading never changes the explicit flag, so only
                ' writes affect how later Url changes behave.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base takes the value before the flag is set. Nothing between the two lines
                ' reads the flag, so after both lines run the end state is the same whatever the
                ' value.
                MyBase.UseDefaultCredentials = value
                ' Set even when the value written equals the current one. Re-assigning the
                ' existing setting is enough to stop the Url setter from ever changing credentials
                ' again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden SubmitDemoDataCompletedEvent field.
        ''' OnSubmitDemoDataOperationCompleted tests that field to see whether anyone is subscribed.
        ''' </summary>
        Public Event SubmitDemoDataCompleted As SubmitDemoDataCompletedEventHandler
        
        ''' <summary>
        ''' Shares its event-args result type with SubmitDemoDataCompleted, because both operations
        ''' return the same response class.
        ''' </summary>
        Public Event ActivateDemoCompleted As ActivateDemoCompletedEventHandler
        
        Public Event DownloadActivationDetailsCompleted As DownloadActivationDetailsCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for ActivateFullAccount calls. Handlers attached here see nothing from
        ''' ActivateFullAccountNEW, which has its own event below.
        ''' </summary>
        Public Event ActivateFullAccountCompleted As ActivateFullAccountCompletedEventHandler
        
        Public Event ActivateFullAccountNEWCompleted As ActivateFullAccountNEWCompletedEventHandler
        
        ''' <summary>
        ''' Its handlers read an Integer from e.Result. The meaning of that number comes from the
        ''' service.
        ''' </summary>
        Public Event IsLoginIDInUseCompleted As IsLoginIDInUseCompletedEventHandler
        
        Public Event DownloadAccountDetailsCompleted As DownloadAccountDetailsCompletedEventHandler
        
        Public Event UpdateAccountDetailsCompleted As UpdateAccountDetailsCompletedEventHandler
        
        Public Event CheckESafeFileLoginCompleted As CheckESafeFileLoginCompletedEventHandler
        
        ''' <summary>
        ''' Its handlers receive the DataTable from GetClientList through e.Result, once the call
        ''' has neither failed nor been cancelled.
        ''' </summary>
        Public Event GetClientListCompleted As GetClientListCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an upload started with UploadClientFileAsync finishes, fails or is
        ''' cancelled. The same event fires for every upload on this proxy, and userState is what
        ''' tells them apart.
        ''' </summary>
        Public Event UploadClientFileCompleted As UploadClientFileCompletedEventHandler
        
        ''' <summary>
        ''' Invoke finds this method by the name string it is given and reads this attribute for the
        ''' wire format. Renaming the method without changing the string breaks the sync call and
        ''' every Async overload of it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/SubmitDemoData", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitDemoData(ByVal Username As String, ByVal Password As String, ByVal DemoRequestData As JALRARENWebSpaceDemoRequestData) As JALRARENWebSpaceDemoRequestResponse
            ' The argument array is serialised by position against this method's parameters.
            ' Element order must stay the same as the parameter list.
            Dim results() As Object = Me.Invoke("SubmitDemoData", New Object() {Username, Password, DemoRequestData})
            ' The results array holds the return value at index 0. A SOAP fault is raised as an
            ' exception by Invoke before this line is reached.
            Return CType(results(0),JALRARENWebSpaceDemoRequestResponse)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so the call cannot later be singled out
        ''' through CancelAsync.
        ''' </summary>
        Public Overloads Sub SubmitDemoDataAsync(ByVal Username As String, ByVal Password As String, ByVal DemoRequestData As JALRARENWebSpaceDemoRequestData)
            ' The Nothing passed here fills userState. Several calls made through this overload
            ' can be pending at once without clashing over a state key.
            Me.SubmitDemoDataAsync(Username, Password, DemoRequestData, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back unchanged in the completed event and is the key CancelAsync
        ''' uses to find this call.
        ''' </summary>
        Public Overloads Sub SubmitDemoDataAsync(ByVal Username As String, ByVal Password As String, ByVal DemoRequestData As JALRARENWebSpaceDemoRequestData, ByVal userState As Object)
            ' Builds the callback once per proxy instance. Later calls on the same instance reuse
            ' the stored delegate instead of allocating a new one.
            If (Me.SubmitDemoDataOperationCompleted Is Nothing) Then
                Me.SubmitDemoDataOperationCompleted = AddressOf Me.OnSubmitDemoDataOperationCompleted
            End If
            ' Reuses the metadata of the synchronous SubmitDemoData method, found by name. The
            ' Async overloads carry no serialisation attributes of their own.
            Me.InvokeAsync("SubmitDemoData", New Object() {Username, Password, DemoRequestData}, Me.SubmitDemoDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, fails or is cancelled. A failure reaches subscribers
        ''' through the Error and Cancelled properties of the event args, not as a thrown exception.
        ''' </summary>
        Private Sub OnSubmitDemoDataOperationCompleted(ByVal arg As Object)
            ' With no subscriber the result is dropped silently and no event args are built.
            If (Not (Me.SubmitDemoDataCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs to the callback it was given, so
                ' this cast matches what the base class supplies to this private handler.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results goes on unread. A fault or cancellation is not checked here; it is left
                ' for the subscriber to find through Error, Cancelled or the throwing Result
                ' getter. The base class posts this callback through the synchronization context
                ' that was current when InvokeAsync was called.
                RaiseEvent SubmitDemoDataCompleted(Me, New SubmitDemoDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same SOAP wire format and the same response type as SubmitDemoData. Code reading either
        ''' result works against JALRARENWebSpaceDemoRequestResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/ActivateDemo", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateDemo(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal PassCode As String, ByVal Email As String) As JALRARENWebSpaceDemoRequestResponse
            ' Five arguments, sent in this order. LoginID, PassCode and Email are all strings, so
            ' swapping two of them at a call site still compiles but sends the values in the wrong
            ' elements.
            Dim results() As Object = Me.Invoke("ActivateDemo", New Object() {Username, Password, LoginID, PassCode, Email})
            Return CType(results(0),JALRARENWebSpaceDemoRequestResponse)
        End Function
        
        Public Overloads Sub ActivateDemoAsync(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal PassCode As String, ByVal Email As String)
            ' Delegates to the overload below with Nothing as userState, so this call cannot be
            ' picked out later through CancelAsync.
            Me.ActivateDemoAsync(Username, Password, LoginID, PassCode, Email, Nothing)
        End Sub
        
        Public Overloads Sub ActivateDemoAsync(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal PassCode As String, ByVal Email As String, ByVal userState As Object)
            If (Me.ActivateDemoOperationCompleted Is Nothing) Then
                Me.ActivateDemoOperationCompleted = AddressOf Me.OnActivateDemoOperationCompleted
            End If
            ' The name string must match the synchronous ActivateDemo method. InvokeAsync reads
            ' that method's attribute to find the SOAPAction and namespaces.
            Me.InvokeAsync("ActivateDemo", New Object() {Username, Password, LoginID, PassCode, Email}, Me.ActivateDemoOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateDemoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateDemoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result, Error, Cancelled and UserState are copied from the base args unchanged
                ' into the typed ActivateDemo args.
                RaiseEvent ActivateDemoCompleted(Me, New ActivateDemoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns activation details for one bizID. Here bizID is a String, whereas
        ''' UploadClientFile takes BizID as an Integer, so callers must convert to whichever type
        ''' each signature asks for.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/DownloadActivationDetails", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadActivationDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceActivationDetails
            ' Three arguments in parameter order. Username and Password come first here, as they
            ' do in every operation of this proxy.
            Dim results() As Object = Me.Invoke("DownloadActivationDetails", New Object() {Username, Password, bizID})
            Return CType(results(0),JALRARENWebSpaceActivationDetails)
        End Function
        
        Public Overloads Sub DownloadActivationDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal bizID As String)
            Me.DownloadActivationDetailsAsync(Username, Password, bizID, Nothing)
        End Sub
        
        Public Overloads Sub DownloadActivationDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal bizID As String, ByVal userState As Object)
            If (Me.DownloadActivationDetailsOperationCompleted Is Nothing) Then
                Me.DownloadActivationDetailsOperationCompleted = AddressOf Me.OnDownloadActivationDetailsOperationCompleted
            End If
            ' Uses the same name string as the synchronous method. The two must stay in step if
            ' either is ever renamed.
            Me.InvokeAsync("DownloadActivationDetails", New Object() {Username, Password, bizID}, Me.DownloadActivationDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadActivationDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadActivationDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results array so that handlers read a typed
                ' JALRARENWebSpaceActivationDetails from e.Result.
                RaiseEvent DownloadActivationDetailsCompleted(Me, New DownloadActivationDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/ActivateFullAccount", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateFullAccount(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse
            ' OrderData is serialised after the three strings. Its element order follows this
            ' array, not the order of any fields inside the order type.
            Dim results() As Object = Me.Invoke("ActivateFullAccount", New Object() {Username, Password, Email, bizID, OrderData})
            Return CType(results(0),JALRARENWebSpaceOrderResponse)
        End Function
        
        Public Overloads Sub ActivateFullAccountAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData)
            ' Passes Nothing as userState. Completions from this overload cannot be matched to a
            ' particular call, except by their order.
            Me.ActivateFullAccountAsync(Username, Password, Email, bizID, OrderData, Nothing)
        End Sub
        
        Public Overloads Sub ActivateFullAccountAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData, ByVal userState As Object)
            If (Me.ActivateFullAccountOperationCompleted Is Nothing) Then
                Me.ActivateFullAccountOperationCompleted = AddressOf Me.OnActivateFullAccountOperationCompleted
            End If
            Me.InvokeAsync("ActivateFullAccount", New Object() {Username, Password, Email, bizID, OrderData}, Me.ActivateFullAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateFullAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateFullAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateFullAccountCompleted(Me, New ActivateFullAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter list and response type as ActivateFullAccount; only the name string and
        ''' SOAPAction differ. Pointing a caller at the wrong one still compiles, and the order goes
        ''' to the other operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/ActivateFullAccountNEW", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateFullAccountNEW(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse
            ' The name string here must be ActivateFullAccountNEW exactly. Using
            ' ActivateFullAccount instead would pick up the other method's attribute and call the
            ' older operation.
            Dim results() As Object = Me.Invoke("ActivateFullAccountNEW", New Object() {Username, Password, Email, bizID, OrderData})
            Return CType(results(0),JALRARENWebSpaceOrderResponse)
        End Function
        
        Public Overloads Sub ActivateFullAccountNEWAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData)
            Me.ActivateFullAccountNEWAsync(Username, Password, Email, bizID, OrderData, Nothing)
        End Sub
        
        Public Overloads Sub ActivateFullAccountNEWAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData, ByVal userState As Object)
            If (Me.ActivateFullAccountNEWOperationCompleted Is Nothing) Then
                Me.ActivateFullAccountNEWOperationCompleted = AddressOf Me.OnActivateFullAccountNEWOperationCompleted
            End If
            ' Reaches the server under the ActivateFullAccountNEW SOAPAction, because InvokeAsync
            ' takes that action from the synchronous method of this name.
            Me.InvokeAsync("ActivateFullAccountNEW", New Object() {Username, Password, Email, bizID, OrderData}, Me.ActivateFullAccountNEWOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateFullAccountNEWOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateFullAccountNEWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateFullAccountNEWCompleted(Me, New ActivateFullAccountNEWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LoginID and Email are both sent even when DoEmailCheck is False. What the integer result
        ''' means is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/IsLoginIDInUse", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsLoginIDInUse(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal Email As String, ByVal DoEmailCheck As Boolean) As Integer
            ' DoEmailCheck is boxed as a Boolean and written as an XML boolean element, true or
            ' false, alongside the strings.
            Dim results() As Object = Me.Invoke("IsLoginIDInUse", New Object() {Username, Password, LoginID, Email, DoEmailCheck})
            ' This converts the boxed value at index 0 to Integer. If the response holds no value,
            ' the conversion gives 0 rather than throwing.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub IsLoginIDInUseAsync(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal Email As String, ByVal DoEmailCheck As Boolean)
            ' Passes Nothing as userState, so results from repeated availability checks cannot be
            ' told apart by state.
            Me.IsLoginIDInUseAsync(Username, Password, LoginID, Email, DoEmailCheck, Nothing)
        End Sub
        
        Public Overloads Sub IsLoginIDInUseAsync(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal Email As String, ByVal DoEmailCheck As Boolean, ByVal userState As Object)
            If (Me.IsLoginIDInUseOperationCompleted Is Nothing) Then
                Me.IsLoginIDInUseOperationCompleted = AddressOf Me.OnIsLoginIDInUseOperationCompleted
            End If
            ' With a userState supplied, two pending checks may not share the same non-Nothing
            ' object. The base class rejects a second call that reuses a userState still in use.
            Me.InvokeAsync("IsLoginIDInUse", New Object() {Username, Password, LoginID, Email, DoEmailCheck}, Me.IsLoginIDInUseOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsLoginIDInUseOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsLoginIDInUseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get the Integer through e.Result. On a failed or cancelled call,
                ' reading Result throws instead of returning 0.
                RaiseEvent IsLoginIDInUseCompleted(Me, New IsLoginIDInUseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/DownloadAccountDetails", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadAccountDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceAccountDetails
            ' bizID is a String here, as it is in DownloadActivationDetails.
            Dim results() As Object = Me.Invoke("DownloadAccountDetails", New Object() {Username, Password, bizID})
            ' The returned details are the same type that UpdateAccountDetails accepts, so a
            ' downloaded instance can be edited and passed straight back.
            Return CType(results(0),JALRARENWebSpaceAccountDetails)
        End Function
        
        Public Overloads Sub DownloadAccountDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal bizID As String)
            Me.DownloadAccountDetailsAsync(Username, Password, bizID, Nothing)
        End Sub
        
        Public Overloads Sub DownloadAccountDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal bizID As String, ByVal userState As Object)
            If (Me.DownloadAccountDetailsOperationCompleted Is Nothing) Then
                Me.DownloadAccountDetailsOperationCompleted = AddressOf Me.OnDownloadAccountDetailsOperationCompleted
            End If
            Me.InvokeAsync("DownloadAccountDetails", New Object() {Username, Password, bizID}, Me.DownloadAccountDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadAccountDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadAccountDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadAccountDetailsCompleted(Me, New DownloadAccountDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/UpdateAccountDetails", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateAccountDetails(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal AccountDetailsData As JALRARENWebSpaceAccountDetails) As Boolean
            ' Email and bizID travel as separate elements beside AccountDetailsData. Anything the
            ' service reads from those two is not taken from the details object.
            Dim results() As Object = Me.Invoke("UpdateAccountDetails", New Object() {Username, Password, Email, bizID, AccountDetailsData})
            ' A response with no value converts to False, which looks the same as a False sent by
            ' the service.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateAccountDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal AccountDetailsData As JALRARENWebSpaceAccountDetails)
            Me.UpdateAccountDetailsAsync(Username, Password, Email, bizID, AccountDetailsData, Nothing)
        End Sub
        
        Public Overloads Sub UpdateAccountDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal AccountDetailsData As JALRARENWebSpaceAccountDetails, ByVal userState As Object)
            If (Me.UpdateAccountDetailsOperationCompleted Is Nothing) Then
                Me.UpdateAccountDetailsOperationCompleted = AddressOf Me.OnUpdateAccountDetailsOperationCompleted
            End If
            Me.InvokeAsync("UpdateAccountDetails", New Object() {Username, Password, Email, bizID, AccountDetailsData}, Me.UpdateAccountDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateAccountDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateAccountDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAccountDetailsCompleted(Me, New UpdateAccountDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/CheckESafeFileLogin", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckESafeFileLogin(ByVal Username As String, ByVal Password As String, ByVal CompanyLoginID As String, ByVal CustUsername As String, ByVal CustPassword As String) As CDXESafeFileWebSpaceLogin
            ' CustUsername and CustPassword travel as plain string elements beside the caller's
            ' own Username and Password, and all five are sent in this order.
            Dim results() As Object = Me.Invoke("CheckESafeFileLogin", New Object() {Username, Password, CompanyLoginID, CustUsername, CustPassword})
            ' The caller inspects LoginError on the returned record. A rejected login reported
            ' that way is not a SOAP fault, so nothing is thrown for it.
            Return CType(results(0),CDXESafeFileWebSpaceLogin)
        End Function
        
        Public Overloads Sub CheckESafeFileLoginAsync(ByVal Username As String, ByVal Password As String, ByVal CompanyLoginID As String, ByVal CustUsername As String, ByVal CustPassword As String)
            Me.CheckESafeFileLoginAsync(Username, Password, CompanyLoginID, CustUsername, CustPassword, Nothing)
        End Sub
        
        Public Overloads Sub CheckESafeFileLoginAsync(ByVal Username As String, ByVal Password As String, ByVal CompanyLoginID As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal userState As Object)
            If (Me.CheckESafeFileLoginOperationCompleted Is Nothing) Then
                Me.CheckESafeFileLoginOperationCompleted = AddressOf Me.OnCheckESafeFileLoginOperationCompleted
            End If
            Me.InvokeAsync("CheckESafeFileLogin", New Object() {Username, Password, CompanyLoginID, CustUsername, CustPassword}, Me.CheckESafeFileLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckESafeFileLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckESafeFileLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the login record through e.Result, and can check LoginError
                ' there once Error is Nothing.
                RaiseEvent CheckESafeFileLoginCompleted(Me, New CheckESafeFileLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The returned DataTable is rebuilt from the schema and rows in the response. Column names
        ''' and types are whatever the service sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/GetClientList", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClientList(ByVal Username As String, ByVal Password As String, ByVal BizID As String, ByVal rID As Integer) As System.Data.DataTable
            ' BizID goes as a String and rID as an Integer, in this order, after the credentials.
            Dim results() As Object = Me.Invoke("GetClientList", New Object() {Username, Password, BizID, rID})
            ' The DataTable is cast straight from index 0. A response with no table gives Nothing
            ' rather than an empty table.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetClientListAsync(ByVal Username As String, ByVal Password As String, ByVal BizID As String, ByVal rID As Integer)
            Me.GetClientListAsync(Username, Password, BizID, rID, Nothing)
        End Sub
        
        Public Overloads Sub GetClientListAsync(ByVal Username As String, ByVal Password As String, ByVal BizID As String, ByVal rID As Integer, ByVal userState As Object)
            If (Me.GetClientListOperationCompleted Is Nothing) Then
                Me.GetClientListOperationCompleted = AddressOf Me.OnGetClientListOperationCompleted
            End If
            ' Uses the same name string as GetClientList, so the DataTable response is read using
            ' that method's metadata.
            Me.InvokeAsync("GetClientList", New Object() {Username, Password, BizID, rID}, Me.GetClientListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClientListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClientListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the DataTable through Result, which throws for failed or
                ' cancelled calls.
                RaiseEvent GetClientListCompleted(Me, New GetClientListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FileBLOB travels inline as base64 text, about 4/3 of its raw size. For example, a
        ''' 3,000,000 byte file becomes about 4,000,000 characters in the request body. The whole
        ''' file is held in memory on both sides of the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webspace.example/JALRARENWebServices/JALRARENWebspace/UploadClientFile", RequestNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", ResponseNamespace:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadClientFile(ByVal Username As String, ByVal Password As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FileName As String, ByVal FileType As String, ByVal FileSize As UInteger, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FileBLOB() As Byte, ByVal ContentType As String) As CDXESafeFileUploadResponse
            ' This carries fourteen arguments in parameter order. Moving any of the Integer IDs or
            ' the strings changes which value the service receives in that slot.
            Dim results() As Object = Me.Invoke("UploadClientFile", New Object() {Username, Password, CustUsername, CustPassword, BizID, RepID, ClientID, AuthorID, Author, FileName, FileType, FileSize, FileBLOB, ContentType})
            ' The service reports upload problems through UploadError and UploadErrorMessage in
            ' the returned object. A SOAP fault still arrives as an exception.
            Return CType(results(0),CDXESafeFileUploadResponse)
        End Function
        
        ''' <summary>
        ''' No base64 attribute is needed on FileBLOB here. The encoding comes from the synchronous
        ''' UploadClientFile metadata, which InvokeAsync looks up by name.
        ''' </summary>
        Public Overloads Sub UploadClientFileAsync(ByVal Username As String, ByVal Password As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FileName As String, ByVal FileType As String, ByVal FileSize As UInteger, ByVal FileBLOB() As Byte, ByVal ContentType As String)
            ' The long parameter list is forwarded in the same order with Nothing appended as
            ' userState. Adding a parameter means changing this line, the overload below and the
            ' synchronous method together.
            Me.UploadClientFileAsync(Username, Password, CustUsername, CustPassword, BizID, RepID, ClientID, AuthorID, Author, FileName, FileType, FileSize, FileBLOB, ContentType, Nothing)
        End Sub
        
        Public Overloads Sub UploadClientFileAsync(ByVal Username As String, ByVal Password As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FileName As String, ByVal FileType As String, ByVal FileSize As UInteger, ByVal FileBLOB() As Byte, ByVal ContentType As String, ByVal userState As Object)
            If (Me.UploadClientFileOperationCompleted Is Nothing) Then
                Me.UploadClientFileOperationCompleted = AddressOf Me.OnUploadClientFileOperationCompleted
            End If
            ' Same fourteen values in the same order as the synchronous call. If this array and
            ' that one drift apart, the async path sends values in the wrong slots.
            Me.InvokeAsync("UploadClientFile", New Object() {Username, Password, CustUsername, CustPassword, BizID, RepID, ClientID, AuthorID, Author, FileName, FileType, FileSize, FileBLOB, ContentType}, Me.UploadClientFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadClientFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadClientFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed args expose the CDXESafeFileUploadResponse as Result, so a handler checks
                ' Error first and then UploadError.
                RaiseEvent UploadClientFileCompleted(Me, New UploadClientFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with this same userState object. A cancelled
        ''' call still raises its completed event, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base cancellation, which is protected there. This public wrapper
            ' makes cancellation by userState available to code that holds the proxy. A Nothing
            ' userState cannot pick out one call, because calls started without a state share that
            ' key.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local development endpoint, and so whether default
        ''' credentials may be switched on or off automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' A missing URL counts as not local, so the constructor and the Url setter do not fail
            ' on it.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                ' Returns before any Uri is built, so a missing URL never throws here.
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed URL. Callers do not catch it.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            ' Both tests must hold. Ports below 1024 on localhost are treated as a normal remote
            ' endpoint.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Worked case: a localhost URL with no port takes the scheme default, 80 for http.
            ' That is below 1024, so the URL lands here and is reported as not local.
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' The login result returned by CheckESafeFileLogin. XmlSerializer maps each public property to
    ''' a child element of the same name, so renaming a property stops its element from being read
    ''' and leaves the property at its default.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class CDXESafeFileWebSpaceLogin
        ''' <summary>
        ''' Defaults to False when the response leaves the element out, so a missing element reads
        ''' as no error.
        ''' </summary>
        Public Property LoginError As Boolean
        ''' <summary>
        ''' Nothing when the element is absent. Check it only when LoginError is True.
        ''' </summary>
        Public Property LoginErrorReason As String
        ''' <summary>
        ''' Read as the enum member's name in the XML. If the element is missing, this stays at
        ''' Staff, the member with value 0.
        ''' </summary>
        Public Property UserType As JALRARENUserTypes
        ''' <summary>
        ''' An Integer here, although several operations take a bizID as a String. An absent element
        ''' leaves it at 0.
        ''' </summary>
        Public Property BizID As Integer
        Public Property cID As Integer
        ''' <summary>
        ''' Same Integer type that GetClientList takes as its rID argument.
        ''' </summary>
        Public Property rID As Integer
        Public Property FirstName As String
        Public Property LastName As String
    End Class
    
    ''' <summary>
    ''' The upload result returned by UploadClientFile. Its two properties map to elements of the
    ''' same names.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class CDXESafeFileUploadResponse
        ''' <summary>
        ''' False when the element is missing, so an empty response reads as a successful upload.
        ''' </summary>
        Public Property UploadError As Boolean
        Public Property UploadErrorMessage As String
    End Class
    
    ''' <summary>
    ''' A client signs in as itself; staff act as their own rep.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Enum JALRARENUserTypes
        ''' <summary>
        ''' First member, with value 0, so it is also the value of any property of this enum type
        ''' that the response does not set.
        ''' </summary>
        Staff
        ''' <summary>
        ''' Travels on the wire as the text Client. Renaming the member changes that text, and
        ''' values from the service would then fail to parse.
        ''' </summary>
        Client
    End Enum
    
    ''' <summary>
    ''' Declares no members. Serialising an instance writes an element with no children in this
    ''' namespace.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceDemoRequestData
    End Class
    
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceDemoRequestResponse
    End Class
    
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceActivationDetails
    End Class
    
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceOrderData
    End Class
    
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceOrderResponse
    End Class
    
    ''' <summary>
    ''' Declares no members, so an instance passed to UpdateAccountDetails is written as an element
    ''' with no children.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webspace.example/JALRARENWebServices/JALRARENWebspace/")>  _
    Public Class JALRARENWebSpaceAccountDetails
    End Class
    
    ''' <summary>
    ''' What an XxxCompleted event carries. Reading Result raises the call's Error inside a
    ''' TargetInvocationException, or InvalidOperationException for a cancelled call.
    ''' </summary>
    Public Class JALRARENWebspaceCompletedEventArgs(Of T)
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw results from the base completion args. Index 0 holds the operation's return
        ''' value when the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, in practice the proxy's completion handlers,
        ''' builds these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base stores Error, Cancelled and UserState. RaiseExceptionIfNecessary reads
            ' these three before Result returns anything.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As T
            Get
                ' Must run before the cast. On a failed or cancelled call, results may hold no
                ' value, and this throws first instead of returning a misleading default.
                Me.RaiseExceptionIfNecessary
                ' For value types such as Integer and Boolean, a Nothing entry converts to 0 or
                ' False instead of throwing.
                Return CType(Me.results(0),T)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SubmitDemoDataCompleted. The sender passed is the proxy instance that
    ''' made the call.
    ''' </summary>
    Public Delegate Sub SubmitDemoDataCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitDemoDataCompletedEventArgs)
    
    ''' <summary>
    ''' Fixes T to the demo response type, so handlers get a typed Result without casting.
    ''' </summary>
    Public Class SubmitDemoDataCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceDemoRequestResponse)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub ActivateDemoCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateDemoCompletedEventArgs)
    
    ''' <summary>
    ''' Shares its type argument with SubmitDemoDataCompletedEventArgs, because both operations
    ''' return the same response class.
    ''' </summary>
    Public Class ActivateDemoCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceDemoRequestResponse)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub DownloadActivationDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadActivationDetailsCompletedEventArgs)
    
    Public Class DownloadActivationDetailsCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceActivationDetails)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub ActivateFullAccountCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateFullAccountCompletedEventArgs)
    
    Public Class ActivateFullAccountCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceOrderResponse)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub ActivateFullAccountNEWCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateFullAccountNEWCompletedEventArgs)
    
    ''' <summary>
    ''' Same type argument as ActivateFullAccountCompletedEventArgs, but a separate class, so each
    ''' event keeps its own handler type.
    ''' </summary>
    Public Class ActivateFullAccountNEWCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceOrderResponse)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub IsLoginIDInUseCompletedEventHandler(ByVal sender As Object, ByVal e As IsLoginIDInUseCompletedEventArgs)
    
    ''' <summary>
    ''' With T as Integer, Result gives the number returned by IsLoginIDInUse, or throws when the
    ''' call failed.
    ''' </summary>
    Public Class IsLoginIDInUseCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of Integer)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub DownloadAccountDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadAccountDetailsCompletedEventArgs)
    
    Public Class DownloadAccountDetailsCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of JALRARENWebSpaceAccountDetails)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub UpdateAccountDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAccountDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' With T as Boolean, a missing value in results reads as False once RaiseExceptionIfNecessary
    ''' has passed.
    ''' </summary>
    Public Class UpdateAccountDetailsCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of Boolean)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub CheckESafeFileLoginCompletedEventHandler(ByVal sender As Object, ByVal e As CheckESafeFileLoginCompletedEventArgs)
    
    Public Class CheckESafeFileLoginCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of CDXESafeFileWebSpaceLogin)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub GetClientListCompletedEventHandler(ByVal sender As Object, ByVal e As GetClientListCompletedEventArgs)
    
    ''' <summary>
    ''' With T as DataTable, Result hands over the table built from the response, or Nothing if none
    ''' came back.
    ''' </summary>
    Public Class GetClientListCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of System.Data.DataTable)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
    Public Delegate Sub UploadClientFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadClientFileCompletedEventArgs)
    
    ''' <summary>
    ''' With T as the upload response, a handler sees the UploadError fields only after the
    ''' transport-level checks in Result have passed.
    ''' </summary>
    Public Class UploadClientFileCompletedEventArgs
        Inherits JALRARENWebspaceCompletedEventArgs(Of CDXESafeFileUploadResponse)
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes all four values through unchanged. The typed behaviour comes entirely from
            ' the generic base.
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
    
End Namespace
