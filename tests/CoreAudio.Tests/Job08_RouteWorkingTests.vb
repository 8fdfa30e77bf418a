Imports System.IO
Imports Xunit

''' <summary>
''' Job 8: routing a working folder.
''' </summary>
Public Class Job08_RouteWorkingTests

    <Fact>
    Public Sub WavGoesToTheInboxArchiveAndTxtToTheOutbox()
        Using folder As New TestFolder
            ' The .wav is nested two levels deep to check that its relative path is kept in the
            ' archive, and the .doc folder checks that other files stay where they are.
            folder.WriteFile("work/42/sub/a.wav", "RIFF")
            folder.WriteFile("work/42/a.txt", "transcript")
            folder.WriteFile("work/44/keep.doc", "doc")
            Directory.CreateDirectory(Path.Combine(folder.Path, "archive"))
            Directory.CreateDirectory(Path.Combine(folder.Path, "outbox"))
            Dim strLog As String = "", arrMovedFiles As ArrayList = Nothing

            Call New CoreAudio.Core().MoveFiles_FromWorking(Path.Combine(folder.Path, "work"), Path.Combine(folder.Path, "archive"), Path.Combine(folder.Path, "outbox"), strLog, arrMovedFiles)

            Assert.Equal("RIFF", File.ReadAllText(Path.Combine(folder.Path, "archive", "42", "sub", "a.wav")))
            Assert.Equal("transcript", File.ReadAllText(Path.Combine(folder.Path, "outbox", "42", "a.txt")))
            ' A folder emptied by the move is removed, while a folder that still holds unrouted
            ' files stays.
            Assert.False(Directory.Exists(Path.Combine(folder.Path, "work", "42")))
            Assert.True(File.Exists(Path.Combine(folder.Path, "work", "44", "keep.doc")))
            ' arrMovedFiles was Nothing, so the call must create the list, and it ends with three
            ' entries.
            Assert.Equal(3, arrMovedFiles.Count)
        End Using
    End Sub

End Class
