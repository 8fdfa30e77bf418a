' Stand-in for the maker's solraTra bindings of the Audio service's request and response, with the
' members that CoreAudio uses.
Imports System.Xml

Namespace Medical_Surgery_OperativeNote_Test01_Audio_RR_01_RequestRequest

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/Audio/RR/01/Request/"
    End Module

    Public Enum xmlEncodingFormat
        utf_8
        utf_16
    End Enum

    Public Class xRequestRequest
        Inherits xElement
        Public eAudio As New xRequestAudio

        Public Property xmlDeclaration As xmlEncodingFormat

        ''' <summary>
        ''' The maker's output option, kept as set.
        ''' </summary>
        Public Property OutputXML As Integer

        Public Sub New()
            MyBase.New("Request", strNamespace)
        End Sub

        Protected Overrides ReadOnly Property Encoding As System.Text.Encoding
            Get
                If xmlDeclaration = xmlEncodingFormat.utf_16 Then Return System.Text.Encoding.Unicode
                Return MyBase.Encoding
            End Get
        End Property
    End Class

    Public Class xRequestAudio
        Inherits xElement
        Public eGetFiles As New xAudioGetFiles
    End Class

    Public Class xAudioGetFiles
        Inherits xElement
        Public eDocumentKey As New xGetFilesDocumentKey
        Public ePatientName As New xGetFilesPatientName
        Public eMedicalRecordsNumber As New xGetFilesMedicalRecordsNumber
        Public eAudioFilesNamespace As New xGetFilesAudioFilesNamespace
        Public eRunMode As New xGetFilesRunMode
        Public eQuery As New xGetFilesQuery
    End Class

    Public Class xGetFilesDocumentKey
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesPatientName
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesMedicalRecordsNumber
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesAudioFilesNamespace
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesRunMode
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesQuery
        Inherits xElement
        Public eRequest As New xQueryRequest
    End Class

    Public Class xQueryRequest
        Inherits xElement
        Public eGetRecords As New xRequestGetRecords
        Public eType As New xRequestType
    End Class

    Public Class xRequestGetRecords
        Inherits xElement
        Public vPositiveInteger As Long?
    End Class

    Public Class xRequestType
        Inherits xElement
        Public vEnumeration As String
    End Class

End Namespace

Namespace Medical_Surgery_OperativeNote_Test01_Audio_RR_01_ResponseResponse

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/Audio/RR/01/Response/"
    End Module

    Public Class xResponseResponse
        Inherits xElement
        Public eAudio As New xResponseAudio

        Public Sub New()
            MyBase.New("Response", strNamespace)
        End Sub
    End Class

    Public Class xResponseAudio
        Inherits xElement
        Public eGetFiles As New xAudioGetFiles
    End Class

    Public Class xAudioGetFiles
        Inherits xElement
        Public eErrorStatus As New xGetFilesErrorStatus
        Public eErrorMessage As New xGetFilesErrorMessage
        Public eRunMode As New xGetFilesRunMode
        Public eAudioFiles As New xGetFilesAudioFiles
    End Class

    Public Class xGetFilesErrorStatus
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesErrorMessage
        Inherits xElement
        Public vString As String
    End Class

    Public Class xGetFilesRunMode
        Inherits xElement
        Public vString As String
    End Class

    ''' <summary>
    ''' Holds any XML: the element inside it, the AudioFiles building block that the service sends.
    ''' </summary>
    Public Class xGetFilesAudioFiles
        Inherits xElement

        Public Property AnyXMLNode As XmlNode

        Public ReadOnly Property AnyXMLString As String
            Get
                Return AnyXMLNode.OuterXml
            End Get
        End Property

        Protected Friend Overrides Sub Load(ByVal xmlElement As XmlElement)
            AnyXMLNode = xmlElement.SelectSingleNode("*")
        End Sub

        Protected Friend Overrides Function Write(ByVal xmlDoc As XmlDocument, ByVal strName As String, ByVal strNamespace As String) As XmlElement
            If AnyXMLNode Is Nothing Then Return Nothing
            Dim xmlElement As XmlElement = xmlDoc.CreateElement(strName, strNamespace)
            xmlElement.AppendChild(xmlDoc.ImportNode(AnyXMLNode, True))
            Return xmlElement
        End Function
    End Class

End Namespace
