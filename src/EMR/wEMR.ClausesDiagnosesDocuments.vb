' Wraps fifteen operations of one remote SOAP service as methods of a client proxy. One operation
' assigns procedures to diagnoses, and the rest add, delete, fetch or list clauses, diagnoses and
' documents; clauses and diagnoses also have an update. Every operation takes and returns a raw
' XmlNode, so the caller builds the request XML and reads the reply XML, and this class does not
' inspect either. Each operation follows the same pattern: a blocking method calls Invoke, and two
' Async overloads call InvokeAsync with a cached callback. That callback turns the base class's
' completion data into a per-operation Completed event. The cached delegate fields and the events
' are per instance, so concurrent async calls on one proxy share them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EMR
    
    Partial Public Class wEMR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first string is sent as the SOAPAction header. RequestNamespace and
        ''' ResponseNamespace name the namespace of the wrapper elements. With Literal use and
        ''' Wrapped style, the body is an element named after the operation that holds Request, and
        ''' the reply is read from the matching response wrapper. Changing any of these strings
        ''' breaks the match with what the server expects. The strings are split with &amp; only to
        ''' fit the line, and the joined text is what is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetAssignProceduresToDiagnoses", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssignProceduresToDiagnoses(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke blocks until the HTTP reply arrives and returns the return value followed by
            ' any out parameters. A SOAP fault from the server surfaces as a SoapException and a
            ' transport failure as a WebException, so on failure no node comes back at all.
            Dim results() As Object = Me.Invoke("GetAssignProceduresToDiagnoses", New Object() {Request})
            ' Element 0 is the return value, and with no out parameters it is the only element. If
            ' the reply's wrapper holds no result element the cast yields Nothing, so callers must
            ' allow for a null node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as the user state leaves UserState empty in the Completed event. Callers
        ''' who start several of these calls at once therefore cannot tell the replies apart by
        ''' state.
        ''' </summary>
        Public Overloads Sub GetAssignProceduresToDiagnosesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetAssignProceduresToDiagnosesAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once. The outcome arrives later through
        ''' GetAssignProceduresToDiagnosesCompleted, so a handler should be attached before this
        ''' call or the result is lost.
        ''' </summary>
        Public Overloads Sub GetAssignProceduresToDiagnosesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The callback delegate is created on first use and kept in a field, so later calls
            ' reuse the same instance instead of allocating a new delegate for each request.
            If (Me.GetAssignProceduresToDiagnosesOperationCompleted Is Nothing) Then
                Me.GetAssignProceduresToDiagnosesOperationCompleted = AddressOf Me.OnGetAssignProceduresToDiagnosesOperationCompleted
            End If
            ' InvokeAsync posts completion through the synchronization context captured at this
            ' call. For example, a call started on a Windows Forms UI thread has its callback, and
            ' so the event, run back on that thread.
            Me.InvokeAsync("GetAssignProceduresToDiagnoses", New Object() {Request}, Me.GetAssignProceduresToDiagnosesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion data and converts it into this operation's own
        ''' event arguments.
        ''' </summary>
        Private Sub OnGetAssignProceduresToDiagnosesOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the cast and allocation below are skipped. The reply,
            ' including any error, is then dropped without notice.
            If (Not (Me.GetAssignProceduresToDiagnosesCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so the cast matches
                ' for calls started by the method above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. Handlers should
                ' check Error and Cancelled before reading the results, because a failed or
                ' cancelled call carries no usable reply.
                RaiseEvent GetAssignProceduresToDiagnosesCompleted(Me, New GetAssignProceduresToDiagnosesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding as the previous operation. Only the last segment of the SOAPAction
        ''' differs, and it equals this method's name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/AddClause", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddClause(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The string must equal this method's name, because Invoke uses it to find the method
            ' and read the SOAP attribute above it. Renaming the method without changing the
            ' string makes the call fail at run time.
            Dim results() As Object = Me.Invoke("AddClause", New Object() {Request})
            ' The reply node is returned as received, so any status or identifier the service
            ' reports must be read from its XML by the caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Shorthand for the two-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub AddClauseAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddClauseAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddClauseAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' This check-then-assign is not locked. If two threads start their first AddClause
            ' call together, both may create a delegate, which is harmless since both target the
            ' same method.
            If (Me.AddClauseOperationCompleted Is Nothing) Then
                Me.AddClauseOperationCompleted = AddressOf Me.OnAddClauseOperationCompleted
            End If
            ' The Request node is captured in the parameter array now but serialized later on the
            ' worker. Changing the node before the call completes may change what is sent.
            Me.InvokeAsync("AddClause", New Object() {Request}, Me.AddClauseOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddClauseOperationCompleted(ByVal arg As Object)
            ' The field tested here is the hidden backing delegate of the AddClauseCompleted
            ' event. It is Nothing whenever no handler is attached.
            If (Not (Me.AddClauseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as the sender, so one handler can serve several proxy instances
                ' and tell them apart.
                RaiseEvent AddClauseCompleted(Me, New AddClauseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the DeleteClause action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/DeleteClause", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteClause(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' A fault returned for an unknown or already deleted item appears here as an
            ' exception, not as a returned node.
            Dim results() As Object = Me.Invoke("DeleteClause", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteClauseAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteClauseAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' A cancellation through the base class's CancelAsync, given this same userState, shows up
        ''' as Cancelled in the DeleteClauseCompleted event.
        ''' </summary>
        Public Overloads Sub DeleteClauseAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.DeleteClauseOperationCompleted Is Nothing) Then
                Me.DeleteClauseOperationCompleted = AddressOf Me.OnDeleteClauseOperationCompleted
            End If
            Me.InvokeAsync("DeleteClause", New Object() {Request}, Me.DeleteClauseOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteClauseOperationCompleted(ByVal arg As Object)
            ' Without a handler, a failed delete started asynchronously goes unreported.
            If (Not (Me.DeleteClauseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteClauseCompleted(Me, New DeleteClauseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetClause action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetClause", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClause(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Returns one reply node for the request. Which clause is fetched depends only on what
            ' the caller put into the Request XML.
            Dim results() As Object = Me.Invoke("GetClause", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetClauseAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetClauseAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call through this overload reaches the same event, so overlapping fetches need
        ''' distinct userState values to match replies to requests.
        ''' </summary>
        Public Overloads Sub GetClauseAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetClauseOperationCompleted Is Nothing) Then
                Me.GetClauseOperationCompleted = AddressOf Me.OnGetClauseOperationCompleted
            End If
            Me.InvokeAsync("GetClause", New Object() {Request}, Me.GetClauseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClauseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClauseCompletedEvent) Is Nothing) Then
                ' This is the same conversion as in the other completion handlers, with only the
                ' event-args type and event name differing.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClauseCompleted(Me, New GetClauseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetClauses action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetClauses", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClauses(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Whether the reply lists several clauses in one node, and in what shape, is defined
            ' by the service. The proxy returns the node without checking it.
            Dim results() As Object = Me.Invoke("GetClauses", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetClausesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetClausesAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetClausesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created once per proxy instance and then reused for every later
            ' GetClausesAsync call.
            If (Me.GetClausesOperationCompleted Is Nothing) Then
                Me.GetClausesOperationCompleted = AddressOf Me.OnGetClausesOperationCompleted
            End If
            Me.InvokeAsync("GetClauses", New Object() {Request}, Me.GetClausesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClausesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClausesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run on the context captured when the call started, so UI code can touch
                ' controls directly when the call began on the UI thread.
                RaiseEvent GetClausesCompleted(Me, New GetClausesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the UpdateClause action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/UpdateClause", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateClause(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' A blocking update, so a slow service holds the calling thread until the reply or the
            ' proxy's timeout.
            Dim results() As Object = Me.Invoke("UpdateClause", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateClauseAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateClauseAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the update without blocking, and the outcome is reported by
        ''' UpdateClauseCompleted.
        ''' </summary>
        Public Overloads Sub UpdateClauseAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateClauseOperationCompleted Is Nothing) Then
                Me.UpdateClauseOperationCompleted = AddressOf Me.OnUpdateClauseOperationCompleted
            End If
            Me.InvokeAsync("UpdateClause", New Object() {Request}, Me.UpdateClauseOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateClauseOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateClauseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Error passed here carries the same SoapException or WebException the
                ' blocking UpdateClause would have thrown.
                RaiseEvent UpdateClauseCompleted(Me, New UpdateClauseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the AddDiagnosis action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/AddDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The Request node is sent as the content of the wrapper element, so its root element
            ' and namespace must be what the service expects for AddDiagnosis.
            Dim results() As Object = Me.Invoke("AddDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddDiagnosisAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' If the delegate field is still Nothing, this first call creates the delegate, and later
        ''' calls reuse it.
        ''' </summary>
        Public Overloads Sub AddDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddDiagnosisOperationCompleted Is Nothing) Then
                Me.AddDiagnosisOperationCompleted = AddressOf Me.OnAddDiagnosisOperationCompleted
            End If
            Me.InvokeAsync("AddDiagnosis", New Object() {Request}, Me.AddDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddDiagnosisOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddDiagnosisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are built fresh for each completion, so a handler may keep them
                ' after it returns.
                RaiseEvent AddDiagnosisCompleted(Me, New AddDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the DeleteDiagnosis action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/DeleteDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Like every operation here, the single argument is wrapped in a one-element array,
            ' matching the method's one parameter.
            Dim results() As Object = Me.Invoke("DeleteDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteDiagnosisAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Pass a distinct userState for each outstanding delete so the handler can tell which
        ''' request finished.
        ''' </summary>
        Public Overloads Sub DeleteDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.DeleteDiagnosisOperationCompleted Is Nothing) Then
                Me.DeleteDiagnosisOperationCompleted = AddressOf Me.OnDeleteDiagnosisOperationCompleted
            End If
            Me.InvokeAsync("DeleteDiagnosis", New Object() {Request}, Me.DeleteDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteDiagnosisOperationCompleted(ByVal arg As Object)
            ' This checks for subscribers only when the reply comes back, so a handler attached
            ' after the call started still receives it.
            If (Not (Me.DeleteDiagnosisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteDiagnosisCompleted(Me, New DeleteDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetDiagnosis action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Blocks the calling thread, and on a UI thread this freezes the interface until the
            ' reply arrives, which the Async overloads avoid.
            Dim results() As Object = Me.Invoke("GetDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDiagnosisAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is shared by all GetDiagnosisAsync calls on this instance. Replies
        ''' are told apart by userState alone.
        ''' </summary>
        Public Overloads Sub GetDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetDiagnosisOperationCompleted Is Nothing) Then
                Me.GetDiagnosisOperationCompleted = AddressOf Me.OnGetDiagnosisOperationCompleted
            End If
            Me.InvokeAsync("GetDiagnosis", New Object() {Request}, Me.GetDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiagnosisOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiagnosisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised once for each completed call, whether it succeeded, failed or was
                ' cancelled.
                RaiseEvent GetDiagnosisCompleted(Me, New GetDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetDiagnoses action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetDiagnoses", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiagnoses(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Returns the whole reply as one node, and any filtering or paging depends only on
            ' what the Request XML asks for.
            Dim results() As Object = Me.Invoke("GetDiagnoses", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDiagnosesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDiagnosesAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Runs the list request in the background, and the reply arrives through
        ''' GetDiagnosesCompleted.
        ''' </summary>
        Public Overloads Sub GetDiagnosesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetDiagnosesOperationCompleted Is Nothing) Then
                Me.GetDiagnosesOperationCompleted = AddressOf Me.OnGetDiagnosesOperationCompleted
            End If
            Me.InvokeAsync("GetDiagnoses", New Object() {Request}, Me.GetDiagnosesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiagnosesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiagnosesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDiagnosesCompleted(Me, New GetDiagnosesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the UpdateDiagnosis action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/UpdateDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' A reply missing its result element makes this return Nothing, not throw, so the
            ' caller should test the node before reading it.
            Dim results() As Object = Me.Invoke("UpdateDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            Me.UpdateDiagnosisAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here is returned in the UpdateDiagnosisCompleted event's UserState.
        ''' </summary>
        Public Overloads Sub UpdateDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateDiagnosisOperationCompleted Is Nothing) Then
                Me.UpdateDiagnosisOperationCompleted = AddressOf Me.OnUpdateDiagnosisOperationCompleted
            End If
            Me.InvokeAsync("UpdateDiagnosis", New Object() {Request}, Me.UpdateDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateDiagnosisOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDiagnosisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDiagnosisCompleted(Me, New UpdateDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the AddDocument action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/AddDocument", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Document content travels inside the Request XML, so large documents make large
            ' request bodies, and the call blocks for the whole transfer.
            Dim results() As Object = Me.Invoke("AddDocument", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddDocumentAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddDocumentAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starting the upload this way keeps the caller free while the body is sent and the reply
        ''' awaited.
        ''' </summary>
        Public Overloads Sub AddDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddDocumentOperationCompleted Is Nothing) Then
                Me.AddDocumentOperationCompleted = AddressOf Me.OnAddDocumentOperationCompleted
            End If
            Me.InvokeAsync("AddDocument", New Object() {Request}, Me.AddDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddDocumentCompleted(Me, New AddDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the DeleteDocument action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/DeleteDocument", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the delete and returns the service's reply node, or throws on a fault or
            ' transport error.
            Dim results() As Object = Me.Invoke("DeleteDocument", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteDocumentAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteDocumentAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Cancelling through the base class's CancelAsync with this userState only stops the wait
        ''' here; whether the delete still took effect on the server is not shown.
        ''' </summary>
        Public Overloads Sub DeleteDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.DeleteDocumentOperationCompleted Is Nothing) Then
                Me.DeleteDocumentOperationCompleted = AddressOf Me.OnDeleteDocumentOperationCompleted
            End If
            Me.InvokeAsync("DeleteDocument", New Object() {Request}, Me.DeleteDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteDocumentCompleted(Me, New DeleteDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetDocument action segment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetDocument", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocument(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The fetched document comes back as a node inside the reply, with no typed wrapper,
            ' so the caller must know its XML shape.
            Dim results() As Object = Me.Invoke("GetDocument", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDocumentAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDocumentAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' A handler for GetDocumentCompleted should be attached before this call, because the
        ''' reply is dropped if none is present when it completes.
        ''' </summary>
        Public Overloads Sub GetDocumentAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetDocumentOperationCompleted Is Nothing) Then
                Me.GetDocumentOperationCompleted = AddressOf Me.OnGetDocumentOperationCompleted
            End If
            Me.InvokeAsync("GetDocument", New Object() {Request}, Me.GetDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentCompleted(Me, New GetDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding matches the other operations apart from the GetDocuments action segment.
        ''' This is the last operation in the class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/GetDocuments", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Reques"& _ 
            "t/EMR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocuments(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Lists documents as a single reply node. The proxy neither counts nor validates the
            ' entries.
            Dim results() As Object = Me.Invoke("GetDocuments", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDocumentsAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetDocumentsAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same lazy delegate caching as in every other Async overload here applies. Removing
        ''' the field assignment would make each call allocate a new callback.
        ''' </summary>
        Public Overloads Sub GetDocumentsAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetDocumentsOperationCompleted Is Nothing) Then
                Me.GetDocumentsOperationCompleted = AddressOf Me.OnGetDocumentsOperationCompleted
            End If
            Me.InvokeAsync("GetDocuments", New Object() {Request}, Me.GetDocumentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is the last of the fifteen completion handlers, and it follows the same
                ' pass-through of results, error, cancellation flag and user state.
                RaiseEvent GetDocumentsCompleted(Me, New GetDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
