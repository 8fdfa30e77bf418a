' SOAP client proxy that declares completion events for many service operations and implements two
' of them, adding and deleting a procedure-to-diagnosis assignment. Each operation is exposed as a
' blocking call and as an event-based asynchronous call. The blocking path sends the Request node
' through Invoke and returns the first result as an XmlNode. The asynchronous path creates a
' callback delegate once, stores it in a field, and hands it to InvokeAsync. When the call
' finishes, that callback repackages the outcome and raises the matching Completed event.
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
        ''' Completion events for asynchronous calls. A caller must attach a handler before starting
        ''' the matching Async call, because the callbacks shown raise their event only when a
        ''' handler exists.
        ''' </summary>
        Public Event DeleteGroupCompleted As DeleteGroupCompletedEventHandler
        
        Public Event GetGroupCompleted As GetGroupCompletedEventHandler
        
        Public Event GetGroupsCompleted As GetGroupsCompletedEventHandler
        
        Public Event UpdateGroupCompleted As UpdateGroupCompletedEventHandler
        
        Public Event AddTemplateCompleted As AddTemplateCompletedEventHandler
        
        Public Event DeleteTemplateCompleted As DeleteTemplateCompletedEventHandler
        
        Public Event GetTemplateCompleted As GetTemplateCompletedEventHandler
        
        Public Event GetTemplatesCompleted As GetTemplatesCompletedEventHandler
        
        Public Event UpdateTemplateCompleted As UpdateTemplateCompletedEventHandler
        
        Public Event AddUserCompleted As AddUserCompletedEventHandler
        
        Public Event DeleteUserCompleted As DeleteUserCompletedEventHandler
        
        Public Event GetUserCompleted As GetUserCompletedEventHandler
        
        Public Event GetUsersCompleted As GetUsersCompletedEventHandler
        
        Public Event GetUsersRolesCompleted As GetUsersRolesCompletedEventHandler
        
        Public Event UpdateUserCompleted As UpdateUserCompletedEventHandler
        
        Public Event GetDraftDocumentsCountCompleted As GetDraftDocumentsCountCompletedEventHandler
        
        Public Event GetTranscribedDocumentsCountCompleted As GetTranscribedDocumentsCountCompletedEventHandler
        
        Public Event GetPendingTranscribeDocumentsCountCompleted As GetPendingTranscribeDocumentsCountCompletedEventHandler
        
        Public Event GetReportCompleted As GetReportCompletedEventHandler
        
        Public Event GetAddressDetailsCompleted As GetAddressDetailsCompletedEventHandler
        
        ''' <summary>
        ''' The attribute fixes the SOAPAction header and the request and response namespaces. With
        ''' Wrapped style, Request travels inside an element named after the operation. With Literal
        ''' use, it is sent as-is rather than SOAP-encoded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR/01/AddAssignProcedureToDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01"& _ 
            "/Request/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddAssignProcedureToDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke blocks until the response arrives, and a server fault surfaces as an
            ' exception here. The string passed to it must match this method's name, since Invoke
            ' finds the SOAP mapping by that name. results(0) holds the single return value.
            Dim results() As Object = Me.Invoke("AddAssignProcedureToDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddAssignProcedureToDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            ' Passes Nothing as userState, so completion args for calls made through this overload
            ' carry no caller token.
            Me.AddAssignProcedureToDiagnosisAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub AddAssignProcedureToDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and reused for every later
            ' one, so no new delegate is allocated per call.
            If (Me.AddAssignProcedureToDiagnosisOperationCompleted Is Nothing) Then
                Me.AddAssignProcedureToDiagnosisOperationCompleted = AddressOf Me.OnAddAssignProcedureToDiagnosisOperationCompleted
            End If
            ' InvokeAsync returns at once. Results, errors and cancellation are delivered later to
            ' the stored callback rather than to this caller.
            Me.InvokeAsync("AddAssignProcedureToDiagnosis", New Object() {Request}, Me.AddAssignProcedureToDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddAssignProcedureToDiagnosisOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the outcome, including any error, is silently dropped.
            If (Not (Me.AddAssignProcedureToDiagnosisCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its completion data as InvokeCompletedEventArgs, so this cast
                ' matches what it supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array, Error, Cancelled flag and UserState are copied into the typed
                ' event args. A handler should check Error before reading the result.
                RaiseEvent AddAssignProcedureToDiagnosisCompleted(Me, New AddAssignProcedureToDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Follows the same blocking and asynchronous pattern as the add operation. Only the
        ''' operation name, action URI, delegate field and event differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/EMR/01/DeleteAssignProcedureToDiagnosis", RequestNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01"& _ 
            "/Request/EMR/01/", ResponseNamespace:="http://service.xmllegal.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Request/E"& _ 
            "MR/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteAssignProcedureToDiagnosis(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("DeleteAssignProcedureToDiagnosis", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteAssignProcedureToDiagnosisAsync(ByVal Request As System.Xml.XmlNode)
            Me.DeleteAssignProcedureToDiagnosisAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub DeleteAssignProcedureToDiagnosisAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.DeleteAssignProcedureToDiagnosisOperationCompleted Is Nothing) Then
                Me.DeleteAssignProcedureToDiagnosisOperationCompleted = AddressOf Me.OnDeleteAssignProcedureToDiagnosisOperationCompleted
            End If
            ' Shares the single stored delegate field set just above, so every delete call
            ' completes through the same callback.
            Me.InvokeAsync("DeleteAssignProcedureToDiagnosis", New Object() {Request}, Me.DeleteAssignProcedureToDiagnosisOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAssignProcedureToDiagnosisOperationCompleted(ByVal arg As Object)
            ' As with the add callback, a completed delete call with no attached handler leaves no
            ' trace.
            If (Not (Me.DeleteAssignProcedureToDiagnosisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteAssignProcedureToDiagnosisCompleted(Me, New DeleteAssignProcedureToDiagnosisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
