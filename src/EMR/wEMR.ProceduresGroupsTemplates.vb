' Wraps a remote SOAP web service for procedures, groups, templates and users, passing
' caller-built XML in and handing back the service's XML reply without parsing either. Every
' operation has the same set of members: a blocking function that calls Invoke, a one-argument
' async overload that forwards to a two-argument one, and a private completion callback that
' re-raises the base class's result as a typed Completed event. The only per-instance state these
' members touch is one lazily created callback delegate per operation and the handlers attached to
' each Completed event. Callers using the async path must attach a handler to the matching
' Completed event before starting the call, because a call that finishes with no handler attached
' is dropped, error included.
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
        ''' The SOAP action is the joined value of the two literal pieces, and it must match the
        ''' action the service publishes, or the server cannot dispatch the call. Literal use with
        ''' the wrapped style puts the Request node as the single child of a wrapper element named
        ''' after the operation, in the given request namespace, and unwraps the reply the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetProcedure", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProcedure(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke blocks the calling thread until the reply arrives or the call fails. It looks
            ' up the method whose name is passed to read this attribute, so the string
            ' "GetProcedure" must stay equal to this function's own name. A SOAP fault or
            ' transport error comes back as an exception, not as a return value.
            Dim results() As Object = Me.Invoke("GetProcedure", New Object() {Request})
            ' Results holds the return value followed by any ByRef values in order. With no ByRef
            ' parameters, index 0 is the only entry, and it is the reply node. CType of Nothing
            ' gives Nothing rather than throwing, so callers should test the node before reading
            ' it.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event carries no token for telling
        ''' overlapping GetProcedure calls apart.
        ''' </summary>
        Public Overloads Sub GetProcedureAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetProcedureAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetProcedureAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The callback delegate is built on the first async call and reused afterwards. Every
            ' GetProcedure call in flight on this instance shares the one field, and results are
            ' told apart only by userState.
            If (Me.GetProcedureOperationCompleted Is Nothing) Then
                Me.GetProcedureOperationCompleted = AddressOf Me.OnGetProcedureOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class captures the caller's synchronization
            ' context and later posts the callback there, so in a UI application the handler runs
            ' on the thread that started the call. A non-Nothing userState must differ from every
            ' call still pending on this instance, or the base class throws ArgumentException. The
            ' same token can be given to CancelAsync.
            Me.InvokeAsync("GetProcedure", New Object() {Request}, Me.GetProcedureOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an async GetProcedure call ends, whether it succeeded, failed or was
        ''' cancelled. It receives the base class's completion data typed as Object.
        ''' </summary>
        Private Sub OnGetProcedureOperationCompleted(ByVal arg As Object)
            ' GetProcedureCompletedEvent is the backing field the compiler makes for the
            ' GetProcedureCompleted event. When no handler is attached it is Nothing, so the
            ' outcome, including any error, is discarded without notice.
            If (Not (Me.GetProcedureCompletedEvent) Is Nothing) Then
                ' The argument is the value InvokeAsync hands to the delegate set up above, an
                ' InvokeCompletedEventArgs. Any other type passed here would throw
                ' InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' event arguments. Results may be Nothing when Error is set or Cancelled is true,
                ' so handlers should check those two before reading the reply.
                RaiseEvent GetProcedureCompleted(Me, New GetProcedureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request and response namespace as GetProcedure; only the last segment of the action
        ''' differs. Both the action and the wrapper element are keyed on the operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetProcedures", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProcedures(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the Request node under the GetProcedures operation and waits for the reply.
            ' This function knows nothing of the XML's shape, so building the request and reading
            ' the reply are left to the caller.
            Dim results() As Object = Me.Invoke("GetProcedures", New Object() {Request})
            ' Index 0 is the operation's return value, since there are no ByRef parameters to
            ' follow it.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with no userState. Two such calls started together
        ''' cannot be told apart in their completion events.
        ''' </summary>
        Public Overloads Sub GetProceduresAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetProceduresAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetProceduresAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The callback is set on the first use only. Later GetProceduresAsync calls reuse the
            ' same delegate.
            If (Me.GetProceduresOperationCompleted Is Nothing) Then
                Me.GetProceduresOperationCompleted = AddressOf Me.OnGetProceduresOperationCompleted
            End If
            ' The call starts and control returns before any reply. The outcome arrives later
            ' through OnGetProceduresOperationCompleted on the captured synchronization context.
            Me.InvokeAsync("GetProcedures", New Object() {Request}, Me.GetProceduresOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProceduresOperationCompleted(ByVal arg As Object)
            ' With no handler on GetProceduresCompleted, the outcome is dropped here.
            If (Not (Me.GetProceduresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged, so a handler sees the
                ' same exception the blocking GetProcedures would have thrown, stored in Error
                ' instead of raised.
                RaiseEvent GetProceduresCompleted(Me, New GetProceduresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action ends in UpdateProcedure. The request is still a raw XmlNode, so the field
        ''' layout of the update is whatever the caller builds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateProcedure", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateProcedure(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until the service answers. A failure reported by the service arrives as a
            ' thrown exception, so callers that must keep going after a failed update need their
            ' own handling around this call.
            Dim results() As Object = Me.Invoke("UpdateProcedure", New Object() {Request})
            ' Returns the reply node as sent back. No status inside it is checked here, so a reply
            ' that reports failure in its XML still returns normally.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts UpdateProcedure without a userState token.
        ''' </summary>
        Public Overloads Sub UpdateProcedureAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateProcedureAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateProcedureAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created lazily, once per instance, and shared by all UpdateProcedure
            ' async calls.
            If (Me.UpdateProcedureOperationCompleted Is Nothing) Then
                Me.UpdateProcedureOperationCompleted = AddressOf Me.OnUpdateProcedureOperationCompleted
            End If
            ' A userState still in use by another pending call on this client is rejected by the
            ' base class, so callers running several updates at once need a distinct token for
            ' each.
            Me.InvokeAsync("UpdateProcedure", New Object() {Request}, Me.UpdateProcedureOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateProcedureOperationCompleted(ByVal arg As Object)
            ' Drops the outcome when UpdateProcedureCompleted has no handler.
            If (Not (Me.UpdateProcedureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the untyped Results array and the error, cancel and token
                ' fields taken from the base class's completion data.
                RaiseEvent UpdateProcedureCompleted(Me, New UpdateProcedureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the first of the group operations. Its namespace and wrapper style are the same
        ''' as for the procedure operations, so only the action tail changes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddGroup", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddGroup(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the Request node as the AddGroup body and waits for the reply.
            Dim results() As Object = Me.Invoke("AddGroup", New Object() {Request})
            ' The reply node comes back as is. Any identifier the service assigns would have to be
            ' read from it by the caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddGroupAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddGroupAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddGroupAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Builds the completion callback on first use; afterwards it is reused.
            If (Me.AddGroupOperationCompleted Is Nothing) Then
                Me.AddGroupOperationCompleted = AddressOf Me.OnAddGroupOperationCompleted
            End If
            ' Returns at once. The result is delivered later through AddGroupCompleted.
            Me.InvokeAsync("AddGroup", New Object() {Request}, Me.AddGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddGroupOperationCompleted(ByVal arg As Object)
            ' No handler on AddGroupCompleted means the outcome is discarded.
            If (Not (Me.AddGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the four parts of the base-class result unchanged.
                RaiseEvent AddGroupCompleted(Me, New AddGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is DeleteGroup. The request layout that selects what to delete is set by
        ''' the caller's XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeleteGroup", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteGroup(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until the service replies. A fault is thrown as an exception.
            Dim results() As Object = Me.Invoke("DeleteGroup", New Object() {Request})
            ' Index 0 is the reply. Its content is not checked here.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteGroupAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteGroupAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteGroupAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created once and shared by all DeleteGroup async calls on this
            ' instance.
            If (Me.DeleteGroupOperationCompleted Is Nothing) Then
                Me.DeleteGroupOperationCompleted = AddressOf Me.OnDeleteGroupOperationCompleted
            End If
            ' A repeated non-Nothing userState that matches a call still pending makes the base
            ' class throw before anything is sent.
            Me.InvokeAsync("DeleteGroup", New Object() {Request}, Me.DeleteGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteGroupOperationCompleted(ByVal arg As Object)
            ' A completion with no handler on DeleteGroupCompleted is dropped.
            If (Not (Me.DeleteGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read Error and Cancelled from these args before relying on the reply.
                RaiseEvent DeleteGroupCompleted(Me, New DeleteGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same namespace and wrapped literal style; the action tail is GetGroup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetGroup", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroup(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks for the GetGroup reply.
            Dim results() As Object = Me.Invoke("GetGroup", New Object() {Request})
            ' Returns the reply node; CType leaves Nothing as Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetGroupAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetGroupAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetGroupAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Lazily creates the shared GetGroup callback delegate.
            If (Me.GetGroupOperationCompleted Is Nothing) Then
                Me.GetGroupOperationCompleted = AddressOf Me.OnGetGroupOperationCompleted
            End If
            ' Control returns before the reply. GetGroupCompleted reports the outcome on the
            ' captured context.
            Me.InvokeAsync("GetGroup", New Object() {Request}, Me.GetGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGroupOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetGroupCompleted has no handler.
            If (Not (Me.GetGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into GetGroupCompletedEventArgs.
                RaiseEvent GetGroupCompleted(Me, New GetGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is GetGroups; the wrapper element is named after it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetGroups", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroups(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks for the GetGroups reply. Any filtering or paging comes only from what the
            ' caller puts in Request.
            Dim results() As Object = Me.Invoke("GetGroups", New Object() {Request})
            ' Index 0 holds the whole reply as one node. Iterating its children is left to the
            ' caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetGroupsAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetGroupsAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetGroupsAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Creates the GetGroups callback once and reuses it.
            If (Me.GetGroupsOperationCompleted Is Nothing) Then
                Me.GetGroupsOperationCompleted = AddressOf Me.OnGetGroupsOperationCompleted
            End If
            ' Starts the call and returns. The outcome comes through GetGroupsCompleted.
            Me.InvokeAsync("GetGroups", New Object() {Request}, Me.GetGroupsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGroupsOperationCompleted(ByVal arg As Object)
            ' Drops the outcome if no handler is attached.
            If (Not (Me.GetGroupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the base-class result fields unchanged.
                RaiseEvent GetGroupsCompleted(Me, New GetGroupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is UpdateGroup, in the same request and response namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateGroup", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR"& _ 
            "/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGroup(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until the service answers UpdateGroup. A fault is thrown.
            Dim results() As Object = Me.Invoke("UpdateGroup", New Object() {Request})
            ' Returns the reply node unchecked.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateGroupAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateGroupAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateGroupAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The shared UpdateGroup callback is set on first use.
            If (Me.UpdateGroupOperationCompleted Is Nothing) Then
                Me.UpdateGroupOperationCompleted = AddressOf Me.OnUpdateGroupOperationCompleted
            End If
            ' The userState must be unique among calls still pending on this instance when it is
            ' not Nothing.
            Me.InvokeAsync("UpdateGroup", New Object() {Request}, Me.UpdateGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateGroupOperationCompleted(ByVal arg As Object)
            ' A completion with no handler on UpdateGroupCompleted is discarded.
            If (Not (Me.UpdateGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the reply, error, cancel flag and token.
                RaiseEvent UpdateGroupCompleted(Me, New UpdateGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The namespace literals here split at a different point ("E" then "MR/01/"), but the
        ''' joined value is identical to the one the procedure and group operations use. Only the
        ''' concatenated result reaches the serializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddTemplate", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddTemplate(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the caller's template XML under AddTemplate and blocks for the reply.
            Dim results() As Object = Me.Invoke("AddTemplate", New Object() {Request})
            ' Returns index 0, the reply node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddTemplateAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddTemplateAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddTemplateAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Creates the AddTemplate callback delegate once per instance.
            If (Me.AddTemplateOperationCompleted Is Nothing) Then
                Me.AddTemplateOperationCompleted = AddressOf Me.OnAddTemplateOperationCompleted
            End If
            ' Returns before the reply. AddTemplateCompleted reports the outcome.
            Me.InvokeAsync("AddTemplate", New Object() {Request}, Me.AddTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddTemplateOperationCompleted(ByVal arg As Object)
            ' Without a handler on AddTemplateCompleted, the outcome is lost.
            If (Not (Me.AddTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the four base-class result fields into the typed args.
                RaiseEvent AddTemplateCompleted(Me, New AddTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is DeleteTemplate; the joined namespace is the same as for the other
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeleteTemplate", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteTemplate(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until DeleteTemplate answers. A fault is thrown.
            Dim results() As Object = Me.Invoke("DeleteTemplate", New Object() {Request})
            ' Returns the reply node without checking it.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteTemplateAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteTemplateAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteTemplateAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Lazily creates the shared DeleteTemplate callback.
            If (Me.DeleteTemplateOperationCompleted Is Nothing) Then
                Me.DeleteTemplateOperationCompleted = AddressOf Me.OnDeleteTemplateOperationCompleted
            End If
            ' Starts the call and returns. A repeated pending userState is rejected.
            Me.InvokeAsync("DeleteTemplate", New Object() {Request}, Me.DeleteTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteTemplateOperationCompleted(ByVal arg As Object)
            ' No handler means the outcome is discarded.
            If (Not (Me.DeleteTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DeleteTemplateCompleted with the copied result fields.
                RaiseEvent DeleteTemplateCompleted(Me, New DeleteTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is GetTemplate; the wrapper element is named after it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetTemplate", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplate(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks for the GetTemplate reply.
            Dim results() As Object = Me.Invoke("GetTemplate", New Object() {Request})
            ' Index 0 is the reply node. Nothing stays Nothing through CType.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTemplateAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetTemplateAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Creates the GetTemplate callback once and reuses it.
            If (Me.GetTemplateOperationCompleted Is Nothing) Then
                Me.GetTemplateOperationCompleted = AddressOf Me.OnGetTemplateOperationCompleted
            End If
            ' Returns at once. The reply arrives through GetTemplateCompleted on the captured
            ' context.
            Me.InvokeAsync("GetTemplate", New Object() {Request}, Me.GetTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.GetTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState unchanged.
                RaiseEvent GetTemplateCompleted(Me, New GetTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is GetTemplates, in the same namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetTemplates", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplates(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks for the GetTemplates reply. Any selection criteria come only from the
            ' caller's Request XML.
            Dim results() As Object = Me.Invoke("GetTemplates", New Object() {Request})
            ' Returns the whole reply as one node for the caller to walk.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTemplatesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetTemplatesAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplatesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The shared GetTemplates callback is created on first use.
            If (Me.GetTemplatesOperationCompleted Is Nothing) Then
                Me.GetTemplatesOperationCompleted = AddressOf Me.OnGetTemplatesOperationCompleted
            End If
            ' Starts the call and returns before the reply.
            Me.InvokeAsync("GetTemplates", New Object() {Request}, Me.GetTemplatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplatesOperationCompleted(ByVal arg As Object)
            ' Drops the outcome if GetTemplatesCompleted has no handler.
            If (Not (Me.GetTemplatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the base-class result fields into the typed args.
                RaiseEvent GetTemplatesCompleted(Me, New GetTemplatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is UpdateTemplate; the request and response namespaces match the other
        ''' template operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/UpdateTemplate", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateTemplate(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until UpdateTemplate answers. A service fault is thrown as an exception.
            Dim results() As Object = Me.Invoke("UpdateTemplate", New Object() {Request})
            ' Returns the reply node. A failure reported inside its XML is not detected here.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateTemplateAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateTemplateAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub UpdateTemplateAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Creates the UpdateTemplate callback once per instance.
            If (Me.UpdateTemplateOperationCompleted Is Nothing) Then
                Me.UpdateTemplateOperationCompleted = AddressOf Me.OnUpdateTemplateOperationCompleted
            End If
            ' A non-Nothing userState must not match a call still pending on this client.
            Me.InvokeAsync("UpdateTemplate", New Object() {Request}, Me.UpdateTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateTemplateOperationCompleted(ByVal arg As Object)
            ' Without a handler on UpdateTemplateCompleted, the outcome is discarded.
            If (Not (Me.UpdateTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UpdateTemplateCompleted with the copied result fields.
                RaiseEvent UpdateTemplateCompleted(Me, New UpdateTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the first of the user operations. Its namespace is the same joined value, and
        ''' the action tail is AddUser.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/AddUser", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddUser(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the caller's user XML under AddUser and blocks for the reply.
            Dim results() As Object = Me.Invoke("AddUser", New Object() {Request})
            ' Returns index 0, the reply node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddUserAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddUserAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddUserAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Lazily creates the shared AddUser callback.
            If (Me.AddUserOperationCompleted Is Nothing) Then
                Me.AddUserOperationCompleted = AddressOf Me.OnAddUserOperationCompleted
            End If
            ' Returns at once. AddUserCompleted reports the outcome.
            Me.InvokeAsync("AddUser", New Object() {Request}, Me.AddUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddUserOperationCompleted(ByVal arg As Object)
            ' No handler means the outcome is dropped.
            If (Not (Me.AddUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into AddUserCompletedEventArgs.
                RaiseEvent AddUserCompleted(Me, New AddUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is DeleteUser; the wrapped literal style is the same as for the other
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/DeleteUser", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteUser(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks until DeleteUser replies. A fault is thrown.
            Dim results() As Object = Me.Invoke("DeleteUser", New Object() {Request})
            ' Returns the reply node unchecked.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteUserAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteUserAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteUserAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' Creates the DeleteUser callback once and reuses it.
            If (Me.DeleteUserOperationCompleted Is Nothing) Then
                Me.DeleteUserOperationCompleted = AddressOf Me.OnDeleteUserOperationCompleted
            End If
            ' Starts the call and returns. A pending duplicate userState is rejected by the base
            ' class.
            Me.InvokeAsync("DeleteUser", New Object() {Request}, Me.DeleteUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteUserOperationCompleted(ByVal arg As Object)
            ' Skips raising when DeleteUserCompleted has no handler.
            If (Not (Me.DeleteUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the four result fields unchanged.
                RaiseEvent DeleteUserCompleted(Me, New DeleteUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action tail is GetUser; the wrapper element is named after it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Req"& _ 
            "uest/EMR/01/GetUser", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUser(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks for the GetUser reply.
            Dim results() As Object = Me.Invoke("GetUser", New Object() {Request})
            ' Returns index 0; Nothing passes through CType as Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetUserAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetUserAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetUserAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' On first use, the GetUser callback field is set to OnGetUserOperationCompleted and
            ' then reused for later calls.
            If (Me.GetUserOperationCompleted Is Nothing) Then
                Me.GetUserOperationCompleted = AddressOf Me.OnGetUserOperationCompleted
            End If
            ' Returns before the reply. The delegate set above runs on the captured
            ' synchronization context when the call ends.
            Me.InvokeAsync("GetUser", New Object() {Request}, Me.GetUserOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
