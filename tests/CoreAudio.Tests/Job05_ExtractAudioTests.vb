Imports System.IO
Imports System.Xml
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02
Imports Xunit

''' <summary>
''' Job 5: the dictated audio of an operative note as .wav files and an AudioFiles list.
''' </summary>
Public Class Job05_ExtractAudioTests

    ''' <summary>
    ''' Wraps the given object elements in an OperativeNote root that declares the Inline prefix, so
    ''' each fragment parses without its own namespace declaration.
    ''' </summary>
    Private Shared Function Note(ByVal ParamArray arrObjects As String()) As XmlDocument
        Dim xmlNote As New XmlDocument
        xmlNote.LoadXml("<OperativeNote xmlns:Inline=""http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/"">" & String.Join("", arrObjects) & "</OperativeNote>")
        Return xmlNote
    End Function

    ''' <summary>
    ''' Builds one audio Inline:Object, where Transcribed decides whether extraction picks it up,
    ''' Duration is minutes:seconds or plain seconds, and ObjectContent is the Base64 audio.
    ''' </summary>
    Private Shared Function AudioObject(ByVal strName As String, ByVal strTranscribed As String, ByVal strDuration As String, ByVal strContent As String) As String
        Return "<Inline:Object ObjectName=""" & strName & """ ObjectType=""Audio"" Transcribed=""" & strTranscribed & """ Approved=""false"" Duration=""" & strDuration & """ ObjectContent=""" & strContent & """/>"
    End Function

    <Fact>
    Public Sub WritesEachUntranscribedAudioAndReturnsItsEntry()
        Using folder As New TestFolder
            Dim objCore As New CoreAudio.Core
            ' Only the two objects with Transcribed false should be written, and the middle one,
            ' marked true, must be skipped; the first name has ten underscores and the last has
            ' eight.
            Dim xmlNote As XmlDocument = Note(AudioObject("Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00", "false", "2:27", "UklGRiQAAABXQVZF"),
                                              AudioObject("Done_Dr_Orthopedics_Knee_Left_2026_12_01_08_00_00", "true", "10", "AAAA"),
                                              AudioObject("Orthopedics_Hip_Right_2026_11_30_14_05_09", "false", "43", "AAEC"))
            ' Both are ByRef outputs, seeded with throwaway values so the assertions prove that
            ' the call overwrites them.
            Dim strInstance As String = "x", strDictator As String = "y"

            ' The arguments are the note, the document ID that prefixes each ePath, the file
            ' extension, the save folder and the two ByRef outputs.
            Dim xAudioFiles As xAudioFilesAudioFiles = objCore.F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote(xmlNote, "42", ".wav", folder.Path, strInstance, strDictator)

            Assert.Equal({"Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00.wav", "Orthopedics_Hip_Right_2026_11_30_14_05_09.wav"},
                         Directory.GetFiles(folder.Path).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
            ' The written .wav is the Base64 ObjectContent decoded byte for byte.
            Assert.Equal(Convert.FromBase64String("UklGRiQAAABXQVZF"), File.ReadAllBytes(Path.Combine(folder.Path, "Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00.wav")))
            Assert.Equal(2, xAudioFiles.eAudioFileCol.Count)
            With xAudioFiles.eAudioFileCol(0)
                Assert.Equal("42", .eDocumentID.vString)
                ' ePath is the document ID, a backslash and the object name with its extension,
                ' not the save folder path.
                Assert.Equal("42\Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00.wav", .ePath.vString)
                ' The date and time come from the last six underscore-separated fields of the
                ' name, joined with dashes and colons.
                Assert.Equal("2026-12-01", .eDictationDate.vDate)
                Assert.Equal("09:30:00", .eDictationTime.vTime)
                ' eSize is the decoded length, since 16 Base64 characters without padding give 12
                ' bytes, and eDuration turns 2:27 into 2 × 60 + 27 = 147 seconds.
                Assert.Equal(12L, .eSize.vPositiveInteger)
                Assert.Equal(147L, .eDuration.vPositiveInteger)
                Assert.Equal("UklGRiQAAABXQVZF", .eFile.vString)
            End With
            With xAudioFiles.eAudioFileCol(1)
                Assert.Equal("2026-11-30", .eDictationDate.vDate)
                Assert.Equal("14:05:09", .eDictationTime.vTime)
                Assert.Equal(43L, .eDuration.vPositiveInteger)
            End With
            ' The last object has the 8-underscore layout, which gives the defaults.
            Assert.Equal("Draledor", strInstance)
            Assert.Equal("CynoRia", strDictator)

            ' With a single ten-underscore name, the instance and dictator outputs become its
            ' first and second fields.
            objCore.F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote(Note(AudioObject("Hospa_DrSmith_Orthopedics_Knee_Left_2026_12_01_09_30_00", "false", "1", "AAAA")), "42", ".wav", folder.Path, strInstance, strDictator)
            Assert.Equal("Hospa", strInstance)
            Assert.Equal("DrSmith", strDictator)
        End Using
    End Sub

    <Fact>
    Public Sub AnObjectNameLeadingOutsideTheSaveFolderThrowsBeforeAnythingIsWritten()
        Using folder As New TestFolder
            ' The save folder is a subfolder, so a name that escapes one level up would land in
            ' the test root, which the final assertion scans recursively.
            Dim strSaveDirectory As String = Path.Combine(folder.Path, "wav")
            Directory.CreateDirectory(strSaveDirectory)
            Dim xmlNote As XmlDocument = Note(AudioObject("..\Escaped_Orthopedics_Knee_Left_2026_12_01_09_30_00", "false", "1", "AAAA"),
                                              AudioObject("Orthopedics_Hip_Right_2026_11_30_14_05_09", "false", "1", "AAAA"))

            ' The escaping object comes first, so the call must throw on it, and the empty scan
            ' shows that neither it nor the valid second object was written.
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() New CoreAudio.Core().F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote(xmlNote, "42", ".wav", strSaveDirectory, "", ""))

            Assert.Contains("outside of the save directory", ex.Message)
            Assert.Empty(Directory.GetFiles(folder.Path, "*", SearchOption.AllDirectories))
        End Using
    End Sub

End Class
