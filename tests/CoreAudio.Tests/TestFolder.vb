Imports System.IO

''' <summary>
''' A fresh folder under the system's temp folder, deleted when the test ends.
''' </summary>
Public Class TestFolder
    Implements IDisposable

    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "CoreAudioTests", Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path)
    End Sub

    ''' <summary>
    ''' Writes a file under the folder, creating its subfolders, and returns its full path.
    ''' </summary>
    Public Function WriteFile(ByVal strRelativePath As String, ByVal strContent As String) As String
        Dim strFullPath As String = IO.Path.Combine(Path, strRelativePath)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(strFullPath))
        File.WriteAllText(strFullPath, strContent)
        Return strFullPath
    End Function

    ''' <summary>
    ''' Sets a file's times into the past. Mono takes the older of a file's change and write times
    ''' as its creation time, so the write time is set too.
    ''' </summary>
    Public Shared Sub SetAge(ByVal strFullPath As String, ByVal intDays As Integer)
        File.SetCreationTime(strFullPath, Date.Now.AddDays(-intDays))
        File.SetLastWriteTime(strFullPath, Date.Now.AddDays(-intDays))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Path) Then Directory.Delete(Path, True)
    End Sub

End Class
