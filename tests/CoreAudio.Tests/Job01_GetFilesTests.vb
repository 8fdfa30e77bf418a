Imports System.IO
Imports System.Xml
Imports Xunit

''' <summary>
''' Job 1: a document's transcripts from the Audio service.
''' </summary>
Public Class Job01_GetFilesTests
    Implements IDisposable

    Private ReadOnly m_objStandIn As New StandIn
    Private ReadOnly m_objLocal As New TestFolder
    Private m_strDocumentKey As String = StandIn.DOCUMENT_ID
    Private m_strPatientName As String = "Jane Example"
    Private m_strMedicalRecordsNumber As String = "MRN-1001"
    ''' <summary>
    ''' The tests read this, m_strErrorStatus and m_strErrorMessage back after GetFiles, so the call
    ''' must fill them through its parameters. Here it receives the AudioFiles XML of what was
    ''' fetched.
    ''' </summary>
    Private m_strAudioFiles As String = ""
    ''' <summary>
    ''' This is the same namespace as the AudioFiles v02 Schema module, so the returned XML is
    ''' written in the AudioFiles schema.
    ''' </summary>
    Private m_strAudioFilesNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/AudioFiles/02/"
    Private m_strErrorStatus As String = ""
    Private m_strErrorMessage As String = ""

    ''' <summary>
    ''' strRunMode is ByRef so that a test can see the run mode the call settles on: "Demo" comes
    ''' back as "Test". OutboxLocal points the saved transcripts at this test's own folder.
    ''' </summary>
    Private Function GetFiles(ByRef strRunMode As String, ByVal strURL As String) As Boolean
        Return New CoreAudio.Core().F0010_CoreAudio_GetFiles(m_strDocumentKey, m_strPatientName, m_strMedicalRecordsNumber, m_strAudioFiles, m_strAudioFilesNamespace, strRunMode,
                                                             m_strErrorStatus, m_strErrorMessage, strURL, OutboxLocal:=m_objLocal.Path)
    End Function

    ''' <summary>
    ''' The newest request or response logged under RR\ today. The path is joined as Core.vb joins
    ''' it: under Mono the test host's BaseDirectory has no trailing separator.
    ''' </summary>
    Private Shared Function Logged(ByVal strKind As String) As XmlDocument
        ' The date part is four-digit year, month and day as nested folders. Each backslash is
        ' doubled in the format because a single backslash escapes the next character.
        Dim strDirectory As String = AppDomain.CurrentDomain.BaseDirectory & "RR\" & strKind & "\" & Date.Today.ToString("yyyy\\MM\\dd")
        Dim xmlLogged As New XmlDocument
        ' The newest file by last write time is taken. Directory.GetFiles throws when the folder
        ' does not exist, and Last throws when it is empty, so the call under test must have
        ' logged something today.
        xmlLogged.Load(Directory.GetFiles(strDirectory).OrderBy(Function(f) File.GetLastWriteTime(f)).Last)
        Return xmlLogged
    End Function

    ''' <summary>
    ''' The theory runs once for each InlineData value, so the same checks cover both the Test and
    ''' the Live run mode.
    ''' </summary>
    <Theory>
    <InlineData("Test")>
    <InlineData("Live")>
    Public Sub SavesEachTranscriptAndReturnsTheAudioFiles(ByVal strRunMode As String)
        Dim blnResult As Boolean = GetFiles(strRunMode, m_objStandIn.AUDIO_URL)

        Assert.True(blnResult, m_strErrorMessage)
        Assert.Equal("0", m_strErrorStatus)
        ' Each transcript is expected as <AudioID>.txt inside a folder named after the document
        ' ID, under the local outbox.
        Assert.Equal(StandIn.TRANSCRIPT_1, File.ReadAllText(Path.Combine(m_objLocal.Path, StandIn.DOCUMENT_ID, StandIn.AUDIO_ID_1 & ".txt")))
        Assert.Equal(StandIn.TRANSCRIPT_2, File.ReadAllText(Path.Combine(m_objLocal.Path, StandIn.DOCUMENT_ID, StandIn.AUDIO_ID_2 & ".txt")))
        Dim xmlAudioFiles As New XmlDocument
        xmlAudioFiles.LoadXml(m_strAudioFiles)
        Assert.Equal("AudioFiles", xmlAudioFiles.DocumentElement.LocalName)
        Assert.Equal(2, xmlAudioFiles.SelectNodes("//*[local-name()='AudioFile']").Count)

        Dim xmlRequest As XmlDocument = Logged("Request")
        ' The logged request must carry the DocumentKey that was passed in.
        Assert.Equal(StandIn.DOCUMENT_ID, xmlRequest.SelectSingleNode("//*[local-name()='DocumentKey']").InnerText)
        Dim xmlGetRecords As XmlNode = xmlRequest.SelectSingleNode("//*[local-name()='Query']/*[local-name()='Request']/*[local-name()='GetRecords']")
        ' Only a Live request carries Query/Request/GetRecords, with "30". In Test mode the node
        ' is absent, so ?. yields Nothing, which matches the expected Nothing.
        Assert.Equal(If(strRunMode = "Live", "30", Nothing), xmlGetRecords?.InnerText)
        Assert.Equal(2, Logged("Response").SelectNodes("//*[local-name()='AudioFile']").Count)
    End Sub

    <Fact>
    Public Sub AMissingRequiredInputReturnsFalseAndSendsNothing()
        ' This socket only listens. Pending stays False unless a client tried to connect, which
        ' shows whether the call reached the network.
        Dim objListener As Net.Sockets.TcpListener = StandIn.Listener()
        m_strPatientName = ""

        Dim blnResult As Boolean = GetFiles("Test", "http://localhost:" & CType(objListener.LocalEndpoint, Net.IPEndPoint).Port & "/wAudio.asmx")

        Assert.False(blnResult)
        Assert.Contains("ERROR: Required value for PatientName not present.", m_strErrorMessage)
        ' The error text also replaces the PatientName value itself, so that argument is passed
        ' ByRef and is overwritten on failure.
        Assert.Equal("ERROR: Required value for PatientName not present.", m_strPatientName)
        Assert.False(objListener.Pending())
        objListener.Stop()
    End Sub

    <Fact>
    Public Sub ARunModeOtherThanLiveOrTestIsSentAsTest()
        Dim strRunMode As String = "Demo"

        Assert.True(GetFiles(strRunMode, m_objStandIn.AUDIO_URL))

        Assert.Equal("Test", strRunMode) ' as the service echoes it
        ' A request sent in Test mode has no Query element at all.
        Assert.Null(Logged("Request").SelectSingleNode("//*[local-name()='Query']"))
    End Sub

    <Fact>
    Public Sub Status88ReturnsFalse()
        m_strDocumentKey = "2002"

        Assert.False(GetFiles("Test", m_objStandIn.AUDIO_URL))

        Assert.Equal("88", m_strErrorStatus)
        Assert.Contains("No transcripts for DocumentKey 2002", m_strErrorMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objLocal.Dispose()
        m_objStandIn.Dispose()
    End Sub

End Class
