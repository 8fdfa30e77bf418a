Imports System.IO
Imports Xunit

''' <summary>
''' Jobs 10 and 11: archiving files older than N days, and cleaning the archive.
''' </summary>
Public Class Job10_11_ArchiveTests

    <Fact>
    Public Sub ArchiveCopiesOnlyFilesOlderThanTheDaysGiven()
        Using folder As New TestFolder
            ' old.txt is aged 40 days, past the 30-day threshold used below, and new.txt keeps its
            ' fresh timestamp.
            TestFolder.SetAge(folder.WriteFile("source/42/old.txt", "old"), 40)
            folder.WriteFile("source/42/new.txt", "new")
            Directory.CreateDirectory(Path.Combine(folder.Path, "archive"))
            Dim objCore As New CoreAudio.Core

            ' A days value of 0 copies nothing, not even the 40-day-old file.
            objCore.F0031_CoreAudio_ArchiveFiles(Path.Combine(folder.Path, "source"), Path.Combine(folder.Path, "archive"), 0)
            Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(folder.Path, "archive")))

            objCore.F0031_CoreAudio_ArchiveFiles(Path.Combine(folder.Path, "source"), Path.Combine(folder.Path, "archive"), 30)
            ' With 30 days, only the older file is copied, and it goes into archive/42, so the
            ' document subfolder is kept.
            Assert.Equal({"old.txt"}, Directory.GetFiles(Path.Combine(folder.Path, "archive", "42")).Select(Function(f) Path.GetFileName(f)))
            ' Archiving copies rather than moves, so the source file remains.
            Assert.True(File.Exists(Path.Combine(folder.Path, "source", "42", "old.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub CleanUpDeletesOlderFilesAndTheirEmptiedFolders()
        Using folder As New TestFolder
            TestFolder.SetAge(folder.WriteFile("archive/41/old.txt", "old"), 40)
            TestFolder.SetAge(folder.WriteFile("archive/42/old.txt", "old"), 40)
            folder.WriteFile("archive/42/new.txt", "new")
            Dim arrLog As ArrayList = Nothing

            ' arrLog starts as Nothing and the call creates it.
            Call New CoreAudio.Core().F0035_CoreAudio_ArchiveCleanUpDays(Path.Combine(folder.Path, "archive"), 30, arrLog)

            ' Folder 41 held only an old file, so deleting that file empties the folder and the
            ' folder is removed; folder 42 keeps its newer file and stays, and the archive root is
            ' kept.
            Assert.False(Directory.Exists(Path.Combine(folder.Path, "archive", "41")))
            Assert.Equal({"new.txt"}, Directory.GetFiles(Path.Combine(folder.Path, "archive", "42")).Select(Function(f) Path.GetFileName(f)))
            Assert.True(Directory.Exists(Path.Combine(folder.Path, "archive")))
            ' There is one success entry per deleted file, which makes two.
            Assert.Equal(2, arrLog.Cast(Of String).Count(Function(s) s.StartsWith("File deleted successfully")))
        End Using
    End Sub

End Class
