Imports System.IO
Imports Xunit

''' <summary>
''' Job 7: a placeholder transcript for every .wav of an inbox.
''' </summary>
Public Class Job07_PlaceholderTranscriptTests

    <Fact>
    Public Sub EveryWavGetsItsTranscriptInTheSameSubfolderOfTheOutbox()
        Using folder As New TestFolder
            ' One .wav sits in a document subfolder and one sits at the inbox root, while the .doc
            ' must be ignored.
            folder.WriteFile("inbox/42/a.wav", "RIFF")
            folder.WriteFile("inbox/b.wav", "RIFF")
            folder.WriteFile("inbox/42/notes.doc", "x")
            ' Only the outbox root exists, so the call must create the 42 subfolder itself.
            Directory.CreateDirectory(Path.Combine(folder.Path, "outbox"))
            Dim strStatus As String = "", strErrorMessage As String = ""

            Call New CoreAudio.Core().ProcessAudioFilesToTextFiles(Path.Combine(folder.Path, "inbox"), Path.Combine(folder.Path, "outbox"), strStatus, strErrorMessage)

            ' The status counts the processed .wav files, and each transcript takes the .wav's
            ' name with .txt and holds placeholder text that names its source file.
            Assert.Equal("Total files are processed : 2", strStatus)
            Assert.Equal("", strErrorMessage)
            Assert.Equal("This is test text for a.wav", File.ReadAllText(Path.Combine(folder.Path, "outbox", "42", "a.txt")))
            Assert.Equal("This is test text for b.wav", File.ReadAllText(Path.Combine(folder.Path, "outbox", "b.txt")))
            ' Exactly two files in the outbox show that nothing was produced for the .doc.
            Assert.Equal(2, Directory.GetFiles(Path.Combine(folder.Path, "outbox"), "*", SearchOption.AllDirectories).Length)
        End Using
    End Sub

    <Fact>
    Public Sub AnInboxWithoutWavSetsTheErrorMessage()
        Using folder As New TestFolder
            folder.WriteFile("inbox/42/a.txt", "x")
            Directory.CreateDirectory(Path.Combine(folder.Path, "outbox"))
            Dim strStatus As String = "", strErrorMessage As String = ""

            Call New CoreAudio.Core().ProcessAudioFilesToTextFiles(Path.Combine(folder.Path, "inbox"), Path.Combine(folder.Path, "outbox"), strStatus, strErrorMessage)

            ' With no .wav anywhere, the error message is set and the status is left untouched.
            Assert.StartsWith("File not found on path", strErrorMessage)
            Assert.Equal("", strStatus)
        End Using
    End Sub

End Class
