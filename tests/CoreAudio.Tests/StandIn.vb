Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' The stand-in EMR and Audio services, started on a free port over a temporary data folder.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Const DOCUMENT_ID As String = "1001"
    Public Const AUDIO_ID_1 As String = "Draledor_CynoRia_Orthopedics_Knee_Left_2026_12_01_09_30_00"
    Public Const AUDIO_ID_2 As String = "Draledor_CynoRia_Orthopedics_Knee_Left_2026_12_01_09_42_10"
    Public Const TRANSCRIPT_1 As String = "Complex tear of the medial meniscus."
    Public Const TRANSCRIPT_2 As String = "Follow up in two weeks."

    ''' <summary>
    ''' An operative note with two dictated audio objects not yet transcribed.
    ''' </summary>
    Public Const NOTE As String = "<OperativeNote xmlns:Inline=""http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/"" xmlns:SignatureBlock=""http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/SignatureBlock/01/"">" &
        "<Findings><Inline:Object ObjectName=""" & AUDIO_ID_1 & """ ObjectType=""Audio"" Transcribed=""false"" Approved=""false"" Alias=""Dictation"" Class=""AudioPending"" Duration=""0:43"" ObjectContent=""UklGRg=="" /></Findings>" &
        "<Plan><Inline:Object ObjectName=""" & AUDIO_ID_2 & """ ObjectType=""Audio"" Transcribed=""false"" Approved=""false"" Alias=""Dictation"" Class=""AudioPending"" Duration=""1:05"" ObjectContent=""UklGRg=="" /></Plan>" &
        "<SignatureBlock:SignatureBlock><SignatureBlock:Date>2026-12-01 10:05:00</SignatureBlock:Date><SignatureBlock:Signature>Dictated by: CynoRia</SignatureBlock:Signature></SignatureBlock:SignatureBlock>" &
        "<SignatureBlock:SignatureBlock><SignatureBlock:Date>[Type Date Time]</SignatureBlock:Date><SignatureBlock:Signature>Reviewed and electronically signed:</SignatureBlock:Signature><SignatureBlock:Transcriber></SignatureBlock:Transcriber></SignatureBlock:SignatureBlock>" &
        "</OperativeNote>"

    Public ReadOnly Data As New TestFolder
    Public ReadOnly EMR_URL As String
    Public ReadOnly AUDIO_URL As String
    Private ReadOnly m_objServer As Services.StandInServer

    ''' <summary>
    ''' Starts the stand-in with note 1001 in its EMR and the note's two transcripts in its outbox.
    ''' </summary>
    Public Sub New()
        Data.WriteFile("EMR/" & DOCUMENT_ID & ".xml", NOTE)
        Data.WriteFile("Audio/Outbox/" & DOCUMENT_ID & "/" & AUDIO_ID_1 & ".txt", TRANSCRIPT_1)
        Data.WriteFile("Audio/Outbox/" & DOCUMENT_ID & "/" & AUDIO_ID_2 & ".txt", TRANSCRIPT_2)
        Dim objListener As TcpListener = Listener()
        Dim intPort As Integer = CType(objListener.LocalEndpoint, IPEndPoint).Port
        objListener.Stop()
        m_objServer = New Services.StandInServer(Data.Path, intPort)
        EMR_URL = "http://localhost:" & intPort & "/wEMR.asmx"
        AUDIO_URL = "http://localhost:" & intPort & "/wAudio.asmx"
    End Sub

    ''' <summary>
    ''' A listener on a free local port that accepts connections and never answers.
    ''' </summary>
    Public Shared Function Listener() As TcpListener
        Dim objListener As New TcpListener(IPAddress.Loopback, 0)
        objListener.Start()
        Return objListener
    End Function

    ''' <summary>
    ''' Waits up to 30 seconds for a Completed event's arguments.
    ''' </summary>
    Public Shared Async Function Within(Of T)(ByVal objTask As Task(Of T)) As Task(Of T)
        Assert.Same(objTask, Await Task.WhenAny(objTask, Task.Delay(30000)))
        Return objTask.Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objServer.Dispose()
        Data.Dispose()
    End Sub

End Class
