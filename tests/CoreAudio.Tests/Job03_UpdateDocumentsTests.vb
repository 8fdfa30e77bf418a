Imports System.IO
Imports System.Xml
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02
Imports Xunit

''' <summary>
''' Job 3: merging transcripts into the operative notes that the EMR service keeps.
''' </summary>
Public Class Job03_UpdateDocumentsTests
    Implements IDisposable

    Private ReadOnly m_objStandIn As New StandIn
    Private ReadOnly m_objLocal As New TestFolder
    ''' <summary>
    ''' A single Core serves both the Transcripts helper and UpdateDocuments within one test.
    ''' </summary>
    Private ReadOnly m_objCore As New CoreAudio.Core
    Private m_strErrorMessage As String = ""
    ''' <summary>
    ''' Both lists start as Nothing and are filled by the call. AnEmptyListReturnsFalse calls
    ''' Assert.Empty on the statuses, which needs a list even when the call fails.
    ''' </summary>
    Private m_arrLog As ArrayList = Nothing
    Private m_arrDocumentStatuses As ArrayList = Nothing

    Private Function UpdateDocuments(ByVal xAudioFiles As xAudioFilesAudioFiles) As Boolean
        ' The transcriber name passed here is what ends up in the note's second SignatureBlock.
        Return m_objCore.F0050_CoreAudio_UpdateDocuments(xAudioFiles, m_strErrorMessage, m_objStandIn.EMR_URL, m_objLocal.Path, "Terry Transcriber", m_arrLog, m_arrDocumentStatuses)
    End Function

    ''' <summary>
    ''' The AudioFiles of transcripts in a local outbox, as the caller builds them.
    ''' </summary>
    Private Function Transcripts(ByVal strDocumentID As String) As xAudioFilesAudioFiles
        ' Two transcripts are written under outbox/<DocumentID>/ and the list is built the way
        ' Job02 tests it, so each entry's ID is an audio ID with the date fields.
        m_objLocal.WriteFile("outbox/" & strDocumentID & "/" & StandIn.AUDIO_ID_1 & ".txt", StandIn.TRANSCRIPT_1)
        m_objLocal.WriteFile("outbox/" & strDocumentID & "/" & StandIn.AUDIO_ID_2 & ".txt", StandIn.TRANSCRIPT_2)
        Dim strLog As String = "", blnFilesExist As Boolean = False
        Return m_objCore.F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(Path.Combine(m_objLocal.Path, "outbox"), strLog, blnFilesExist, m_strErrorMessage)
    End Function

    Private Function StoredNote() As String
        Return File.ReadAllText(Path.Combine(m_objStandIn.Data.Path, "EMR", StandIn.DOCUMENT_ID & ".xml"))
    End Function

    <Fact>
    Public Sub MergesBothTranscriptsIntoTheStoredNoteAndASecondRunLeavesItAlone()
        Dim xAudioFiles As xAudioFilesAudioFiles = Transcripts(StandIn.DOCUMENT_ID)

        Assert.True(UpdateDocuments(xAudioFiles), m_strErrorMessage)

        ' Each status row is instance, document ID and success flag, all as strings.
        Assert.Equal({"Draledor", StandIn.DOCUMENT_ID, "True"}, m_arrDocumentStatuses(0))
        Assert.Contains("Success Updating Operative Note: Instance: Draledor DocumentID: 1001", m_arrLog.Cast(Of String))
        Dim xmlNote As New XmlDocument
        xmlNote.LoadXml(StoredNote())
        Dim nsmgr As New XmlNamespaceManager(xmlNote.NameTable)
        nsmgr.AddNamespace("Inline", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/")
        nsmgr.AddNamespace("SignatureBlock", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/SignatureBlock/01/")
        ' A transcript lands in the Inline:Object whose ObjectName is its audio ID. That object is
        ' marked Transcribed="true", aliased "Play Audio" and loses its Class attribute.
        Dim xmlFirst As XmlElement = xmlNote.SelectSingleNode("//Inline:Object[@ObjectName='" & StandIn.AUDIO_ID_1 & "']", nsmgr)
        Assert.Equal(StandIn.TRANSCRIPT_1, xmlFirst.InnerText)
        Assert.Equal("true", xmlFirst.GetAttribute("Transcribed"))
        Assert.Equal("Play Audio", xmlFirst.GetAttribute("Alias"))
        Assert.False(xmlFirst.HasAttribute("Class"))
        Assert.Equal(StandIn.TRANSCRIPT_2, xmlNote.SelectSingleNode("//Inline:Object[@ObjectName='" & StandIn.AUDIO_ID_2 & "']", nsmgr).InnerText)
        ' The signature date is year-month-day hour:minute:second followed by one trailing space.
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d $", xmlNote.SelectSingleNode("//SignatureBlock:SignatureBlock[2]/SignatureBlock:Date", nsmgr).InnerText)
        Assert.Equal("Terry Transcriber", xmlNote.SelectSingleNode("//SignatureBlock:SignatureBlock[2]/SignatureBlock:Transcriber", nsmgr).InnerText)
        Dim xmlUpdate As New XmlDocument
        xmlUpdate.Load(Path.Combine(m_objStandIn.Data.Path, "EMR", StandIn.DOCUMENT_ID & ".update.xml"))
        ' The UpdateDocument request is kept as <DocumentID>.update.xml. Category and procedure
        ' are carried over, and PatientName is sent empty.
        Assert.Equal({"Orthopedics", "Left Knee", ""}, {"DocumentCategory", "Procedure", "PatientName"}.Select(Function(s) xmlUpdate.SelectSingleNode("//*[local-name()='" & s & "']").InnerText))

        ' The merged note is kept so the second run can be compared with it. That run finds the
        ' note already signed, logs a warning, still reports True and leaves the stored note
        ' unchanged.
        Dim strMerged As String = StoredNote()
        Assert.True(UpdateDocuments(xAudioFiles))

        Assert.Equal({"Draledor", StandIn.DOCUMENT_ID, "True"}, m_arrDocumentStatuses(0))
        Assert.Contains(m_arrLog.Cast(Of String), Function(s) s.StartsWith("Warning updating Operative Note[2]") AndAlso s.Contains("already signed"))
        Assert.Equal(strMerged, StoredNote())
    End Sub

    <Fact>
    Public Sub AnUnknownDocumentReportsFalseWithItsError()
        ' An unknown document does not fail the whole call. The failure shows in its status row
        ' and in the log.
        Assert.True(UpdateDocuments(Transcripts("9999")))

        Assert.Equal({"Draledor", "9999", "False"}, m_arrDocumentStatuses(0))
        Assert.Contains(m_arrLog.Cast(Of String), Function(s) s.StartsWith("Error getting Operative Note[2]") AndAlso s.Contains("DocumentID 9999 is not known."))
    End Sub

    <Fact>
    Public Sub AnEmptyListReturnsFalse()
        ' With no entries at all the call returns False, sets this message and leaves the status
        ' list empty.
        Assert.False(UpdateDocuments(New xAudioFilesAudioFiles))

        Assert.Equal("No Audio Files to Process", m_strErrorMessage)
        Assert.Empty(m_arrDocumentStatuses)
    End Sub

    <Fact>
    Public Sub AnAudioIDOfAnUnknownLayoutReportsFalse()
        Dim xAudioFiles As New xAudioFilesAudioFiles
        ' The entry is added directly, with an ID that has no date fields and blank date and time,
        ' sized 1 Bytes and 20 Seconds.
        m_objCore.F00151_GetFiles_Server_Remote_AddAudioFile(xAudioFiles, StandIn.DOCUMENT_ID, "Knee_Left", "1001\Knee_Left.wav", "", "", 1, "Bytes", 20, "Seconds", "text")

        Assert.True(UpdateDocuments(xAudioFiles))

        Assert.Equal("False", m_arrDocumentStatuses(0)(2))
        Assert.Contains(m_arrLog.Cast(Of String), Function(s) s.StartsWith("Unexpected Error"))
        Assert.Equal(StandIn.NOTE, StoredNote())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objLocal.Dispose()
        m_objStandIn.Dispose()
    End Sub

End Class
