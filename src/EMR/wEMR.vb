' Defines a SOAP client class that extends SoapHttpClientProtocol, so its calls travel over HTTP
' to the endpoint held in Url under the binding named wEMRSoap. The constructor reads the endpoint
' from application settings and picks the starting credential mode. The shadowed Url and
' UseDefaultCredentials properties then cooperate through the private
' useDefaultCredentialsSetExplicitly flag. That flag lets default credentials switch on
' automatically for a local file-system endpoint and off again when the endpoint moves elsewhere,
' without overriding a choice the caller made. Per-operation SendOrPostCallback fields and
' Completed events are declared for entities such as diagnoses, documents, patients, procedures,
' templates and users.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EMR
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute,  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wEMRSoap", [Namespace]:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _
        "quest/EMR/01/")>  _
    Partial Public Class wEMR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One SendOrPostCallback field is declared per remote operation, grouped by entity through
        ''' the Add, Delete, Get and Update naming; each can hold a delegate suited to posting onto
        ''' a synchronization context.
        ''' </summary>
        Private AddAssignProcedureToDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAssignProcedureToDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAssignProceduresToDiagnosesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddClauseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteClauseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClauseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClausesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateClauseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDiagnosesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDiagnosisOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddOtherDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateOtherDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddDocumentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDocumentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDocumentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeletePatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPatientsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddProcedureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteProcedureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProcedureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProceduresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateProcedureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUsersRolesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDraftDocumentsCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTranscribedDocumentsCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPendingTranscribeDocumentsCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAddressDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when UseDefaultCredentials counts as the caller's choice, False when it was only
        ''' set automatically for a local endpoint; the Url setter reads it to decide whether it may
        ''' turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application's settings, so the target server can change
            ' through configuration. The assignment runs through the shadowed Url setter below.
            Me.Url = Global.CoreAudio.My.MySettings.Default.CoreAudio_EMR_wEMR
            ' For a local file-system endpoint, default credentials are turned on and the flag is
            ' then reset to False. The reset is needed because the shadowed UseDefaultCredentials
            ' setter has just marked the flag True, and False keeps the choice revocable by a
            ' later Url change.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint counts as an explicit setting, so later Url changes leave the
                ' credential mode as it is.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property shadows rather than overrides the base Url, so the credential logic runs
        ''' only when the property is reached through a wEMR-typed reference.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three conditions hold: the current
                ' endpoint is local, the flag is False, and the new endpoint is not local.
                ' Example: an instance built against a local URL has the flag False, so assigning
                ' a remote URL sets UseDefaultCredentials to False. If the caller had assigned
                ' UseDefaultCredentials itself, that value would be kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly so the flag stays False rather than being marked
                    ' explicit by the shadowed setter.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check must test the old
                ' value still held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this shadows the base property, so an assignment made through a base-class
        ''' reference skips the flag update.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, marks the mode as the caller's, and
                ' from then on the Url setter never changes it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each operation gets its own completion event with its own delegate type, so a subscriber
        ''' can listen to one operation's outcome alone.
        ''' </summary>
        Public Event AddAssignProcedureToDiagnosisCompleted As AddAssignProcedureToDiagnosisCompletedEventHandler
        
        Public Event DeleteAssignProcedureToDiagnosisCompleted As DeleteAssignProcedureToDiagnosisCompletedEventHandler
        
        Public Event GetAssignProceduresToDiagnosesCompleted As GetAssignProceduresToDiagnosesCompletedEventHandler
        
        Public Event AddClauseCompleted As AddClauseCompletedEventHandler
        
        Public Event DeleteClauseCompleted As DeleteClauseCompletedEventHandler
        
        Public Event GetClauseCompleted As GetClauseCompletedEventHandler
        
        Public Event GetClausesCompleted As GetClausesCompletedEventHandler
        
        Public Event UpdateClauseCompleted As UpdateClauseCompletedEventHandler
        
        ''' <summary>
        ''' The diagnosis events match, by name, the AddDiagnosis, DeleteDiagnosis, GetDiagnosis and
        ''' GetDiagnoses callback fields declared earlier.
        ''' </summary>
        Public Event AddDiagnosisCompleted As AddDiagnosisCompletedEventHandler
        
        Public Event DeleteDiagnosisCompleted As DeleteDiagnosisCompletedEventHandler
        
        Public Event GetDiagnosisCompleted As GetDiagnosisCompletedEventHandler
        
        Public Event GetDiagnosesCompleted As GetDiagnosesCompletedEventHandler
        
    End Class
    
End Namespace
