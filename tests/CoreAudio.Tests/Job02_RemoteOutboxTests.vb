Imports System.IO
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02
Imports Xunit

''' <summary>
''' Job 2: the AudioFiles list of a remote outbox of transcripts.
''' </summary>
Public Class Job02_RemoteOutboxTests

    ''' <summary>
    ''' Each subfolder name of the outbox becomes a DocumentID. The last six underscore-separated
    ''' fields of a file's name give the dictation date (year-month-day) and time
    ''' (hour:minute:second). A .txt directly in the outbox root belongs to no document and is
    ''' skipped.
    ''' </summary>
    <Fact>
    Public Sub TwoDocumentsGiveOneEntryEachAndAFileInTheOutboxItselfIsSkipped()
        Using folder As New TestFolder
            folder.WriteFile("42/Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00.txt", "Knee findings.")
            folder.WriteFile("43/Orthopedics_Hip_Right_2026_11_30_14_05_09.txt", "Hip.")
            folder.WriteFile("stray_a_b_c_d_e_f_g_h.txt", "no document")
            Dim strLog As String = "", blnFilesExist As Boolean = False, strErrorMessage As String = ""

            Dim xAudioFiles As xAudioFilesAudioFiles = New CoreAudio.Core().F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(folder.Path, strLog, blnFilesExist, strErrorMessage)

            Assert.True(blnFilesExist)
            Assert.Equal("", strErrorMessage)
            ' The entries are sorted by DocumentID before checking, because the order of directory
            ' enumeration is not guaranteed.
            Dim lstFiles As List(Of xAudioFilesAudioFile) = xAudioFiles.eAudioFileCol.OrderBy(Function(x) x.eDocumentID.vString).ToList
            Assert.Equal(2, lstFiles.Count)
            With lstFiles(0)
                Assert.Equal("42", .eDocumentID.vString)
                Assert.Equal("Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00", .eID.vString)
                ' Path joins the document folder and the ID with a backslash and ends in .wav,
                ' whatever the transcript's own extension.
                Assert.Equal("42\Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00.wav", .ePath.vString)
                Assert.Equal("2026-12-01", .eDictationDate.vDate)
                Assert.Equal("09:30:00", .eDictationTime.vTime)
                ' The 14 matches the characters of "Knee findings.", so Size is the transcript
                ' file's length with the unit left to aSize.
                Assert.Equal(14L, .eSize.vPositiveInteger)
                Assert.Equal("Knee findings.", .eFile.vString)
            End With
            With lstFiles(1)
                Assert.Equal("43", .eDocumentID.vString)
                Assert.Equal("2026-11-30", .eDictationDate.vDate)
                Assert.Equal("14:05:09", .eDictationTime.vTime)
                Assert.Equal("Hip.", .eFile.vString)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' "Knee_Left" has too few fields to hold a date and time. The whole call then returns Nothing,
    ''' rather than skipping just that entry.
    ''' </summary>
    <Fact>
    Public Sub AnIDOfAnUnknownLayoutGivesNothingAndAnError()
        Using folder As New TestFolder
            folder.WriteFile("42/Knee_Left.txt", "text")
            Dim strLog As String = "", blnFilesExist As Boolean = False, strErrorMessage As String = ""

            Dim xAudioFiles As xAudioFilesAudioFiles = New CoreAudio.Core().F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(folder.Path, strLog, blnFilesExist, strErrorMessage)

            Assert.Null(xAudioFiles)
            Assert.Contains("not a recgonzied format", strErrorMessage)
        End Using
    End Sub

    ''' <summary>
    ''' blnFilesExist starts True here, so the assertion below proves that the call resets it for a
    ''' missing outbox.
    ''' </summary>
    <Fact>
    Public Sub AMissingOutboxGivesNothing()
        Using folder As New TestFolder
            Dim strLog As String = "", blnFilesExist As Boolean = True, strErrorMessage As String = ""

            Dim xAudioFiles As xAudioFilesAudioFiles = New CoreAudio.Core().F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(Path.Combine(folder.Path, "missing"), strLog, blnFilesExist, strErrorMessage)

            Assert.Null(xAudioFiles)
            Assert.False(blnFilesExist)
        End Using
    End Sub

End Class
