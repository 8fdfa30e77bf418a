' Extends the wEMR SOAP client with fifteen remote operations on documents, document types,
' patients and procedures. Each operation sends one caller-built XmlNode as its request and gets
' one XmlNode back. Every operation has the same four parts: a blocking function that calls the
' base Invoke, a one-argument async overload that forwards with a Nothing user state, a
' two-argument async overload that caches a completion delegate and calls InvokeAsync, and a
' private handler that turns the framework's InvokeCompletedEventArgs into an event for that
' operation. The cached delegate fields and the events are per-instance state shared by every
' async call of the same operation. No XML is built or checked here, so the caller decides the
' shape of each Request.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EMR
    
    Partial Public Class wEMR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the serializer puts Request inside a wrapper
        ''' element named after the method in the request namespace, and reads the reply out of a
        ''' wrapper in the response namespace. The first string becomes the SOAPAction header the
        ''' service routes on, so it must match the service contract exactly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateDocument", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke blocks the calling thread until the reply arrives or the call fails. The base
            ' class uses the name string to find this method's SOAP metadata, so it must stay
            ' identical to the function name. A SOAP fault is thrown as SoapException and an HTTP
            ' failure as WebException.
            Dim results() As Object = Me.Invoke("UpdateDocument", New Object() {Request})
            ' Index 0 of the results array holds the deserialized return value. CType passes
            ' Nothing through unchanged, so callers should check the returned node before reading
            ' from it.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' With a Nothing user state, the completed event cannot tell this call apart from other
        ''' outstanding UpdateDocument calls. Use the two-argument form when calls may overlap.
        ''' </summary>
        Public Overloads Sub UpdateDocumentAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateDocumentAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The completion delegate is created on first use and reused for every later call, so
            ' one delegate serves all UpdateDocumentAsync calls on this instance. Nothing here
            ' resets the field.
            If (Me.UpdateDocumentOperationCompleted Is Nothing) Then
                Me.UpdateDocumentOperationCompleted = AddressOf Me.OnUpdateDocumentOperationCompleted
            End If
            ' InvokeAsync returns at once. The framework later calls the cached delegate through
            ' the synchronization context captured at this call, so under a UI or ASP.NET context
            ' the event arrives on that context. userState comes back unchanged in the event args.
            Me.InvokeAsync("UpdateDocument", New Object() {Request}, Me.UpdateDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous request ends, whether it succeeded, failed or was cancelled.
        ''' arg carries the framework's InvokeCompletedEventArgs for that call.
        ''' </summary>
        Private Sub OnUpdateDocumentOperationCompleted(ByVal arg As Object)
            ' UpdateDocumentCompletedEvent is the backing field VB generates for the
            ' UpdateDocumentCompleted event. Testing it skips building event args when nobody has
            ' subscribed, since RaiseEvent would do nothing in that case anyway.
            If (Not (Me.UpdateDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed on together with Error, Cancelled and UserState.
                ' Handlers should check Error and Cancelled before reading any result.
                RaiseEvent UpdateDocumentCompleted(Me, New UpdateDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding as UpdateDocument; only the action suffix differs. That suffix,
        ''' the function name and the strings passed to Invoke and InvokeAsync below must all agree.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddOtherDocument", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddOtherDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' A failure on the server or on the network is thrown here rather than returned, so
            ' synchronous callers need their own error handling around this call.
            Dim results() As Object = Me.Invoke("AddOtherDocument", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddOtherDocumentAsync(ByVal Request As System.Xml.XmlNode)
            ' Forwards to the two-argument overload, so both entry points share one completion
            ' path and one event.
            Me.AddOtherDocumentAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddOtherDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' AddOtherDocumentOperationCompleted is kept apart from the other operations'
            ' delegates. Each operation's completions therefore reach only its own handler and
            ' event.
            If (Me.AddOtherDocumentOperationCompleted Is Nothing) Then
                Me.AddOtherDocumentOperationCompleted = AddressOf Me.OnAddOtherDocumentOperationCompleted
            End If
            Me.InvokeAsync("AddOtherDocument", New Object() {Request}, Me.AddOtherDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddOtherDocumentOperationCompleted(ByVal arg As Object)
            ' When no handler is attached to AddOtherDocumentCompleted, the outcome of the call is
            ' dropped without notice, and that includes any Error it carried.
            If (Not (Me.AddOtherDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new args object is built for each completion, so handlers may keep a reference
                ' to it after they return.
                RaiseEvent AddOtherDocumentCompleted(Me, New AddOtherDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Routes UpdateOtherDocument through the same wrapped literal binding. If this function is
        ''' renamed, the Invoke and InvokeAsync strings must change with it, or the base class
        ''' cannot resolve the method at runtime.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateOtherDocument", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateOtherDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The one-element array mirrors the single ByVal parameter. Adding a parameter to the
            ' signature means adding it to this array, in the same position.
            Dim results() As Object = Me.Invoke("UpdateOtherDocument", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateOtherDocumentAsync(ByVal Request As System.Xml.XmlNode)
            ' Equivalent to calling the two-argument overload with userState set to Nothing.
            Me.UpdateOtherDocumentAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateOtherDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The check and the assignment are not locked, so two threads making the first call at
            ' the same moment may each create a delegate. Either one works, because both point at
            ' the same handler.
            If (Me.UpdateOtherDocumentOperationCompleted Is Nothing) Then
                Me.UpdateOtherDocumentOperationCompleted = AddressOf Me.OnUpdateOtherDocumentOperationCompleted
            End If
            Me.InvokeAsync("UpdateOtherDocument", New Object() {Request}, Me.UpdateOtherDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateOtherDocumentOperationCompleted(ByVal arg As Object)
            ' The handler body stays inside this test, so the cast below only runs when someone is
            ' listening.
            If (Not (Me.UpdateOtherDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The arguments go to UpdateOtherDocumentCompletedEventArgs in the same order
                ' InvokeCompletedEventArgs exposes them: results, error, cancelled flag, user
                ' state.
                RaiseEvent UpdateOtherDocumentCompleted(Me, New UpdateOtherDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AddDocumentType shares the namespaces of every other operation in this class; only the
        ''' action string distinguishes it on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddDocumentType", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddDocumentType(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Returns whatever reply node the service sends. No status inside the reply is
            ' interpreted here, so the caller must read success or failure out of the XML itself.
            Dim results() As Object = Me.Invoke("AddDocumentType", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddDocumentTypeAsync(ByVal Request As System.Xml.XmlNode)
            ' Passing Nothing as the state means the event args of this call carry Nothing in
            ' UserState.
            Me.AddDocumentTypeAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddDocumentTypeAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The first asynchronous AddDocumentType call on an instance creates the callback;
            ' later calls skip straight to InvokeAsync.
            If (Me.AddDocumentTypeOperationCompleted Is Nothing) Then
                Me.AddDocumentTypeOperationCompleted = AddressOf Me.OnAddDocumentTypeOperationCompleted
            End If
            ' Calling CancelAsync on this instance with the same userState ends the call with
            ' Cancelled set in the event args, and no result is delivered.
            Me.InvokeAsync("AddDocumentType", New Object() {Request}, Me.AddDocumentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddDocumentTypeOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the completion is dropped here, so fire-and-forget calls never
            ' surface their errors.
            If (Not (Me.AddDocumentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed to handlers is this proxy instance, so one handler can serve
                ' several proxies and tell them apart.
                RaiseEvent AddDocumentTypeCompleted(Me, New AddDocumentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DeleteDocumentType uses the same literal, wrapped binding, so its request travels as the
        ''' single wrapped element built from Request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeleteDocumentType", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteDocumentType(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The call blocks for the full round trip, so the proxy's Timeout applies. When it
            ' runs out, the base class throws instead of returning a node.
            Dim results() As Object = Me.Invoke("DeleteDocumentType", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteDocumentTypeAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteDocumentTypeAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteDocumentTypeAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The cached delegate belongs to this instance. A second proxy instance builds its own
            ' on its first DeleteDocumentType call.
            If (Me.DeleteDocumentTypeOperationCompleted Is Nothing) Then
                Me.DeleteDocumentTypeOperationCompleted = AddressOf Me.OnDeleteDocumentTypeOperationCompleted
            End If
            ' The request array is built fresh for each call, so concurrent calls never share a
            ' parameter array.
            Me.InvokeAsync("DeleteDocumentType", New Object() {Request}, Me.DeleteDocumentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteDocumentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteDocumentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied from the framework's args as they are, so a
                ' cancelled call still reaches handlers and is told apart only by the flag.
                RaiseEvent DeleteDocumentTypeCompleted(Me, New DeleteDocumentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetDocumentType is a read operation, but the binding still sends a full SOAP request
        ''' whose body the caller builds in Request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetDocumentType", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentType(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetDocumentType", New Object() {Request})
            ' A cast failure here would surface as InvalidCastException from the caller's own
            ' call, after the request has already completed on the server.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDocumentTypeAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDocumentTypeAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetDocumentTypeAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' As with the other operations, the delegate is created once and then reused for every
            ' call.
            If (Me.GetDocumentTypeOperationCompleted Is Nothing) Then
                Me.GetDocumentTypeOperationCompleted = AddressOf Me.OnGetDocumentTypeOperationCompleted
            End If
            ' The operation name passed here must match the attributed function name
            ' GetDocumentType, or the asynchronous call fails while the synchronous one still
            ' works.
            Me.InvokeAsync("GetDocumentType", New Object() {Request}, Me.GetDocumentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentTypeOperationCompleted(ByVal arg As Object)
            ' GetDocumentTypeCompletedEvent is Nothing until the first handler is added with
            ' AddHandler or a Handles clause.
            If (Not (Me.GetDocumentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentTypeCompleted(Me, New GetDocumentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetDocumentTypes differs from GetDocumentType only in the action name. Both take and
        ''' return a single XmlNode, and any list of entries lives inside the XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetDocumentTypes", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentTypes(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetDocumentTypes", New Object() {Request})
            ' The whole reply comes back as one node; walking any list of entries inside it is
            ' left to the caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDocumentTypesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDocumentTypesAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetDocumentTypesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate for the plural operation is separate from the one for GetDocumentType,
            ' so their events never cross.
            If (Me.GetDocumentTypesOperationCompleted Is Nothing) Then
                Me.GetDocumentTypesOperationCompleted = AddressOf Me.OnGetDocumentTypesOperationCompleted
            End If
            Me.InvokeAsync("GetDocumentTypes", New Object() {Request}, Me.GetDocumentTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentTypesOperationCompleted(ByVal arg As Object)
            ' Handlers attached to GetDocumentTypesCompleted receive only the plural operation's
            ' completions.
            If (Not (Me.GetDocumentTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentTypesCompleted(Me, New GetDocumentTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UpdateDocumentType follows the same binding as the other document type calls. Only the
        ''' action suffix selects the service operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateDocumentType", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDocumentType(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Same blocking pattern: one request element goes out, the first result comes back,
            ' and errors are thrown.
            Dim results() As Object = Me.Invoke("UpdateDocumentType", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateDocumentTypeAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateDocumentTypeAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDocumentTypeAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The lazy creation keeps construction of the proxy free of per-operation setup;
            ' delegates appear only for operations actually called asynchronously.
            If (Me.UpdateDocumentTypeOperationCompleted Is Nothing) Then
                Me.UpdateDocumentTypeOperationCompleted = AddressOf Me.OnUpdateDocumentTypeOperationCompleted
            End If
            ' The event for this call is raised later, possibly after other UpdateDocumentType
            ' calls started afterward have already finished, so handlers should match results
            ' through userState.
            Me.InvokeAsync("UpdateDocumentType", New Object() {Request}, Me.UpdateDocumentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateDocumentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDocumentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDocumentTypeCompleted(Me, New UpdateDocumentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AddPatient opens the patient operations; they use the same binding and differ only in
        ''' their action names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddPatient", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPatient(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The patient data travels only inside Request, so this method adds no fields and
            ' checks nothing about the node.
            Dim results() As Object = Me.Invoke("AddPatient", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddPatientAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddPatientAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddPatientAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The check against Nothing is what makes the creation run once. Setting the field
            ' back to Nothing elsewhere would only cause a new delegate to be created.
            If (Me.AddPatientOperationCompleted Is Nothing) Then
                Me.AddPatientOperationCompleted = AddressOf Me.OnAddPatientOperationCompleted
            End If
            ' The call is queued and this method returns before any network traffic has finished.
            ' The result arrives only through AddPatientCompleted.
            Me.InvokeAsync("AddPatient", New Object() {Request}, Me.AddPatientOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are created on the completion path, after the cast; an arg that
                ' is not InvokeCompletedEventArgs would throw InvalidCastException here.
                RaiseEvent AddPatientCompleted(Me, New AddPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DeletePatient shares the request and response namespaces with all the other operations
        ''' in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeletePatient", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletePatient(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The reply node is returned as is; whether a delete took effect can only be read from
            ' its content.
            Dim results() As Object = Me.Invoke("DeletePatient", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeletePatientAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeletePatientAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeletePatientAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Each call to DeletePatientAsync reuses the delegate created on the first one.
            If (Me.DeletePatientOperationCompleted Is Nothing) Then
                Me.DeletePatientOperationCompleted = AddressOf Me.OnDeletePatientOperationCompleted
            End If
            Me.InvokeAsync("DeletePatient", New Object() {Request}, Me.DeletePatientOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeletePatientOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the framework still finishes the call and this handler simply
            ' returns.
            If (Not (Me.DeletePatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeletePatientCompleted(Me, New DeletePatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetPatient and GetPatients are two distinct service operations, selected only by their
        ''' action strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetPatient", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPatient(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Because Request is an untyped node, a malformed request is caught only by the
            ' service, which reports it back as a fault that is thrown here.
            Dim results() As Object = Me.Invoke("GetPatient", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetPatientAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetPatientAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetPatientAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' GetPatientOperationCompleted stays set for the lifetime of the instance once
            ' created.
            If (Me.GetPatientOperationCompleted Is Nothing) Then
                Me.GetPatientOperationCompleted = AddressOf Me.OnGetPatientOperationCompleted
            End If
            Me.InvokeAsync("GetPatient", New Object() {Request}, Me.GetPatientOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a handler match this completion to the GetPatientAsync call that
                ' started it when several are outstanding.
                RaiseEvent GetPatientCompleted(Me, New GetPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetPatients returns a single node like every other operation here; the number of
        ''' patients in it is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetPatients", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPatients(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Large replies are read fully before Invoke returns, since the whole response is
            ' deserialized into the returned node.
            Dim results() As Object = Me.Invoke("GetPatients", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetPatientsAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetPatientsAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetPatientsAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' As elsewhere, the callback field is checked and filled without locking; a duplicate
            ' delegate is harmless because both target the same handler.
            If (Me.GetPatientsOperationCompleted Is Nothing) Then
                Me.GetPatientsOperationCompleted = AddressOf Me.OnGetPatientsOperationCompleted
            End If
            Me.InvokeAsync("GetPatients", New Object() {Request}, Me.GetPatientsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPatientsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPatientsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed as the whole array, not as element 0. What the handler
                ' receives depends on how GetPatientsCompletedEventArgs reads that array.
                RaiseEvent GetPatientsCompleted(Me, New GetPatientsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UpdatePatient uses the same literal, wrapped binding, so the Request element is sent as
        ''' the operation's only parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdatePatient", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePatient(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The parameter array and the return index are fixed by the single-parameter,
            ' single-result signature. Changing either signature means changing both lines.
            Dim results() As Object = Me.Invoke("UpdatePatient", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdatePatientAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdatePatientAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdatePatientAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' One delegate per operation per instance: UpdatePatient completions never reach the
            ' handlers of the other patient calls.
            If (Me.UpdatePatientOperationCompleted Is Nothing) Then
                Me.UpdatePatientOperationCompleted = AddressOf Me.OnUpdatePatientOperationCompleted
            End If
            Me.InvokeAsync("UpdatePatient", New Object() {Request}, Me.UpdatePatientOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only this handler raises UpdatePatientCompleted, so subscribers see only
                ' asynchronous UpdatePatient results, never synchronous ones.
                RaiseEvent UpdatePatientCompleted(Me, New UpdatePatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AddProcedure starts the procedure operations, which keep the same binding as the rest of
        ''' this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddProcedure", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddProcedure(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The synchronous form returns the reply node or throws; it never raises
            ' AddProcedureCompleted.
            Dim results() As Object = Me.Invoke("AddProcedure", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddProcedureAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddProcedureAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddProcedureAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The first asynchronous AddProcedure call sets the callback; every later call reuses
            ' it.
            If (Me.AddProcedureOperationCompleted Is Nothing) Then
                Me.AddProcedureOperationCompleted = AddressOf Me.OnAddProcedureOperationCompleted
            End If
            ' userState is kept by the framework until completion and handed back untouched. It is
            ' not sent to the service.
            Me.InvokeAsync("AddProcedure", New Object() {Request}, Me.AddProcedureOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddProcedureOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddProcedureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run on the context captured when AddProcedureAsync was called, not
                ' necessarily on the thread that called it.
                RaiseEvent AddProcedureCompleted(Me, New AddProcedureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DeleteProcedure is the last operation here. Its action suffix must match the service
        ''' operation of the same name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeleteProcedure", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteProcedure(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Like the other deletes, the result is the service's reply node, so confirming the
            ' delete means reading that reply.
            Dim results() As Object = Me.Invoke("DeleteProcedure", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteProcedureAsync(ByVal Request As System.Xml.XmlNode)
            ' Shorthand for the two-argument call with no user state; overlapping calls then
            ' cannot be told apart in the event.
            Me.DeleteProcedureAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteProcedureAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created only when this operation is first called asynchronously on
            ' the instance.
            If (Me.DeleteProcedureOperationCompleted Is Nothing) Then
                Me.DeleteProcedureOperationCompleted = AddressOf Me.OnDeleteProcedureOperationCompleted
            End If
            ' The result, error or cancellation of this call reaches callers only through
            ' DeleteProcedureCompleted.
            Me.InvokeAsync("DeleteProcedure", New Object() {Request}, Me.DeleteProcedureOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteProcedureOperationCompleted(ByVal arg As Object)
            ' Skipping the args allocation when there are no subscribers mirrors every other
            ' completion handler in this class.
            If (Not (Me.DeleteProcedureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The framework's fields are copied into the operation-specific args in the same
                ' order as for the other fourteen operations.
                RaiseEvent DeleteProcedureCompleted(Me, New DeleteProcedureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class
    
End Namespace
