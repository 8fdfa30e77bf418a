' Declares the public events of the partial SOAP client class wEMR, which inherits
' SoapHttpClientProtocol and so shares its members with every other declaration of wEMR. Each
' event names its own handler delegate type. Callers subscribe with AddHandler or a WithEvents
' field and Handles clause. The events cover diagnosis, documents, document types, patients,
' procedures and groups.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EMR
    
    Partial Public Class wEMR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A handler attached to this event must match the signature of
        ''' UpdateDiagnosisCompletedEventHandler exactly. RaiseEvent on an event with no attached
        ''' handlers does nothing.
        ''' </summary>
        Public Event UpdateDiagnosisCompleted As UpdateDiagnosisCompletedEventHandler
        
        ''' <summary>
        ''' From here on, documents, document types, patients and procedures each get events named
        ''' add, delete, get, plural get and update. Each event uses a separate delegate rather than
        ''' one shared type.
        ''' </summary>
        Public Event AddDocumentCompleted As AddDocumentCompletedEventHandler
        
        Public Event DeleteDocumentCompleted As DeleteDocumentCompletedEventHandler
        
        Public Event GetDocumentCompleted As GetDocumentCompletedEventHandler
        
        Public Event GetDocumentsCompleted As GetDocumentsCompletedEventHandler
        
        Public Event UpdateDocumentCompleted As UpdateDocumentCompletedEventHandler
        
        Public Event AddOtherDocumentCompleted As AddOtherDocumentCompletedEventHandler
        
        Public Event UpdateOtherDocumentCompleted As UpdateOtherDocumentCompletedEventHandler
        
        Public Event AddDocumentTypeCompleted As AddDocumentTypeCompletedEventHandler
        
        Public Event DeleteDocumentTypeCompleted As DeleteDocumentTypeCompletedEventHandler
        
        Public Event GetDocumentTypeCompleted As GetDocumentTypeCompletedEventHandler
        
        Public Event GetDocumentTypesCompleted As GetDocumentTypesCompletedEventHandler
        
        Public Event UpdateDocumentTypeCompleted As UpdateDocumentTypeCompletedEventHandler
        
        Public Event AddPatientCompleted As AddPatientCompletedEventHandler
        
        Public Event DeletePatientCompleted As DeletePatientCompletedEventHandler
        
        Public Event GetPatientCompleted As GetPatientCompletedEventHandler
        
        Public Event GetPatientsCompleted As GetPatientsCompletedEventHandler
        
        Public Event UpdatePatientCompleted As UpdatePatientCompletedEventHandler
        
        Public Event AddProcedureCompleted As AddProcedureCompletedEventHandler
        
        Public Event DeleteProcedureCompleted As DeleteProcedureCompletedEventHandler
        
        Public Event GetProcedureCompleted As GetProcedureCompletedEventHandler
        
        Public Event GetProceduresCompleted As GetProceduresCompletedEventHandler
        
        Public Event UpdateProcedureCompleted As UpdateProcedureCompletedEventHandler
        
        ''' <summary>
        ''' Groups have only an add event among these declarations.
        ''' </summary>
        Public Event AddGroupCompleted As AddGroupCompletedEventHandler
        
    End Class
    
End Namespace
