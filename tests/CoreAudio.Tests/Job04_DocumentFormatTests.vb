Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>
''' Job 4: the operative-note document format.
''' </summary>
Public Class Job04_DocumentFormatTests

    ''' <summary>
    ''' The note mixes a plain element with an inline audio object and holds a non-ASCII character,
    ''' so the round trip below also checks that text encoding survives.
    ''' </summary>
    Private Const NOTE As String = "<OperativeNote xmlns:Inline=""http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/"">" &
        "<Findings>Torn medial meniscus, débrided.</Findings><Inline:Object ObjectName=""A_1"" ObjectType=""Audio"" Transcribed=""false"" /></OperativeNote>"

    <Fact>
    Public Sub EncodedNoteLoadsBackAsTheSameXml()
        Using folder As New TestFolder
            Dim objCore As New CoreAudio.Core
            ' The scratch folder is passed as the working path, and the empty-folder assertion
            ' below requires the encoding to leave no file behind there.
            Dim strBase64 As String = objCore.EncodeDocument(NOTE, folder.Path)

            Dim xmlLoaded As Xml.XmlDocument = objCore.H0000_LoadBase64xONDocument(strBase64)

            Assert.Equal(NOTE, xmlLoaded.OuterXml)
            Assert.Empty(Directory.GetFiles(folder.Path, "*", SearchOption.AllDirectories))
        End Using
    End Sub

    <Fact>
    Public Sub EncryptStringWritesTenByteChunksOfDeflateWithThreeFillerBytesBetween()
        Using folder As New TestFolder
            Dim strFile As String = Path.Combine(folder.Path, "note.bin")
            ' Each token is "line" plus (i * 7919) Mod 1000; for example, i = 1 gives line919 and
            ' i = 2 gives line838 (15838 Mod 1000), which gives varied text whose deflate output
            ' exceeds 20 bytes.
            Dim strText As String = String.Join(" ", Enumerable.Range(0, 200).Select(Function(i) "line" & (i * 7919 Mod 1000)))

            Call New CoreAudio.Core().EncodeDocument_EncryptString(strText, strFile)

            Dim arrBytes As Byte() = File.ReadAllBytes(strFile)
            Dim lstDeflate As New List(Of Byte)
            For i As Integer = 0 To arrBytes.Length - 1
                ' In each 13-byte period the first 10 bytes are deflate data and the last 3 are
                ' filler in 128..254; for a 23-byte file, bytes 0-9 and 13-22 are data and bytes
                ' 10-12 are filler.
                If i Mod 13 < 10 Then
                    lstDeflate.Add(arrBytes(i))
                Else
                    Assert.InRange(arrBytes(i), CByte(128), CByte(254))
                End If
            Next
            Assert.InRange(arrBytes.Length Mod 13, 1, 10) ' no filler after the last chunk
            ' More than 20 data bytes means at least three chunks, so at least two filler groups
            ' have been range-checked.
            Assert.True(lstDeflate.Count > 20)
            Using objInflate As New StreamReader(New DeflateStream(New MemoryStream(lstDeflate.ToArray), CompressionMode.Decompress))
                Assert.Equal(strText, objInflate.ReadToEnd)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EmptyContentThrows()
        Using folder As New TestFolder
            ' An empty string must raise an exception that mentions the empty content rather than
            ' encode to an empty result.
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() New CoreAudio.Core().EncodeDocument("", folder.Path))
            Assert.Contains("File content empty", ex.Message)
        End Using
    End Sub

End Class
