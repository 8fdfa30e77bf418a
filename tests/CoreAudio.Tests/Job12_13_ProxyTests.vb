Imports System.Web.Services.Protocols
Imports System.Xml
Imports Xunit

''' <summary>
''' Jobs 12 and 13: calls through the wEMR and wAudio proxies.
''' </summary>
Public Class Job12_13_ProxyTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so every
    ''' test gets its own StandIn server and data folder.
    ''' </summary>
    Private ReadOnly m_objStandIn As New StandIn
    Private ReadOnly m_objCore As New CoreAudio.Core

    Private Function GetDocumentRequest() As XmlDocument
        ' Builds the GetDocument request for the one note stored by StandIn, with fixed instance
        ' and run-mode strings.
        Return m_objCore.CreateRequestToGetDocument(StandIn.DOCUMENT_ID, "Draledor", "Live")
    End Function

    <Fact>
    Public Async Function EMRAsyncCallRaisesCompletedWithTheResult() As Task
        Dim wEMR As New CoreAudio.EMR.wEMR With {.Url = m_objStandIn.EMR_URL}
        Dim objCompleted As New TaskCompletionSource(Of CoreAudio.EMR.GetDocumentCompletedEventArgs)
        ' The Completed handler completes a TaskCompletionSource, so the test can await the event
        ' instead of polling for it.
        AddHandler wEMR.GetDocumentCompleted, Sub(sender, e) objCompleted.SetResult(e)

        ' The second argument is user state, handed back unchanged in the event args so the call
        ' can be identified.
        wEMR.GetDocumentAsync(GetDocumentRequest(), "call 1")

        Dim objArgs As CoreAudio.EMR.GetDocumentCompletedEventArgs = Await StandIn.Within(objCompleted.Task)
        Assert.Null(objArgs.Error)
        Assert.Equal("call 1", objArgs.UserState)
        ' The Document element is found by its local name whatever its namespace, and its text is
        ' Base64 that H0000 turns back into the stored note.
        Dim xmlDocument As XmlNode = objArgs.Result.SelectSingleNode("//*[local-name()='Document']")
        Assert.Equal(StandIn.NOTE, m_objCore.H0000_LoadBase64xONDocument(xmlDocument.InnerText).OuterXml)
    End Function

    <Fact>
    Public Async Function AnOperationTheStandInDoesNotServeComesBackAsItsFault() As Task
        Dim wEMR As New CoreAudio.EMR.wEMR With {.Url = m_objStandIn.EMR_URL}
        Dim objCompleted As New TaskCompletionSource(Of CoreAudio.EMR.AddUserCompletedEventArgs)
        AddHandler wEMR.AddUserCompleted, Sub(sender, e) objCompleted.SetResult(e)

        ' The synchronous call surfaces the service fault as a thrown SoapException that carries
        ' the server's message.
        Dim ex As SoapException = Assert.ThrowsAny(Of SoapException)(Function() wEMR.AddUser(GetDocumentRequest()))
        Assert.Contains("does not serve AddUser", ex.Message)

        ' The async form does not throw; the same fault arrives through the event's Error
        ' property.
        wEMR.AddUserAsync(GetDocumentRequest())
        Dim objArgs As CoreAudio.EMR.AddUserCompletedEventArgs = Await StandIn.Within(objCompleted.Task)
        Assert.IsAssignableFrom(Of SoapException)(objArgs.Error)
        Assert.Contains("does not serve AddUser", objArgs.Error.Message)
    End Function

    <Fact>
    Public Async Function CancelAsyncEndsTheCallAsCancelled() As Task
        ' The listener accepts the connection but never answers, so the call stays pending until
        ' it is cancelled.
        Dim objListener As Net.Sockets.TcpListener = StandIn.Listener()
        Dim wEMR As New CoreAudio.EMR.wEMR With {.Url = "http://localhost:" & CType(objListener.LocalEndpoint, Net.IPEndPoint).Port & "/wEMR.asmx"}
        Dim objCompleted As New TaskCompletionSource(Of CoreAudio.EMR.GetDocumentCompletedEventArgs)
        AddHandler wEMR.GetDocumentCompleted, Sub(sender, e) objCompleted.SetResult(e)

        wEMR.GetDocumentAsync(GetDocumentRequest(), "call 2")
        ' CancelAsync must get the same user state that started the call.
        wEMR.CancelAsync("call 2")

        Dim objArgs As CoreAudio.EMR.GetDocumentCompletedEventArgs = Await StandIn.Within(objCompleted.Task)
        Assert.True(objArgs.Cancelled)
        ' Reading Result on a cancelled call throws InvalidOperationException, as
        ' AsyncCompletedEventArgs does whenever Cancelled is set.
        Assert.Throws(Of InvalidOperationException)(Function() objArgs.Result)
        objListener.Stop()
    End Function

    <Fact>
    Public Sub UrlAndCredentialRules()
        Dim wEMR As New CoreAudio.EMR.wEMR
        ' Default credentials are on for the default local Url, and assigning a non-local Url
        ' turns them off unless UseDefaultCredentials was set explicitly first, as the second
        ' proxy shows.
        Assert.Equal("http://localhost:8080/wEMR.asmx", wEMR.Url)
        Assert.True(wEMR.UseDefaultCredentials)
        wEMR.Url = "http://emr.example.org/wEMR.asmx"
        Assert.False(wEMR.UseDefaultCredentials)

        Dim wEMRChosen As New CoreAudio.EMR.wEMR With {.UseDefaultCredentials = True}
        wEMRChosen.Url = "http://emr.example.org/wEMR.asmx"
        Assert.True(wEMRChosen.UseDefaultCredentials)

        ' The audio proxy has its own default Url on the same local port.
        Assert.Equal("http://localhost:8080/wAudio.asmx", New CoreAudio.Audio.wAudio().Url)
    End Sub

    <Fact>
    Public Async Function AudioAsyncCallRaisesCompletedWithTheResult() As Task
        ' The typed request is filled with the StandIn document key and the run mode Test, then
        ' passed as its XML DOM.
        Dim xRequest As New solraTra.Medical_Surgery_OperativeNote_Test01_Audio_RR_01_RequestRequest.xRequestRequest
        xRequest.eAudio.eGetFiles.eDocumentKey.vString = StandIn.DOCUMENT_ID
        xRequest.eAudio.eGetFiles.eRunMode.vString = "Test"
        Dim wAudio As New CoreAudio.Audio.wAudio With {.Url = m_objStandIn.AUDIO_URL}
        Dim objCompleted As New TaskCompletionSource(Of CoreAudio.Audio.GetFilesCompletedEventArgs)
        AddHandler wAudio.GetFilesCompleted, Sub(sender, e) objCompleted.SetResult(e)

        wAudio.GetFilesAsync(xRequest.GetXmlDOM)

        Dim objArgs As CoreAudio.Audio.GetFilesCompletedEventArgs = Await StandIn.Within(objCompleted.Task)
        Assert.Null(objArgs.Error)
        ' StandIn holds two audio objects and two transcripts for this document, and the result
        ' must report ErrorStatus 0 and list two AudioFile elements.
        Assert.Equal("0", objArgs.Result.SelectSingleNode("//*[local-name()='ErrorStatus']").InnerText)
        Assert.Equal(2, objArgs.Result.SelectNodes("//*[local-name()='AudioFile']").Count)
    End Function

    <Fact>
    Public Async Function AnAudioOperationTheStandInDoesNotServeComesBackAsItsFault() As Task
        Dim wAudio As New CoreAudio.Audio.wAudio With {.Url = m_objStandIn.AUDIO_URL}
        Dim objCompleted As New TaskCompletionSource(Of CoreAudio.Audio.AddFileCompletedEventArgs)
        AddHandler wAudio.AddFileCompleted, Sub(sender, e) objCompleted.SetResult(e)

        ' As with the EMR proxy, an operation the server does not serve throws when called
        ' synchronously and is reported through Error when called asynchronously.
        Assert.ThrowsAny(Of SoapException)(Function() wAudio.AddFile(GetDocumentRequest()))

        wAudio.AddFileAsync(GetDocumentRequest())
        Assert.IsAssignableFrom(Of SoapException)((Await StandIn.Within(objCompleted.Task)).Error)
    End Function

    ''' <summary>
    ''' Stops the StandIn server before its data folder is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_objStandIn.Dispose()
    End Sub

End Class
