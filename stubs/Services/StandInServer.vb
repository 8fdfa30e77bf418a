' Stand-in for the EMR and Audio SOAP services that CoreAudio's wEMR and wAudio call. It serves
' both on one port, at /wEMR.asmx and /wAudio.asmx, over a data folder:
'   EMR\<DocumentID>.xml                     each operative note, as plain XML
'   EMR\<DocumentID>.update.xml              the last UpdateDocument request for it
'   Audio\Outbox\<DocumentID>\<AudioID>.txt  the transcripts
' It serves EMR GetDocument and UpdateDocument and Audio GetFiles, doing their work with CoreAudio's
' own code; any other operation gets a SOAP fault.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Web.Services.Protocols
Imports System.Xml
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02

Public Class StandInServer
    Implements IDisposable

    Private Const SOAP_NAMESPACE As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const EMR_RESPONSE_NAMESPACE As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/EMR/01/RR/01/Response/"
    Private Const AUDIO_RESPONSE_NAMESPACE As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/Audio/RR/01/Response/"

    Private ReadOnly m_strDataDirectory As String
    Private ReadOnly m_objListener As New HttpListener
    Private ReadOnly m_objCore As New CoreAudio.Core

    ''' <summary>
    ''' Starts listening on localhost at the port and answers on a background thread.
    ''' </summary>
    Public Sub New(ByVal strDataDirectory As String, ByVal intPort As Integer)
        m_strDataDirectory = strDataDirectory
        m_objListener.Prefixes.Add("http://localhost:" & intPort & "/")
        m_objListener.Start()
        Dim objThread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        objThread.Start()
    End Sub

    Private Sub Serve()
        While m_objListener.IsListening
            Dim objContext As HttpListenerContext
            Try
                objContext = m_objListener.GetContext()
            Catch ex As Exception
                Return ' The listener was closed.
            End Try
            Answer(objContext)
        End While
    End Sub

    ''' <summary>
    ''' Reads the SOAP 1.1 request, takes the operation from the first element of the Body, and
    ''' answers in the response namespace of that operation's SoapDocumentMethod, or with a fault.
    ''' </summary>
    Private Sub Answer(ByVal objContext As HttpListenerContext)
        Dim xmlReply As New XmlDocument
        Dim xmlBody As XmlNode = xmlReply.AppendChild(xmlReply.CreateElement("soap", "Envelope", SOAP_NAMESPACE)).AppendChild(xmlReply.CreateElement("soap", "Body", SOAP_NAMESPACE))
        Dim strOperation As String = ""
        Try
            Dim xmlEnvelope As New XmlDocument
            xmlEnvelope.Load(objContext.Request.InputStream)
            Dim xmlOperation As XmlElement = xmlEnvelope.SelectSingleNode("/*/*[local-name()='Body']/*")
            strOperation = xmlOperation.LocalName
            Dim objProxy As Type = If(objContext.Request.Url.AbsolutePath.EndsWith("/wEMR.asmx", StringComparison.OrdinalIgnoreCase), GetType(CoreAudio.EMR.wEMR), GetType(CoreAudio.Audio.wAudio))

            ' Response/EMR/<Operation> or Response/Audio/<Operation>, in the response schema.
            Dim xmlResponse As XmlElement = xmlReply.CreateElement("Response", If(objProxy Is GetType(CoreAudio.EMR.wEMR), EMR_RESPONSE_NAMESPACE, AUDIO_RESPONSE_NAMESPACE))
            Dim xmlResult As XmlElement = Add(Add(xmlResponse, objProxy.Name.Substring(1), Nothing), strOperation, Nothing)
            Select Case objProxy.Name & "." & strOperation
                Case "wEMR.GetDocument"
                    GetDocument(xmlOperation, xmlResult)
                Case "wEMR.UpdateDocument"
                    UpdateDocument(xmlOperation, xmlResult)
                Case "wAudio.GetFiles"
                    GetFiles(xmlOperation, xmlResult)
                Case Else
                    Throw New NotSupportedException("The stand-in " & objProxy.Name & " service does not serve " & strOperation & ".")
            End Select

            ' Mono's SoapHttpClientProtocol hands back the element inside <...Result>, where .NET
            ' Framework's hands back the <...Result> element itself, and Core.vb reads replies as
            ' .NET gives them. So <...Result> holds one more element of its name, which holds the
            ' Response: under Mono the proxies then return the node they return under .NET.
            Dim strNamespace As String = objProxy.GetMethod(strOperation).GetCustomAttribute(Of SoapDocumentMethodAttribute)().ResponseNamespace
            xmlBody.AppendChild(xmlReply.CreateElement(strOperation & "Response", strNamespace)) _
                .AppendChild(xmlReply.CreateElement(strOperation & "Result", strNamespace)) _
                .AppendChild(xmlReply.CreateElement(strOperation & "Result", strNamespace)) _
                .AppendChild(xmlResponse)
        Catch ex As Exception
            objContext.Response.StatusCode = 500
            xmlBody.RemoveAll()
            Dim xmlFault As XmlNode = xmlBody.AppendChild(xmlReply.CreateElement("soap", "Fault", SOAP_NAMESPACE))
            xmlFault.AppendChild(xmlReply.CreateElement("faultcode")).InnerText = "soap:Server"
            xmlFault.AppendChild(xmlReply.CreateElement("faultstring")).InnerText = ex.Message
        End Try
        Console.WriteLine(Date.Now.ToString("HH:mm:ss") & " " & objContext.Request.Url.AbsolutePath & " " & strOperation & " " & objContext.Response.StatusCode)

        Dim arrBytes As Byte() = New Text.UTF8Encoding(False).GetBytes(xmlReply.OuterXml)
        objContext.Response.ContentType = "text/xml; charset=utf-8"
        objContext.Response.ContentLength64 = arrBytes.Length
        objContext.Response.OutputStream.Write(arrBytes, 0, arrBytes.Length)
        objContext.Response.Close()
    End Sub

    ''' <summary>
    ''' The stored note, encoded in the operative-note document format.
    ''' </summary>
    Private Sub GetDocument(ByVal xmlOperation As XmlElement, ByVal xmlResult As XmlElement)
        Dim strDocumentID As String = Field(xmlOperation, "DocumentID")
        Add(xmlResult, "DocumentID", strDocumentID)
        If File.Exists(NotePath(strDocumentID)) Then
            Dim xmlNote As New XmlDocument
            xmlNote.Load(NotePath(strDocumentID))
            Add(xmlResult, "Document", m_objCore.EncodeDocument(xmlNote.InnerXml, Path.Combine(m_strDataDirectory, "Temp")))
            Status(xmlResult, "0", "")
        Else
            Status(xmlResult, "1", "DocumentID " & strDocumentID & " is not known.")
        End If
    End Sub

    ''' <summary>
    ''' Decodes the uploaded note and saves it over the stored one, and keeps the request beside
    ''' it, named after the document ID with the extension .update.xml.
    ''' </summary>
    Private Sub UpdateDocument(ByVal xmlOperation As XmlElement, ByVal xmlResult As XmlElement)
        Dim strDocumentID As String = Field(xmlOperation, "DocumentID")
        Add(xmlResult, "DocumentID", strDocumentID)
        If File.Exists(NotePath(strDocumentID)) Then
            m_objCore.H0000_LoadBase64xONDocument(Field(xmlOperation, "Document")).Save(NotePath(strDocumentID))
            File.WriteAllText(Path.ChangeExtension(NotePath(strDocumentID), ".update.xml"), xmlOperation.OuterXml)
            Status(xmlResult, "0", "")
        Else
            Status(xmlResult, "1", "DocumentID " & strDocumentID & " is not known.")
        End If
    End Sub

    ''' <summary>
    ''' The AudioFiles of the transcripts in the folder that DocumentKey names, at most GetRecords
    ''' of them when a Query asks for that; status 88 where there is none.
    ''' </summary>
    Private Sub GetFiles(ByVal xmlOperation As XmlElement, ByVal xmlResult As XmlElement)
        Dim strDocumentKey As String = Field(xmlOperation, "DocumentKey")
        Dim strGetRecords As String = Field(xmlOperation, "GetRecords")
        Dim strLog As String = "", blnFilesExist As Boolean = False, strErrorMessage As String = ""
        ' F00150 takes each DocumentID from the folder under the outbox that it is given, so it
        ' reads the whole outbox, and the entries of other documents are dropped below.
        Dim xAudioFiles As xAudioFilesAudioFiles = m_objCore.F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(Path.Combine(m_strDataDirectory, "Audio", "Outbox"), strLog, blnFilesExist, strErrorMessage)
        If xAudioFiles Is Nothing Then xAudioFiles = New xAudioFilesAudioFiles
        Dim xmlAudioFiles As XmlNode = xAudioFiles.xmlNode
        Dim intKept As Integer = 0
        For Each xmlAudioFile As XmlNode In xmlAudioFiles.ChildNodes.Cast(Of XmlNode).ToList
            If Field(xmlAudioFile, "DocumentID") <> strDocumentKey OrElse (strGetRecords <> "" AndAlso intKept >= CInt(strGetRecords)) Then
                xmlAudioFiles.RemoveChild(xmlAudioFile)
            Else
                intKept += 1
            End If
        Next

        If intKept > 0 Then
            Status(xmlResult, "0", "")
        Else
            Status(xmlResult, "88", ("No transcripts for DocumentKey " & strDocumentKey & ". " & strErrorMessage).Trim)
        End If
        Add(xmlResult, "RunMode", Field(xmlOperation, "RunMode"))
        Add(xmlResult, "AudioFiles", Nothing).AppendChild(xmlResult.OwnerDocument.ImportNode(xmlAudioFiles, True))
    End Sub

    Private Function NotePath(ByVal strDocumentID As String) As String
        Return Path.Combine(m_strDataDirectory, "EMR", Path.GetFileName(strDocumentID) & ".xml")
    End Function

    ''' <summary>
    ''' The text of the first descendant of that local name, or "" where there is none.
    ''' </summary>
    Private Shared Function Field(ByVal xmlNode As XmlNode, ByVal strName As String) As String
        Dim xmlField As XmlNode = xmlNode.SelectSingleNode(".//*[local-name()='" & strName & "']")
        Return If(xmlField Is Nothing, "", xmlField.InnerText)
    End Function

    ''' <summary>
    ''' Appends a child in the parent's namespace, with its text unless that is Nothing.
    ''' </summary>
    Private Shared Function Add(ByVal xmlParent As XmlElement, ByVal strName As String, ByVal strText As String) As XmlElement
        Dim xmlChild As XmlElement = xmlParent.OwnerDocument.CreateElement(strName, xmlParent.NamespaceURI)
        If strText IsNot Nothing Then xmlChild.InnerText = strText
        Return CType(xmlParent.AppendChild(xmlChild), XmlElement)
    End Function

    Private Shared Sub Status(ByVal xmlResult As XmlElement, ByVal strErrorStatus As String, ByVal strErrorMessage As String)
        Add(xmlResult, "ErrorStatus", strErrorStatus)
        Add(xmlResult, "ErrorMessage", strErrorMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objListener.Close()
    End Sub

End Class
