' Declares the handler signatures for completion events of asynchronous web service calls: four in
' the Audio namespace and seven in the EMR namespace. Each takes the object raising the event as
' sender and a per-operation arguments object as e, so a method can be attached only where its e
' type matches exactly.
Option Strict Off
Option Explicit On

Imports System.Web.Services

Namespace Audio
    
    ''' <summary>
    ''' The GeneratedCode attribute tags each delegate as produced by the System.Web.Services
    ''' tooling; it has no effect on how handlers are called.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddFileCompletedEventHandler(ByVal sender As Object, ByVal e As AddFileCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddFilesCompletedEventHandler(ByVal sender As Object, ByVal e As AddFilesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub GetFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesCompletedEventArgs)
    
End Namespace

Namespace EMR
    
    ''' <summary>
    ''' Both parameters are ByVal, but they are reference types, so a handler works on the same
    ''' arguments object the raiser passed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddAssignProcedureToDiagnosisCompletedEventHandler(ByVal sender As Object, ByVal e As AddAssignProcedureToDiagnosisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddClauseCompletedEventHandler(ByVal sender As Object, ByVal e As AddClauseCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddDiagnosisCompletedEventHandler(ByVal sender As Object, ByVal e As AddDiagnosisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As AddDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' e here is the AddDocumentTypeCompletedEventArgs class from CompletedEventArgs.vb, whose
    ''' Result throws when the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddDocumentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As AddDocumentTypeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddGroupCompletedEventHandler(ByVal sender As Object, ByVal e As AddGroupCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub AddOtherDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As AddOtherDocumentCompletedEventArgs)
    
End Namespace
