' Stand-in for the maker's solraTra binding of the Job building block (schema version 01), with the
' members that CoreAudio uses.
Namespace Medical_Surgery_OperativeNote_Test01_BuildingBlocks_Job.v01

    Friend Module Schema
        Friend Const strNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Job/01/"
    End Module

    Public Class xJobJob
        Inherits xElement
        Public eNumber As New xJobNumber
        Public eDictatorName As New xJobDictatorName
        Public eDictatorID As New xJobDictatorID
        Public eMedicalRecordNumber As New xJobMedicalRecordNumber
        Public eServiceDate As New xJobServiceDate
        Public ePriority As New xJobPriority
        Public eAudioFiles As New xJobAudioFiles

        Public Sub New()
            MyBase.New("Job", strNamespace)
        End Sub
    End Class

    Public Class xJobNumber
        Inherits xElement
        Public vPositiveInteger As Long?
    End Class

    Public Class xJobDictatorName
        Inherits xElement
        Public vString As String
    End Class

    Public Class xJobDictatorID
        Inherits xElement
        Public vString As String
    End Class

    Public Class xJobMedicalRecordNumber
        Inherits xElement
        Public vString As String
        Public aPatientID As String
    End Class

    Public Class xJobServiceDate
        Inherits xElement
        Public vDateTime As String
    End Class

    Public Class xJobPriority
        Inherits xElement
        Public vEnumeration As String
    End Class

    Public Class xJobAudioFiles
        Inherits xElement
        Public eAudioFileCol As New xCollection(Of xAudioFilesAudioFile)
    End Class

    ''' <summary>
    ''' The Job schema takes its AudioFile from the AudioFiles building block.
    ''' </summary>
    Public Class xAudioFilesAudioFile
        Inherits Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFile
    End Class

End Namespace
