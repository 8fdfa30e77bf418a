Imports System.IO
Imports Xunit

''' <summary>
''' Job 9: moving job folders.
''' </summary>
Public Class Job09_MoveJobFoldersTests

    ''' <summary>
    ''' For each ID, creates source/&lt;id&gt;/sub/&lt;id&gt;.txt holding the ID as its text, then
    ''' creates an empty destination beside it and returns the source path.
    ''' </summary>
    Private Shared Function Source(ByVal folder As TestFolder, ByVal ParamArray arrDocumentIDs As String()) As String
        For Each strDocumentID As String In arrDocumentIDs
            folder.WriteFile("source/" & strDocumentID & "/sub/" & strDocumentID & ".txt", strDocumentID)
        Next
        Directory.CreateDirectory(Path.Combine(folder.Path, "destination"))
        Return Path.Combine(folder.Path, "source")
    End Function

    <Fact>
    Public Sub AllFoldersMoveAnExistingFileArrivesRenamedAndEmptiedFoldersArePruned()
        Using folder As New TestFolder
            Dim strSource As String = Source(folder, "41", "42")
            ' A file already at the target path triggers the collision rule: the old file keeps
            ' its name and the incoming one is saved beside it with _UpdateAttempt_ and a suffix.
            folder.WriteFile("destination/42/sub/42.txt", "old")
            Dim strDestination As String = Path.Combine(folder.Path, "destination")
            Dim strLog As String = "", arrMovedFiles As ArrayList = Nothing

            ' With no count and no folder list, every job folder moves.
            Call New CoreAudio.Core().F0030_CoreAudio_MoveFiles(strSource, strDestination, strLog, arrMovedFiles)

            Assert.Equal("41", File.ReadAllText(Path.Combine(strDestination, "41", "sub", "41.txt")))
            Assert.Equal("old", File.ReadAllText(Path.Combine(strDestination, "42", "sub", "42.txt")))
            Dim arrRenamed As String() = Directory.GetFiles(Path.Combine(strDestination, "42", "sub"), "42_UpdateAttempt_*.txt")
            Assert.Single(arrRenamed)
            Assert.Equal("42", File.ReadAllText(arrRenamed(0)))
            ' The source root itself survives, while every folder under it, emptied by the move,
            ' is pruned.
            Assert.True(Directory.Exists(strSource))
            Assert.Empty(Directory.GetFileSystemEntries(strSource))
            ' Each entry of arrMovedFiles, which the call creates, starts with the success phrase.
            Assert.All(arrMovedFiles.Cast(Of String), Sub(s) Assert.StartsWith("File Moved Successfully", s))
        End Using
    End Sub

    <Fact>
    Public Sub JobsToCopyMovesOnlyThatManyFolders()
        Using folder As New TestFolder
            Dim strSource As String = Source(folder, "41", "42", "43")
            Dim strLog As String = ""

            ' The fifth argument caps how many job folders move, so 2 of the 3 go and one stays;
            ' which two is not checked.
            Call New CoreAudio.Core().F0030_CoreAudio_MoveFiles(strSource, Path.Combine(folder.Path, "destination"), strLog, Nothing, 2)

            Assert.Equal(2, Directory.GetDirectories(Path.Combine(folder.Path, "destination")).Length)
            Assert.Single(Directory.GetDirectories(strSource))
        End Using
    End Sub

    <Fact>
    Public Sub AFolderListMovesOnlyTheFoldersMarkedTrue()
        Using folder As New TestFolder
            Dim strSource As String = Source(folder, "41", "42", "43")
            ' Each entry holds an instance, a document ID and a flag, and the flag matches true in
            ' any letter case, so 42 moves, 43 (flag false) stays and unlisted 41 stays too.
            Dim arrFoldersToMove As New ArrayList From {New String() {"Draledor", "42", "TRUE"}, New String() {"Draledor", "43", "false"}}
            Dim strLog As String = ""

            ' A count of 0 does not stop a listed folder from moving.
            Call New CoreAudio.Core().F0030_CoreAudio_MoveFiles(strSource, Path.Combine(folder.Path, "destination"), strLog, Nothing, 0, arrFoldersToMove)

            Assert.Equal({"42"}, Directory.GetDirectories(Path.Combine(folder.Path, "destination")).Select(Function(d) Path.GetFileName(d)))
            Assert.Equal({"41", "43"}, Directory.GetDirectories(strSource).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(d) d))
        End Using
    End Sub

    <Fact>
    Public Sub AFolderListFindsAnIDLongerThanTheSourcePath()
        Using folder As New TestFolder
            ' The ten-character ID is longer than the relative source path "source", which has six
            ' characters.
            Source(folder, "2026120101")
            Dim arrFoldersToMove As New ArrayList From {New String() {"Draledor", "2026120101", "true"}}
            Dim strLog As String = "", strCurrentDirectory As String = Environment.CurrentDirectory
            ' The relative source and destination paths resolve against the current directory,
            ' which is shared by the whole process, so it is restored in Finally even if the call
            ' throws.
            Environment.CurrentDirectory = folder.Path
            Try
                Call New CoreAudio.Core().F0030_CoreAudio_MoveFiles("source", "destination", strLog, Nothing, 0, arrFoldersToMove)
            Finally
                Environment.CurrentDirectory = strCurrentDirectory
            End Try

            Assert.True(File.Exists(Path.Combine(folder.Path, "destination", "2026120101", "sub", "2026120101.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub AMissingSourceThrows()
        Using folder As New TestFolder
            Dim strLog As String = ""

            ' A source folder that does not exist must raise an exception whose message begins
            ' with the component and method name.
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New CoreAudio.Core().F0030_CoreAudio_MoveFiles(Path.Combine(folder.Path, "missing"), folder.Path, strLog))

            Assert.StartsWith("CoreAudio: F0030_CoreAudio_MoveFiles", ex.Message)
        End Using
    End Sub

End Class
