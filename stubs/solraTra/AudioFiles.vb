' Stand-in for the maker's solraTra binding of the AudioFiles building block (schema version 02),
' with the members that CoreAudio uses.
Namespace Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/AudioFiles/02/"
    End Module

    Public Class xAudioFilesAudioFiles
        Inherits xElement
        Public eAudioFileCol As New xCollection(Of xAudioFilesAudioFile)

        Public Sub New()
            MyBase.New("AudioFiles", strNamespace)
        End Sub
    End Class

    Public Class xAudioFilesAudioFile
        Inherits xElement
        Public eDocumentID As New xAudioFileDocumentID
        Public eID As New xAudioFileID
        Public ePath As New xAudioFilePath
        Public eDictationDate As New xAudioFileDictationDate
        Public eDictationTime As New xAudioFileDictationTime
        Public eSize As New xAudioFileSize
        Public eDuration As New xAudioFileDuration
        Public eFile As New xAudioFileFile

        Public Sub New()
            MyBase.New("AudioFile", strNamespace)
        End Sub
    End Class

    Public Class xAudioFileDocumentID
        Inherits xElement
        Public vString As String
    End Class

    Public Class xAudioFileID
        Inherits xElement
        Public vString As String
    End Class

    Public Class xAudioFilePath
        Inherits xElement
        Public vString As String
    End Class

    Public Class xAudioFileDictationDate
        Inherits xElement
        Public vDate As String
    End Class

    Public Class xAudioFileDictationTime
        Inherits xElement
        Public vTime As String
    End Class

    Public Class xAudioFileSize
        Inherits xElement
        Public vPositiveInteger As Long?
        Public aUnit As String
    End Class

    Public Class xAudioFileDuration
        Inherits xElement
        Public vPositiveInteger As Long?
        Public aUnit As String
    End Class

    Public Class xAudioFileFile
        Inherits xElement
        Public vString As String
    End Class

End Namespace
