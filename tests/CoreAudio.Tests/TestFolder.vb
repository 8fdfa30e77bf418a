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

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Path) Then Directory.Delete(Path, True)
    End Sub

End Class
