' Stand-in for the maker's solraTra bindings of the EMR service's request and response, with the
' members that CoreAudio uses.
Namespace Medical_Surgery_OperativeNote_EMR_01_RR_01_RequestRequest

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/EMR/01/RR/01/Request/"
    End Module

    Public Class xRequestRequest
        Inherits xElement
        Public eEMR As New xRequestEMR

        Public Sub New()
            MyBase.New("Request", strNamespace)
        End Sub
    End Class

    Public Class xRequestEMR
        Inherits xElement
        Public eGetDocument As New xEMRGetDocument
        Public eUpdateDocument As New xEMRUpdateDocument
    End Class

    Public Class xEMRGetDocument
        Inherits xElement
        Public eDocumentID As New xGetDocumentDocumentID
        Public eInstance As New xGetDocumentInstance
        Public eRunMode As New xGetDocumentRunMode
    End Class

    Public Class xGetDocumentDocumentID
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetDocumentInstance
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetDocumentRunMode
        Inherits xElement
        Public vString As String
    End Class

    Public Class xEMRUpdateDocument
        Inherits xElement
        Public eDocumentID As New xUpdateDocumentDocumentID
        Public eDocumentTitle As New xUpdateDocumentDocumentTitle
        Public eDocumentType As New xUpdateDocumentDocumentType
        Public eDocumentCategory As New xUpdateDocumentDocumentCategory
        Public eMedicalRecordNumber As New xUpdateDocumentMedicalRecordNumber
        Public ePatientName As New xUpdateDocumentPatientName
        Public eProcedure As New xUpdateDocumentProcedure
        Public eDocumentProcedures As New xUpdateDocumentDocumentProcedures
        Public eDocument As New xUpdateDocumentDocument
        Public eExtension As New xUpdateDocumentExtension
        Public eHasAudio As New xUpdateDocumentHasAudio
        Public eTranscription As New xUpdateDocumentTranscription
        Public eSignature As New xUpdateDocumentSignature
        Public eIsModifiedByTranscriptionist As New xUpdateDocumentIsModifiedByTranscriptionist
        Public eInstance As New xUpdateDocumentInstance
        Public eActive As New xUpdateDocumentActive
        Public eUpdatedDate As New xUpdateDocumentUpdatedDate
        Public eUpdatedBy As New xUpdateDocumentUpdatedBy
        Public eRunMode As New xUpdateDocumentRunMode
    End Class

    Public Class xUpdateDocumentDocumentID
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentDocumentTitle
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentDocumentType
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentDocumentCategory
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentMedicalRecordNumber
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentPatientName
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentProcedure
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentDocumentProcedures
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentDocument
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentExtension
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentHasAudio
        Inherits xElement
        Public vBoolean As Boolean?
    End Class

    Public Class xUpdateDocumentTranscription
        Inherits xElement
        Public vBoolean As Boolean?
        Public aType As String
    End Class

    Public Class xUpdateDocumentSignature
        Inherits xElement
        Public vBoolean As Boolean?
        Public aType As String
    End Class

    Public Class xUpdateDocumentIsModifiedByTranscriptionist
        Inherits xElement
        Public vBoolean As Boolean?
    End Class

    Public Class xUpdateDocumentInstance
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentActive
        Inherits xElement
        Public vBoolean As Boolean?
    End Class

    Public Class xUpdateDocumentUpdatedDate
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentUpdatedBy
        Inherits xElement
        Public vString As String
    End Class

    Public Class xUpdateDocumentRunMode
        Inherits xElement
        Public vString As String
    End Class

End Namespace

Namespace Medical_Surgery_OperativeNote_EMR_01_RR_01_ResponseResponse

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/EMR/01/RR/01/Response/"
    End Module

    Public Class xResponseResponse
        Inherits xElement
        Public eEMR As New xResponseEMR

        Public Sub New()
            MyBase.New("Response", strNamespace)
        End Sub
    End Class

    Public Class xResponseEMR
        Inherits xElement
        Public eGetDocument As New xEMRGetDocument
        Public eUpdateDocument As New xEMRUpdateDocument
    End Class

    Public Class xEMRGetDocument
        Inherits xElement
        Public eDocument As New xGetDocumentDocument
    End Class

    Public Class xGetDocumentDocument
        Inherits xElement
        Public vString As String
    End Class

    Public Class xEMRUpdateDocument
        Inherits xElement
        Public eErrorMessage As New xUpdateDocumentErrorMessage
    End Class

    Public Class xUpdateDocumentErrorMessage
        Inherits xElement
        Public vString As String
    End Class

End Namespace
