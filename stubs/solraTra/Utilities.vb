' Stand-in for the maker's solraTra utilities library, with the members that CoreAudio uses.
Namespace Utilities.Core

    Public Class Utilities

        ''' <summary>
        ''' Creates the folder and its parents; a failure is reported through the two ByRef values.
        ''' </summary>
        Public Sub CreateDirectory3(ByVal strPath As String, ByRef lngErrorStatus As Long, ByRef strErrorMessage As String)
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
                lngErrorStatus = 1
                strErrorMessage = ex.Message
            End Try
        End Sub

        Public Function GetFileName(ByVal strPath As String) As String
            Return System.IO.Path.GetFileName(strPath)
        End Function

        ''' <summary>
        ''' The extension with its dot: ".txt" for "a.txt".
        ''' </summary>
        Public Function GetFileExtension(ByVal strFileName As String) As String
            Return System.IO.Path.GetExtension(strFileName)
        End Function

    End Class

End Namespace
