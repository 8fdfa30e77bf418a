' Client proxy for a SOAP web service whose operations each take one XML request node and return
' one XML node, offered both as a blocking call and as an Async call that reports back through a
' Completed event. Blocking calls go through Invoke, which sends a document/literal wrapped
' message under the SOAP action named in the method's attribute and returns the first element of
' the result array. Async calls cache one callback delegate per operation and pass the request and
' the caller's userState to InvokeAsync. The callback then wraps the raw InvokeCompletedEventArgs
' in a typed event-args object and raises the matching Completed event if a handler is attached.
' The typed event-args classes hold the raw result array and release the XML node through Result
' only after rethrowing any error or cancellation, so a handler must be attached by the time a
' call completes or its reply is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EMR
    
    Partial Public Class wEMR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the GetUser operation: InvokeAsync calls it with an
        ''' InvokeCompletedEventArgs, and it rewraps that into GetUserCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnGetUserOperationCompleted(ByVal arg As Object)
            ' GetUserCompletedEvent is the delegate behind the GetUserCompleted event and is
            ' Nothing while no handler is attached, in which case the reply, including any error,
            ' is dropped without notice.
            If (Not (Me.GetUserCompletedEvent) Is Nothing) Then
                ' arg arrives as Object because the callback has the SendOrPostCallback shape; the
                ' cast throws InvalidCastException if anything other than InvokeCompletedEventArgs
                ' is passed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged, so the
                ' handler sees the same userState object the caller gave when it started the call.
                RaiseEvent GetUserCompleted(Me, New GetUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetUsers", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsers(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke finds this method's SOAP metadata by the name "GetUsers", so the string must
            ' match the method name exactly; it serializes Request as the single wrapped
            ' parameter, posts it to Url and blocks until the reply arrives, and a SOAP fault
            ' comes back as a thrown SoapException.
            Dim results() As Object = Me.Invoke("GetUsers", New Object() {Request})
            ' The result array holds the return value first; with no ByRef parameters that is its
            ' only element, which is cast back to XmlNode.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUsersAsync(ByVal Request As System.Xml.XmlNode)
            ' Shorthand overload that passes Nothing as userState, so the Completed handler
            ' receives Nothing in UserState and cannot tell concurrent calls apart by it.
            Me.GetUsersAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUsersAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The callback delegate is created on first use and cached in this field, so later
            ' async calls reuse the same delegate rather than allocating a new one.
            If (Me.GetUsersOperationCompleted Is Nothing) Then
                Me.GetUsersOperationCompleted = AddressOf Me.OnGetUsersOperationCompleted
            End If
            ' InvokeAsync returns at once and captures the caller's synchronization context here,
            ' so OnGetUsersOperationCompleted and the GetUsersCompleted event run on that context,
            ' for example the UI thread of a forms application.
            Me.InvokeAsync("GetUsers", New Object() {Request}, Me.GetUsersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async GetUsers call finishes, fails or is cancelled; all three outcomes
        ''' arrive here and are told apart only through the event args.
        ''' </summary>
        Private Sub OnGetUsersOperationCompleted(ByVal arg As Object)
            ' Without a GetUsersCompleted subscriber nothing is raised and the reply is lost.
            If (Not (Me.GetUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args defer any error until the handler reads Result, so an exception
                ' is not thrown here.
                RaiseEvent GetUsersCompleted(Me, New GetUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetUsersRoles", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsersRoles(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Same Invoke path as GetUsers; the operation name string must stay identical to this
            ' method's name for Invoke to find its SOAP action and namespaces.
            Dim results() As Object = Me.Invoke("GetUsersRoles", New Object() {Request})
            ' The service's reply node is the first element of the result array; a missing reply
            ' returns Nothing here, not an exception.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUsersRolesAsync(ByVal Request As System.Xml.XmlNode)
            ' Delegates to the two-argument overload with no userState.
            Me.GetUsersRolesAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUsersRolesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Caches the callback on first use, so every GetUsersRolesAsync call shares one
            ' delegate.
            If (Me.GetUsersRolesOperationCompleted Is Nothing) Then
                Me.GetUsersRolesOperationCompleted = AddressOf Me.OnGetUsersRolesOperationCompleted
            End If
            ' Starts the request without blocking; the reply comes back through
            ' OnGetUsersRolesOperationCompleted on the context that made this call.
            Me.InvokeAsync("GetUsersRoles", New Object() {Request}, Me.GetUsersRolesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the raw completion data into GetUsersRolesCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnGetUsersRolesOperationCompleted(ByVal arg As Object)
            ' Raises only if a handler is attached when the reply arrives; attaching it after
            ' completion misses that result.
            If (Not (Me.GetUsersRolesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel inside the args, so a failed call still raises this
                ' event.
                RaiseEvent GetUsersRolesCompleted(Me, New GetUsersRolesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/UpdateUser", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateUser(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' A blocking round trip for UpdateUser: the request node is sent as the only wrapped
            ' parameter and the call waits for the service's reply.
            Dim results() As Object = Me.Invoke("UpdateUser", New Object() {Request})
            ' The reply node is cast from Object; Option Strict Off does not apply to an explicit
            ' CType, which throws if the element is not an XmlNode.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateUserAsync(ByVal Request As System.Xml.XmlNode)
            ' Without a userState the handler gets Nothing as UserState.
            Me.UpdateUserAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateUserAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is built at most once per proxy instance and then kept in
            ' UpdateUserOperationCompleted.
            If (Me.UpdateUserOperationCompleted Is Nothing) Then
                Me.UpdateUserOperationCompleted = AddressOf Me.OnUpdateUserOperationCompleted
            End If
            ' Passing the same userState object to CancelAsync later targets this specific pending
            ' call.
            Me.InvokeAsync("UpdateUser", New Object() {Request}, Me.UpdateUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UpdateUserAsync; the outcome is passed to UpdateUserCompleted
        ''' listeners.
        ''' </summary>
        Private Sub OnUpdateUserOperationCompleted(ByVal arg As Object)
            ' No listener means no event, and an error from the call goes unseen.
            If (Not (Me.UpdateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UpdateUserCompletedEventArgs carries the outcome, and its Result rethrows any
                ' stored error.
                RaiseEvent UpdateUserCompleted(Me, New UpdateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetDraftDocumentsCount", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDraftDocumentsCount(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The count comes back as an XML node, not a number; the caller has to read the value
            ' from the node.
            Dim results() As Object = Me.Invoke("GetDraftDocumentsCount", New Object() {Request})
            ' Returns the first element of the result array, the only return value of this
            ' operation.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDraftDocumentsCountAsync(ByVal Request As System.Xml.XmlNode)
            ' Forwards with a Nothing userState.
            Me.GetDraftDocumentsCountAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDraftDocumentsCountAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Lazily creates and caches the completion delegate for this operation.
            If (Me.GetDraftDocumentsCountOperationCompleted Is Nothing) Then
                Me.GetDraftDocumentsCountOperationCompleted = AddressOf Me.OnGetDraftDocumentsCountOperationCompleted
            End If
            ' The request array has exactly one element, matching the single wrapped Request
            ' parameter of the SOAP operation.
            Me.InvokeAsync("GetDraftDocumentsCount", New Object() {Request}, Me.GetDraftDocumentsCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetDraftDocumentsCountAsync.
        ''' </summary>
        Private Sub OnGetDraftDocumentsCountOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetDraftDocumentsCountCompleted has no subscribers.
            If (Not (Me.GetDraftDocumentsCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome fields one to one into the typed event args.
                RaiseEvent GetDraftDocumentsCountCompleted(Me, New GetDraftDocumentsCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetTranscribedDocumentsCount", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTranscribedDocumentsCount(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocking call that returns the service's reply for GetTranscribedDocumentsCount as
            ' an XML node.
            Dim results() As Object = Me.Invoke("GetTranscribedDocumentsCount", New Object() {Request})
            ' The reply node is the only entry in the result array.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTranscribedDocumentsCountAsync(ByVal Request As System.Xml.XmlNode)
            ' Same as calling the two-argument overload with Nothing.
            Me.GetTranscribedDocumentsCountAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTranscribedDocumentsCountAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' First use creates the delegate; later calls find it set and reuse it.
            If (Me.GetTranscribedDocumentsCountOperationCompleted Is Nothing) Then
                Me.GetTranscribedDocumentsCountOperationCompleted = AddressOf Me.OnGetTranscribedDocumentsCountOperationCompleted
            End If
            ' Nonblocking; the result arrives through GetTranscribedDocumentsCountCompleted.
            Me.InvokeAsync("GetTranscribedDocumentsCount", New Object() {Request}, Me.GetTranscribedDocumentsCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called when the GetTranscribedDocumentsCount request ends in any way, including failure
        ''' or cancellation.
        ''' </summary>
        Private Sub OnGetTranscribedDocumentsCountOperationCompleted(ByVal arg As Object)
            ' Does nothing while no handler is attached.
            If (Not (Me.GetTranscribedDocumentsCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw outcome into GetTranscribedDocumentsCountCompletedEventArgs.
                RaiseEvent GetTranscribedDocumentsCountCompleted(Me, New GetTranscribedDocumentsCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetPendingTranscribeDocumentsCount", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPendingTranscribeDocumentsCount(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' "GetPendingTranscribeDocumentsCount" must exactly match this method's name, because
            ' Invoke uses it to find the SOAP action in the attribute above.
            Dim results() As Object = Me.Invoke("GetPendingTranscribeDocumentsCount", New Object() {Request})
            ' Casts the reply element back to XmlNode.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPendingTranscribeDocumentsCountAsync(ByVal Request As System.Xml.XmlNode)
            ' Forwards with no userState.
            Me.GetPendingTranscribeDocumentsCountAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPendingTranscribeDocumentsCountAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Caches the completion delegate on first use.
            If (Me.GetPendingTranscribeDocumentsCountOperationCompleted Is Nothing) Then
                Me.GetPendingTranscribeDocumentsCountOperationCompleted = AddressOf Me.OnGetPendingTranscribeDocumentsCountOperationCompleted
            End If
            ' Queues the request and returns at once; completion goes to
            ' OnGetPendingTranscribeDocumentsCountOperationCompleted.
            Me.InvokeAsync("GetPendingTranscribeDocumentsCount", New Object() {Request}, Me.GetPendingTranscribeDocumentsCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completion data for this operation into its typed event args.
        ''' </summary>
        Private Sub OnGetPendingTranscribeDocumentsCountOperationCompleted(ByVal arg As Object)
            ' Raises only when GetPendingTranscribeDocumentsCountCompleted has a subscriber.
            If (Not (Me.GetPendingTranscribeDocumentsCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Outcome fields are copied unchanged into the typed event args.
                RaiseEvent GetPendingTranscribeDocumentsCountCompleted(Me, New GetPendingTranscribeDocumentsCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetReport", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReport(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocking GetReport call: one request node goes out and one reply node comes back, or
            ' an exception is thrown on a fault or transport failure.
            Dim results() As Object = Me.Invoke("GetReport", New Object() {Request})
            ' The report is returned as whatever XML node the service sent, cast from the first
            ' result element.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReportAsync(ByVal Request As System.Xml.XmlNode)
            ' Nothing is passed as userState, so this call cannot be told apart from others by
            ' UserState.
            Me.GetReportAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReportAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created only when the field is still Nothing.
            If (Me.GetReportOperationCompleted Is Nothing) Then
                Me.GetReportOperationCompleted = AddressOf Me.OnGetReportOperationCompleted
            End If
            ' The reply is later delivered through GetReportCompleted on the caller's
            ' synchronization context.
            Me.InvokeAsync("GetReport", New Object() {Request}, Me.GetReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetReportAsync.
        ''' </summary>
        Private Sub OnGetReportOperationCompleted(ByVal arg As Object)
            ' The event is skipped entirely when no handler is attached.
            If (Not (Me.GetReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetReportCompletedEventArgs holds the reply until the handler reads Result.
                RaiseEvent GetReportCompleted(Me, New GetReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/GetAddressDetails", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAddressDetails(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocking round trip for GetAddressDetails, using the same message shape as the other
            ' operations.
            Dim results() As Object = Me.Invoke("GetAddressDetails", New Object() {Request})
            ' The only return value, cast to XmlNode.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAddressDetailsAsync(ByVal Request As System.Xml.XmlNode)
            ' Shorthand overload without a userState.
            Me.GetAddressDetailsAsync(Request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAddressDetailsAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' First async call builds the callback; later calls reuse it.
            If (Me.GetAddressDetailsOperationCompleted Is Nothing) Then
                Me.GetAddressDetailsOperationCompleted = AddressOf Me.OnGetAddressDetailsOperationCompleted
            End If
            ' Returns at once; the reply comes through OnGetAddressDetailsOperationCompleted.
            Me.InvokeAsync("GetAddressDetails", New Object() {Request}, Me.GetAddressDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetAddressDetailsAsync.
        ''' </summary>
        Private Sub OnGetAddressDetailsOperationCompleted(ByVal arg As Object)
            ' No GetAddressDetailsCompleted subscriber means the reply is dropped.
            If (Not (Me.GetAddressDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome on as GetAddressDetailsCompletedEventArgs.
                RaiseEvent GetAddressDetailsCompleted(Me, New GetAddressDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadows the base member only to make it callable from outside; it cancels the
            ' pending async call that was started with this same userState object, so a call
            ' started with Nothing as userState cannot be targeted by a distinct key.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether a URL points at a local web server: the host must be localhost and the
        ''' port at least 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL returns False before any parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed URL, so such input
            ' raises an exception here rather than returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or a port below 1024, returns False.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddAssignProcedureToDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from the async call; only element 0, the returned XML node, is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create it; exception and cancelled go to the
        ''' base class, where Result checks them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept as given, so Result reads whatever the completion callback passed in.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or InvalidOperationException when it was cancelled, so handlers
                ' should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call; returns the service's reply node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteAssignProcedureToDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results; index 0 is the reply node.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, cancellation and userState go to AsyncCompletedEventArgs, and the result array is
        ''' kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Reading Result on a failed or cancelled call throws instead of returning.
                Me.RaiseExceptionIfNecessary
                ' The reply node, cast from the first result element.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAssignProceduresToDiagnosesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result array handed over by the completion callback.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only code in this assembly can construct it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Rethrows the stored error or the cancellation before any result is returned.
                Me.RaiseExceptionIfNecessary
                ' First element of the results, cast to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddClauseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the completed call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancelled flag and userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Guards Result so an error is surfaced rather than a Nothing or partial reply.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply node from index 0.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteClauseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Completion results, read through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor records the outcome that Result later checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' The reply node on success.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetClauseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array; element 0 is the returned node.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the outcome to the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' An error stored from the call is rethrown here, wrapped, when Result is read.
                Me.RaiseExceptionIfNecessary
                ' Cast of the first result to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetClausesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw completion results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Outcome details kept by the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Fails fast on error or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateClauseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result array supplied at completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Result throws rather than returning data from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' The reply from index 0.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw completion results for the call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Outcome stored in the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Checks Error and Cancelled before giving out the result.
                Me.RaiseExceptionIfNecessary
                ' Returns the first result as an XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Array of results, read at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor records the completion outcome.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws when the call did not complete successfully.
                Me.RaiseExceptionIfNecessary
                ' The reply node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Completion results kept for Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, cancellation and userState go to the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Rethrows a stored error or cancellation first.
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDiagnosesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from the service call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the outcome fields.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Reading Result after a failure throws instead of returning.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateDiagnosisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Completion results; only index 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Outcome passed to AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws on error or cancellation before any data is returned.
                Me.RaiseExceptionIfNecessary
                ' The reply node from the first element.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array from the completed call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps the exception, the flag and userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Guards against returning a result from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Returns the first result cast to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw completion results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Outcome recorded in the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the call errored or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' The service's reply node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array, read through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the completion outcome.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Surfaces a stored error or cancellation as an exception.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as an XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDocumentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results from the completed call; index 0 holds the reply node.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, cancellation and userState are kept by AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' As in the other event-args classes, Result throws rather than return data from a
                ' failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply node cast from the first result element.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
End Namespace
