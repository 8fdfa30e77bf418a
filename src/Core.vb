' Moves dictated audio and its transcribed text between operative-note XML documents, .wav and
' .txt files, job XML files and two remote web services.
' F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote saves a note's unfinished audio
' objects as .wav files and builds an audio collection. F0001_CoreAudio_Server_Local_CreateJobXML
' bundles that collection into a saved job file. On the way back,
' F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox turns each transcript .txt
' into an audio entry keyed by its folder. F0050_CoreAudio_UpdateDocuments then fetches each note,
' writes the transcripts into it, stamps the transcriber and uploads it re-deflated as Base64.
' Audio identifiers are parsed by counting underscores: 8 or 9 mean the shorter layout, and 10 or
' 11 the layout with leading instance and dictator fields.
Imports System.IO
Imports System.Xml
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02

''' <summary>
''' The only per-instance state is m_xRequest; every other method works from its arguments, the file
''' system and the web services.
''' </summary>
Public Class Core

    ''' <summary>
    ''' Prefix placed before the procedure name in the wrapped exception and error messages of this
    ''' class, so a rethrown error reads like CoreAudio: MethodName: inner message.
    ''' </summary>
    Private m_strModule As String = "CoreAudio"

    ''' <summary>
    ''' Holds the audio-service GetFiles request while F0010_CoreAudio_GetFiles builds, saves and
    ''' sends it. Each call replaces it with a new object.
    ''' </summary>
    Private m_xRequest As solraTra.Medical_Surgery_OperativeNote_Test01_Audio_RR_01_RequestRequest.xRequestRequest

    ''' <summary>
    ''' Merges transcript text into each operative note referenced by the audio collection and
    ''' uploads the result. Returns True once every document has been attempted, whatever the
    ''' outcomes, which are recorded in arrDocumentStatues. Returns False, with strErrorMessage set,
    ''' when the collection is empty or an exception escapes the per-document handling, such as a
    ''' Nothing collection or a failure while building a request. Fetch failures are logged with
    ''' stage numbers: [1] web call, [2] response error, [3] decode.
    ''' </summary>
    Public Function F0050_CoreAudio_UpdateDocuments(ByVal xAudioFiles As xAudioFilesAudioFiles, ByRef strErrorMessage As String, ByVal strServerURL As String,
                                 ByVal strTempDirectory As String, ByVal strTranscriptionist As String,
                                 Optional ByRef arrLog As ArrayList = Nothing,
                                 Optional ByRef arrDocumentStatues As ArrayList = Nothing) As Boolean
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim blnSuccess As Boolean = False
        Dim xmlOperativeNoteFromServer As XmlDocument
        strErrorMessage = ""
        Try
            ' Whether passed in or created here, both lists start empty, so the caller reads only
            ' this run's log lines and status rows.
            If arrLog Is Nothing Then arrLog = New ArrayList
            If Not arrLog Is Nothing Then arrLog.Clear()

            If arrDocumentStatues Is Nothing Then arrDocumentStatues = New ArrayList
            If Not arrDocumentStatues Is Nothing Then arrDocumentStatues.Clear()

            'Get Dictionary of Document
            If xAudioFiles.eAudioFileCol.Count > 0 Then
                ' Holds one entry per distinct document ID, so a note is fetched and uploaded once
                ' even when several audio files point to it. The instance used for the fetch comes
                ' from the first audio file seen for that ID.
                Dim dicDocuments As Dictionary(Of String, String) = H0000_GetDocumentIDs(xAudioFiles)

                For Each kvp As KeyValuePair(Of String, String) In dicDocuments

                    Dim strDocumentID As String = kvp.Key
                    Dim strInstance As String = kvp.Value

                    Dim strAudioID As String = ""
                    Dim strFilePath As String = ""
                    ' The run mode for both the fetch and the upload is fixed to Live here;
                    ' nothing later in this method changes it.
                    Dim strRunMode As String = "Live"
                    Dim strDocumentCategory As String = ""
                    Dim strProcedure As String = ""
                    Dim strErrorMessageWebService As String = ""

                    'Create Document Status Array
                    Dim blnDocumentUpdated As Boolean = False
                    ' A new three-slot array is made on each pass so each status row is a separate
                    ' object. Slot 0 holds the instance, slot 1 the document ID, and slot 2 the
                    ' updated flag, stored through implicit conversion as the string True or
                    ' False. Each outcome branch below adds this row exactly once.
                    Dim arrDocumentStatus(2) As String
                    arrDocumentStatus(0) = strInstance
                    arrDocumentStatus(1) = strDocumentID

                    'Create String for logging.
                    Dim strLogSuffix As String = "Instance: " & strInstance & " DocumentID: " & strDocumentID

                    'Get Operative Note
                    Dim xmlRequestOperativeNote As XmlDocument = CreateRequestToGetDocument(strDocumentID, strInstance, strRunMode)
                    ' SendRequestToGetDocument signals failure only by filling
                    ' strErrorMessageWebService and returning Nothing. A non-empty message is
                    ' therefore the test used here.
                    xmlOperativeNoteFromServer = SendRequestToGetDocument(xmlRequestOperativeNote, strServerURL, strErrorMessageWebService)
                    If strErrorMessageWebService.Length > 0 Then
                        arrLog.Add("Error getting Operative Note[1]: " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                        blnDocumentUpdated = False
                        arrDocumentStatus(2) = blnDocumentUpdated
                        arrDocumentStatues.Add(arrDocumentStatus)
                        Continue For
                    End If

                    'Verify Document Exists
                    If DocumentExists(xmlOperativeNoteFromServer, strErrorMessageWebService) = False Then
                        ' DocumentExists returns False when the response carries a non-empty
                        ' ErrorMessage or lacks the ErrorStatus, ErrorMessage or DocumentID
                        ' elements. In both cases it fills the message shown in this log line.
                        arrLog.Add("Error getting Operative Note[2]: " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                        blnDocumentUpdated = False
                        arrDocumentStatus(2) = blnDocumentUpdated
                        arrDocumentStatues.Add(arrDocumentStatus)
                        Continue For
                    End If

                    'Extract Operative Note from Call and Save to Temp Files
                    Dim strBase64Doc As String = ""
                    Dim xmlDocumentFromServer As XmlDocument = Nothing
                    Try
                        ' The Base64 payload is returned only when the response's ErrorStatus is
                        ' 0; otherwise an empty string comes back. H0000_LoadBase64xONDocument
                        ' then strips the filler bytes, inflates and parses it. A failure in
                        ' either step lands in the Catch below as error [3].
                        strBase64Doc = H0000_ExtractBase64DocFromResponse(xmlOperativeNoteFromServer)
                        xmlDocumentFromServer = H0000_LoadBase64xONDocument(strBase64Doc)
                    Catch ex As Exception
                        strErrorMessageWebService = ex.Message
                        arrLog.Add("Error getting Operative Note[3]: " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                        blnDocumentUpdated = False
                        arrDocumentStatus(2) = blnDocumentUpdated
                        arrDocumentStatues.Add(arrDocumentStatus)
                        Continue For
                    End Try
                    ' Stays Nothing unless an audio file in the collection matches this document
                    ' ID; it then holds the merged document.
                    Dim xmlDocumentForUpdate As XmlDocument = Nothing

                    'Verify Document
                    If Not xmlDocumentFromServer Is Nothing And Not String.IsNullOrEmpty(xmlDocumentFromServer.InnerText) Then
                        Dim blnIsTranscribed As Boolean = False
                        Dim blnIsApproved As Boolean = False
                        ' Both flags come back True unless some audio object or the second
                        ' signature block shows unfinished work. The update proceeds only when
                        ' both are False, so a note that is transcribed but not approved, or the
                        ' reverse, takes the already-signed branch. A check that throws sets both
                        ' False and therefore lets the update proceed.
                        F0050_CoreAudio_UpdateDocument_CheckAllAudio(xmlDocumentFromServer, blnIsTranscribed, blnIsApproved)

                        If blnIsApproved = False And blnIsTranscribed = False Then
                            Dim strXMLDocumentAsText As String
                            Try
                                For Each xAudioFile As xAudioFilesAudioFile In xAudioFiles.eAudioFileCol
                                    If xAudioFile.eDocumentID.vString = strDocumentID Then
                                        strAudioID = xAudioFile.eID.vString
                                        ' eFile is what
                                        ' F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox
                                        ' fills with the transcript text, not a path. That text is
                                        ' what UpdateAudioInOperativeNote writes into the audio
                                        ' object.
                                        strFilePath = xAudioFile.eFile.vString

                                        If String.IsNullOrEmpty(strAudioID) = False Then
                                            'Set Document Variables Based on New VS Error Format.
                                            Dim intCount As Integer = 0
                                            ' Counts the underscores in the ID. With 8 or 9, an ID
                                            ' a_b_c_... gives category a and procedure "c b". With
                                            ' 10 or 11, the two leading instance and dictator
                                            ' fields shift this to parts 2, 4 and 3, so
                                            ' I_D_a_b_c_... also gives category a and procedure "c
                                            ' b". Any other count throws into the Catch below, and
                                            ' the document is logged as an unexpected error.
                                            H0000_NewAudioFormat(strAudioID, intCount)
                                            Select Case intCount
                                                Case 8, 9
                                                    strDocumentCategory = strAudioID.Split("_")(0)
                                                    strProcedure = strAudioID.Split("_")(2) & " " & strAudioID.Split("_")(1)

                                                Case 10, 11
                                                    strDocumentCategory = strAudioID.Split("_")(2)
                                                    strProcedure = strAudioID.Split("_")(4) & " " & strAudioID.Split("_")(3)

                                                Case Else
                                                    Throw New Exception("Audio Identiifer is not a recgonzied format. ")
                                            End Select
                                        End If

                                        'Update Operative Note
                                        Dim strLogDocumentUpdate = "DocumentID: " & strDocumentID & " AudioID: " & strAudioID
                                        ' UpdateAudioInOperativeNote edits xmlDocumentFromServer
                                        ' in place and returns that same object. So
                                        ' xmlDocumentForUpdate and xmlDocumentFromServer are one
                                        ' document, and each matching audio file adds its text to
                                        ' it. Category and procedure are reassigned on each match,
                                        ' so the last matching audio file decides what the upload
                                        ' sends.
                                        xmlDocumentForUpdate = UpdateAudioInOperativeNote(xmlDocumentFromServer, strAudioID, strFilePath, strTranscriptionist)
                                        arrLog.Add("Updated: " & strLogDocumentUpdate)
                                    End If
                                Next

                                'Update Transcription
                                H0000_SignNoteTranscriptionist(xmlDocumentFromServer, strTranscriptionist)

                                'Upload Document
                                strXMLDocumentAsText = EncodeDocument(xmlDocumentForUpdate.InnerXml, strTempDirectory)
                                ' Signing xmlDocumentFromServer just above reaches this upload
                                ' because it is the same object as xmlDocumentForUpdate.
                                ' EncodeDocument deflates the markup, pads it and returns Base64.
                                ' The positional arguments send title and type Operative Note, the
                                ' derived category and procedure, extension xON, HasAudio and
                                ' Transcription true, and modified-by-transcriptionist True. They
                                ' also send Signature false, Active true, the current time as the
                                ' update date and the transcriptionist as updater.
                                Dim xResponseEMRFromUpdate As solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_ResponseResponse.xResponseResponse = UpdateXMLDocument(strDocumentID, "Operative Note", "Operative Note", "", strDocumentCategory, "", "", strProcedure, "", strXMLDocumentAsText, "xON", "true", "true", True, "false", "true", strInstance, Date.Now.ToString, strTranscriptionist, strRunMode, strServerURL)
                                ' Success is judged only by this error text being empty.
                                strErrorMessageWebService = xResponseEMRFromUpdate.eEMR.eUpdateDocument.eErrorMessage.vString

                            Catch ex As Exception
                                ' The log gets this fixed text rather than ex.Message, so failures
                                ' from the format check, signing, encoding and upload all read
                                ' alike here.
                                strErrorMessageWebService = "Unexpected error merging audio into document."
                                arrLog.Add("Unexpected Error: " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                                blnDocumentUpdated = False
                                arrDocumentStatus(2) = blnDocumentUpdated
                                arrDocumentStatues.Add(arrDocumentStatus)
                                Continue For
                            End Try

                            If strErrorMessageWebService = "" Then
                                arrLog.Add("Success Updating Operative Note: " & strLogSuffix)
                                blnDocumentUpdated = True
                                arrDocumentStatus(2) = blnDocumentUpdated
                                arrDocumentStatues.Add(arrDocumentStatus)
                            Else
                                strErrorMessageWebService = strErrorMessageWebService & vbNewLine
                                arrLog.Add("Error updating Operative Note[1] (Update Document Web Service Response): " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                                blnDocumentUpdated = False
                                arrDocumentStatus(2) = blnDocumentUpdated
                                arrDocumentStatues.Add(arrDocumentStatus)
                                Continue For
                            End If
                        Else
                            ' Reached when either flag is True. The row still records True, so
                            ' callers treat a note that may no longer be changed as handled rather
                            ' than failed.
                            strErrorMessageWebService = "Document is already signed and approved. Updates to transcription are not allowed. " & strLogSuffix & ". " & vbNewLine
                            arrLog.Add("Warning updating Operative Note[2]: " & strLogSuffix & ". Warning: " & strErrorMessageWebService)
                            blnDocumentUpdated = True
                            arrDocumentStatus(2) = blnDocumentUpdated
                            arrDocumentStatues.Add(arrDocumentStatus)
                            Continue For
                        End If
                    Else
                        ' Reached when the inflated document has no text content.
                        strErrorMessageWebService = "Unknown error with document XML after getting. " & strLogSuffix & ". " & vbNewLine
                        arrLog.Add("Error updating Operative Note[3]: " & strLogSuffix & ". Error: " & strErrorMessageWebService)
                        blnDocumentUpdated = False
                        arrDocumentStatus(2) = blnDocumentUpdated
                        arrDocumentStatues.Add(arrDocumentStatus)
                        Continue For
                    End If
                Next
            Else
                blnSuccess = False
                ' The throw lands in the outer Catch, which returns False with this text in
                ' strErrorMessage; no status rows are added.
                Throw New Exception("No Audio Files to Process")
            End If

            ' True means the document loop ran to its end; per-document failures show only in
            ' arrLog and the status rows.
            blnSuccess = True

        Catch ex As Exception
            strErrorMessage = ex.Message
            blnSuccess = False
        End Try

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Reports through two ByRef flags whether a note still needs transcription or approval. Both
    ''' start True, and the checks below can only clear them.
    ''' </summary>
    Private Sub F0050_CoreAudio_UpdateDocument_CheckAllAudio(ByVal xmlOperativeNotes As XmlDocument, ByRef IsTranscribed As Boolean, ByRef IsApproved As Boolean)

        IsTranscribed = True : IsApproved = True

        Try
            'Set Namespace Manager
            Dim nsmgr As New XmlNamespaceManager(xmlOperativeNotes.NameTable)
            ' These prefixes exist only for the XPath queries; they need not match the prefixes in
            ' the document, only the namespace URIs.
            nsmgr.AddNamespace("Inline", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/")

            'Check All Audio to See if Any Audio is Not Approved and Signed
            For Each xmlAudioObject In xmlOperativeNotes.SelectNodes("//Inline:Object", nsmgr)
                Dim xmlAudioElement As Xml.XmlElement = CType(xmlAudioObject, Xml.XmlElement)

                ' GetAttribute returns an empty string for a missing attribute, so only an
                ' explicit false, in any letter case, clears a flag. An object with no Transcribed
                ' or Approved attribute counts as done.
                If IsTranscribed = True AndAlso xmlAudioElement.GetAttribute("Transcribed").ToLower = "false" Then
                    IsTranscribed = False
                End If

                If IsApproved = True AndAlso xmlAudioElement.GetAttribute("Approved").ToLower = "false" Then
                    IsApproved = False
                End If
            Next

            'Check the Transciption Line
            nsmgr.AddNamespace("SignatureBlock", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/SignatureBlock/01/")

            If IsTranscribed = True Then ' Check Transcription
                ' SignatureBlock[2] matches a SignatureBlock that is the second such child of its
                ' parent, and SelectSingleNode takes the first match in document order. If there
                ' is none, the InnerText access throws and the Catch sets both flags False.
                Dim strTranscriptionLine As String = xmlOperativeNotes.SelectSingleNode("//SignatureBlock:SignatureBlock[2]/SignatureBlock:Date", nsmgr).InnerText
                ' A date still holding a bracketed prompt such as [Type Date Time] means no
                ' transcriber has signed yet. The start is compared case-insensitively, and
                ' trailing whitespace is ignored before the closing bracket.
                If strTranscriptionLine.StartsWith("[Type ", True, Nothing) AndAlso strTranscriptionLine.TrimEnd.EndsWith("]") Then
                    IsTranscribed = False
                End If
            End If

            'Check Signature Line
            If IsApproved = True AndAlso xmlOperativeNotes.SelectSingleNode("//SignatureBlock:SignatureBlock[2]/SignatureBlock:Signature", nsmgr).InnerText.Trim.ToLower = "reviewed and electronically signed:" Then
                ' A signature holding nothing but the label text, after trimming and lower-casing,
                ' counts as not approved; any text after the label counts as approved. Because of
                ' AndAlso, the lookup runs only while IsApproved is still True.
                IsApproved = False
            End If
        Catch
            ' Any lookup failure reports the note as neither transcribed nor approved.
            ' F0050_CoreAudio_UpdateDocuments treats that as permission to update.
            IsTranscribed = False : IsApproved = False
        Finally
            ' Setting the ByVal parameter to Nothing clears only this method's copy of the
            ' reference; the caller's document is unaffected.
            xmlOperativeNotes = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Stamps the transcription time and transcriber name into the note in place. Nothing is a
    ''' no-op. A note without any SignatureBlock Transcriber element throws, and the error is
    ''' rethrown with the module and method name.
    ''' </summary>
    Public Sub H0000_SignNoteTranscriptionist(ByRef xmlOperativeNote As XmlDocument, ByVal strTranscriptionist As String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try

            If Not xmlOperativeNote Is Nothing Then
                Dim nsmgr As New XmlNamespaceManager(xmlOperativeNote.NameTable)
                ' A freshly built manager holds none of these prefixes, so both mappings are
                ' always added here.
                If nsmgr.HasNamespace("Inline") Then
                Else
                    nsmgr.AddNamespace("Inline", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Inline/01/")
                End If
                If nsmgr.HasNamespace("SignatureBlock") Then
                Else
                    nsmgr.AddNamespace("SignatureBlock", "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/SignatureBlock/01/")
                End If

                ' Only the first Date whose text contains the placeholder is replaced, with local
                ' time as yyyy-MM-dd HH:mm:ss plus a trailing space; a note without the
                ' placeholder keeps its dates. Replacing it removes the bracketed prompt that
                ' F0050_CoreAudio_UpdateDocument_CheckAllAudio reads as not transcribed, when that
                ' Date is the one in the second signature block.
                If Not xmlOperativeNote.SelectSingleNode("//SignatureBlock:Date[contains(., '[Type Date Time]')]", nsmgr) Is Nothing Then
                    xmlOperativeNote.SelectSingleNode("//SignatureBlock:Date[contains(., '[Type Date Time]')]", nsmgr).InnerText = Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " "
                End If
                ' Sets the first Transcriber element in document order; any later Transcriber
                ' elements are left alone.
                xmlOperativeNote.SelectSingleNode("//SignatureBlock:Transcriber", nsmgr).InnerText = strTranscriptionist

            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Maps each distinct document ID in the collection to an instance name. IDs with 8 or 9
    ''' underscores map to a fixed default instance. Any other count maps to the first
    ''' underscore-separated field, so p_q gives instance p. A document ID seen again keeps the
    ''' instance of its first audio file, and a Nothing collection yields an empty dictionary.
    ''' </summary>
    Public Function H0000_GetDocumentIDs(xAudioFiles As xAudioFilesAudioFiles) As Generic.Dictionary(Of String, String)
        Dim dicReturn As New Generic.Dictionary(Of String, String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try
            If Not xAudioFiles Is Nothing Then
                For Each xAudioFile As xAudioFilesAudioFile In xAudioFiles.eAudioFileCol
                    Dim strDocumentID As String = xAudioFile.eDocumentID.vString
                    Dim strAudioID As String = xAudioFile.eID.vString
                    Dim strInstance As String = "Draledor"
                    Dim intCount As Integer = 0
                    If H0000_NewAudioFormat(strAudioID, intCount) = False Then
                        strInstance = "Draledor"
                    Else
                        strInstance = strAudioID.Split("_")(0)
                    End If

                    ' Later audio files for the same document are ignored, since Dictionary.Add
                    ' would throw on a repeated key.
                    If dicReturn.ContainsKey(strDocumentID) = False Then
                        dicReturn.Add(strDocumentID, strInstance)
                    Else

                    End If
                Next
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return dicReturn

    End Function

    ''' <summary>
    ''' Writes the number of underscores in the identifier to intCount and returns False only for
    ''' the 8-or-9 layout. 10 or 11 return True. Any other count sets intCount to 0 and still
    ''' returns True. A Nothing identifier makes Split throw, which gives 0 and False. Callers
    ''' switch on intCount, so for them 0 means an unrecognised identifier.
    ''' </summary>
    Friend Function H0000_NewAudioFormat(ByVal strFileIdentiifer As String, ByRef intCount As Integer) As Boolean
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            ' Split gives one more part than there are underscores: a_b_c has three parts, so
            ' intCount is 2.
            intCount = strFileIdentiifer.Split("_").Length - 1
            'Example: DraledorF00151_GetFiles_Server_Remote_AddAudioFile
            'Example:          F00151_GetFiles_Server_Remote_AddAudioFile
            Select Case intCount
                Case 8, 9
                    Return False

                Case 10, 11
                    Return True

                Case Else
                    intCount = 0
                    Return True
            End Select
        Catch exH0000_NewAudioFormat As Exception
            intCount = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the last segment of a folder path; F0030_CoreAudio_MoveFiles uses it as the document
    ''' ID of a job folder. Trailing separators are dropped first, so C:\in\123\ still gives 123.
    ''' </summary>
    Friend Function H0000_GetFolderName(ByVal sDir As String) As String

        sDir = sDir.Replace("/", "\")

        If sDir.EndsWith("\") Then
            sDir = sDir.TrimEnd("\"c)
        End If

        ' Each pair of backslashes becomes one, so C:\in\\123 gives C:\in\123. Trailing pairs were
        ' already removed by the trim above.
        sDir = sDir.Replace("\\", "\")

        ' InStrRev is 1-based and returns 0 when there is no backslash, so Mid(s, 1) then returns
        ' the whole string.
        Dim intLastBackslash As Long = InStrRev(sDir, "\", , CompareMethod.Binary)

        ' Slashes were turned into backslashes above, so a Mono path such as /in/123 works too.
        ' Mid takes everything after the last backslash: for C:\in\123, Mid(s, 7) returns 123.
        H0000_GetFolderName = Mid(sDir, intLastBackslash + 1)

    End Function

    ''' <summary>
    ''' A matching row whose behaviour is neither true nor false is skipped, and the search goes on
    ''' to later rows. The ID comparison is exact and case-sensitive, while the behaviour comparison
    ''' ignores case. An exception, for example from a Nothing behaviour or a row that is not a
    ''' String array, returns False with message and stack trace in strErrorMessage;
    ''' F0030_CoreAudio_MoveFiles then skips the folder.
    ''' </summary>
    Friend Function H0000_ProcessDocument(ByVal strDocumentID As String, ByVal arrDocuments As ArrayList, ByRef strErrorMessage As String) As Boolean
        'This will parse array built from ini based on folder structure that identifies document as being an operative note
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            For Each arrDocument() As String In arrDocuments
                Dim strInstance As String = arrDocument(0)
                Dim strDocumentIDFromList As String = arrDocument(1)
                Dim strBehavior As String = arrDocument(2) 'This would be True or False
                If strDocumentID = strDocumentIDFromList Then 'Match Document ID from document to this array
                    If strBehavior.ToLower = "true" Then 'Is this set to true? If yes process.
                        Return True 'Return true since document ID exists and is set as true
                    ElseIf strBehavior.ToLower = "false" Then
                        Return False 'Return false since document ID exists and is set as false
                    End If
                End If
            Next
            Return False 'If it did not match any elements in the array, return false
        Catch ex As Exception
            strErrorMessage = "Error in " & m_strModule & " :: Method: " & strProcedureName & " :: Exception: " & ex.Message & " :: Stack Trace: " & ex.StackTrace
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Judges a GetDocument response by its ErrorMessage element, found by local name in any
    ''' namespace. A Nothing response returns True. A missing ErrorStatus, ErrorMessage or
    ''' DocumentID element makes InnerText throw. Like a non-empty ErrorMessage, this returns False,
    ''' with strErrorMessage holding the module-prefixed text, which in the message case includes
    ''' the document ID and the service's message.
    ''' </summary>
    Public Function DocumentExists(ByVal xmlResponse As XmlDocument, ByRef strErrorMessage As String) As Boolean
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            If Not xmlResponse Is Nothing Then
                Dim strErrorStatus As String = xmlResponse.SelectSingleNode("//*[local-name()='ErrorStatus']").InnerText
                strErrorMessage = xmlResponse.SelectSingleNode("//*[local-name()='ErrorMessage']").InnerText
                Dim strDocumentID As String = xmlResponse.SelectSingleNode("//*[local-name()='DocumentID']").InnerText
                If strErrorMessage <> "" Then
                    Throw New Exception("Error Message from Response XML for DocumentID: " & strDocumentID & " :: Error: " & strErrorMessage)
                End If
            End If
            Return True
        Catch ex As Exception
            strErrorMessage = m_strModule & ": " & strProcedureName & ": " & ex.Message
            Return False
        End Try
    End Function
#Region "Get Files"
    ''' <summary>
    ''' Appends one audio record built from loose values. eFile receives whatever is passed as the
    ''' file-name argument, which F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox
    ''' fills with the transcript text. A Nothing collection is skipped without error.
    ''' </summary>
    Public Sub F00151_GetFiles_Server_Remote_AddAudioFile(ByRef xAudioFiles As xAudioFilesAudioFiles,
                                                          ByVal strDocumentID As String, ByVal strAudioID As String,
                                                          ByVal strAudioFilePath As String,
                                                          ByVal strAudioFileDate As String, ByVal strAudioFileTime As String,
                                                          ByVal intAudioFileSize As Long, ByVal strAudioFileSizeUnit As String,
                                                          ByVal strAudioFileDuration As Long, ByVal strAudioFileDurationUnit As String,
                                                          ByVal strAudioFileNameWithExtension As String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            If xAudioFiles IsNot Nothing Then
                Dim xAudioFile As New xAudioFilesAudioFile()
                xAudioFile.eDocumentID.vString = strDocumentID
                xAudioFile.eID.vString = strAudioID
                xAudioFile.ePath.vString = strAudioFilePath

                'Dictation Date/Time
                xAudioFile.eDictationDate.vDate = strAudioFileDate
                xAudioFile.eDictationTime.vTime = strAudioFileTime

                'Size
                xAudioFile.eSize.vPositiveInteger = intAudioFileSize
                xAudioFile.eSize.aUnit = strAudioFileSizeUnit

                'Duration
                xAudioFile.eDuration.vPositiveInteger = strAudioFileDuration
                xAudioFile.eDuration.aUnit = strAudioFileDurationUnit

                'File
                xAudioFile.eFile.vString = strAudioFileNameWithExtension

                xAudioFiles.eAudioFileCol.AddObject(xAudioFile, "")
            End If
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Try"
    ''' <summary>
    ''' Builds an EMR GetDocument request as an XmlDocument; an empty instance is allowed. It
    ''' returns Nothing when the document ID or run mode is empty. SendRequestToGetDocument answers
    ''' that with Nothing and no error text, and DocumentExists accepts Nothing. In
    ''' F0050_CoreAudio_UpdateDocuments such a document then fails to decode and is logged as error
    ''' [3].
    ''' </summary>
    Public Function CreateRequestToGetDocument(ByVal strDocumentID As String, ByVal strInstance As String, ByVal strRunMode As String) As XmlDocument
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try
            If Not String.IsNullOrEmpty(strDocumentID) AndAlso Not String.IsNullOrEmpty(strRunMode) Then
                Dim xRequest As New solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_RequestRequest.xRequestRequest
                With xRequest.eEMR.eGetDocument
                    .eDocumentID.vString = strDocumentID
                    .eInstance.vString = strInstance
                    .eRunMode.vString = strRunMode
                End With
                Return xRequest.GetXmlDOM
            End If
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Calls the EMR GetDocument web method at strServerURL. The returned node is re-serialised
    ''' into a fresh XmlDocument so callers can run XPath from a document root. Any failure,
    ''' including a transport error, goes to strErrorMessage and Nothing is returned. A Nothing
    ''' request returns Nothing without touching the message.
    ''' </summary>
    Public Function SendRequestToGetDocument(ByVal xmlRequest As XmlDocument, ByVal strServerURL As String, ByRef strErrorMessage As String) As XmlDocument
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try
            If Not xmlRequest Is Nothing Then

                'Set WebService 
                Dim wEMR As New CoreAudio.EMR.wEMR
                ' A new proxy is created for each call and pointed at the caller's URL, so no
                ' endpoint setting carries over between calls.
                wEMR.Url = strServerURL

                'Send Request
                Dim xmlOperativeNotes As XmlNode = wEMR.GetDocument(xmlRequest)

                Dim xmlDocumentResponse As XmlDocument = New XmlDocument
                xmlDocumentResponse.LoadXml(xmlOperativeNotes.OuterXml)

                Return xmlDocumentResponse
            End If
        Catch ex As Exception
            strErrorMessage = m_strModule & " :  " & strProcedureName & ": " & ex.Message
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Reverses EncodeDocument: it Base64-decodes, drops the three filler bytes that follow every
    ''' ten data bytes, inflates the raw deflate stream and parses the text as XML. Any failure is
    ''' rethrown with the module and method name, so a document is returned only after LoadXml
    ''' succeeds.
    ''' </summary>
    Public Function H0000_LoadBase64xONDocument(ByVal DocumentContent As String) As Xml.XmlDocument
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim xmlDocumentLoaded As New Xml.XmlDocument()

        Try
            Dim ByteArray As Byte() = System.Convert.FromBase64String(DocumentContent)

            Dim intLen As Integer = ByteArray.Length

            ' Sized to the input length plus one; only the first cc bytes are used.
            Dim ByteArrayFixed(intLen) As Byte
            Dim counter As Integer = 0
            Dim cc As Integer = 0

            While counter < intLen
                ' After every ten kept bytes the read position jumps three. For a 29-byte file
                ' holding 23 data bytes (10, then 3 filler, 10, 3 filler, 3), cc 0 to 9 take bytes
                ' 0 to 9, cc 10 to 19 take bytes 13 to 22, and cc 20 to 22 take bytes 26 to 28. cc
                ' ends at 23.
                If (cc > 0) And (cc Mod 10 = 0) Then
                    counter = counter + 3
                End If

                ' Guards the read when a three-byte jump passes the end of the input.
                If counter < intLen Then
                    ByteArrayFixed(cc) = ByteArray(counter)
                End If

                counter = counter + 1
                cc = cc + 1
            End While

            Dim ms As New System.IO.MemoryStream
            ' Only the cc kept bytes go to the stream; the spare slot at the end of ByteArrayFixed
            ' is left out.
            ms.Write(ByteArrayFixed, 0, cc)
            ms.Position = 0

            Dim DocumentContentAsString As String = ""

            ' DeflateStream reads raw deflate data with no zlib or gzip header, which matches what
            ' EncodeDocument_EncryptString writes. leaveOpen True keeps ms usable until it is
            ' closed below. The StreamReader detects a byte-order mark and otherwise reads UTF-8,
            ' the encoding the writer used.
            Using Decompression As New System.IO.Compression.DeflateStream(ms, System.IO.Compression.CompressionMode.Decompress, True)
                Dim readerDecompressed As New System.IO.StreamReader(Decompression)
                DocumentContentAsString = readerDecompressed.ReadToEnd
                readerDecompressed.Close()
            End Using

            ms.Close()

            ms = Nothing
            xmlDocumentLoaded.LoadXml(DocumentContentAsString)

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return xmlDocumentLoaded

    End Function

    ''' <summary>
    ''' Writes strFileContent, deflated and padded, to a temp file named with a millisecond
    ''' timestamp under strTempDirectory\solvoRo\OperativeNotes\Temp, then returns the file as
    ''' Base64. Empty content throws.
    ''' </summary>
    Public Function EncodeDocument(ByVal strFileContent As String, ByVal strTempDirectory As String) As String
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim strBase64 As String = ""

        'Verify Directory
        If Directory.Exists(strTempDirectory) = False Then
            'Create Directory
            Dim objUtilities As New solraTra.Utilities.Core.Utilities
            ' This directory step runs outside the Try, so its exception reaches the caller
            ' without the module prefix. Only a non-empty error message from the utility counts as
            ' failure here.
            Dim lngErrorStatus As Long = 0
            Dim strErrorMessageDirectory As String = ""
            Call objUtilities.CreateDirectory3(strTempDirectory, lngErrorStatus, strErrorMessageDirectory)
            If strErrorMessageDirectory.Length > 0 Then
                Throw New Exception("Could not create temporary directory for saving operative note at: " & strTempDirectory & ".")
            End If
        End If

        Try
            'Verify File Content
            If Not String.IsNullOrEmpty(strFileContent) AndAlso Directory.Exists(strTempDirectory) Then

                ' Everything below writes under this fixed subtree of strTempDirectory, not into
                ' strTempDirectory itself.
                Dim strRootDirectory As String = strTempDirectory & "\solvoRo\OperativeNotes"
                Dim strConfigurationDirectory = strRootDirectory & "\Configuration"
                Dim strTempDoctoredDirectory = strRootDirectory & "\Temp"

                'Create Temporary Directory
                If Not Directory.Exists(strTempDoctoredDirectory) Then
                    Directory.CreateDirectory(strTempDoctoredDirectory)
                End If

                'Deffalte to Temporary Directory
                Dim strTempFile As String = strTempDoctoredDirectory & "\" & Date.Now.ToString("yyyy_MM_dd_HH_mm_ss_fff")
                ' Writes the deflated, padded bytes to strTempFile, replacing any file of that
                ' name. Reading it back below yields exactly the bytes H0000_LoadBase64xONDocument
                ' expects after Base64 decoding.
                Call EncodeDocument_EncryptString(strFileContent, strTempFile)

                'Base64Encode
                Using fsTempFile As FileStream = New FileStream(strTempFile, FileMode.Open, FileAccess.Read)
                    ' The upper bound is Length minus 1, so the array holds exactly Length bytes.
                    ' Convert.ToInt32 limits the read to lengths that fit in an Integer.
                    Dim bytes(fsTempFile.Length - 1) As Byte
                    fsTempFile.Read(bytes, 0, Convert.ToInt32(fsTempFile.Length))
                    strBase64 = Convert.ToBase64String(bytes)
                    fsTempFile.Close()
                End Using

                'Dispose File - Already Disposed
                System.IO.File.Delete(strTempFile)
            Else
                Throw New Exception("Could not create temporary operative note.  File content empty.")
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        'Return
        Return strBase64

    End Function

    ''' <summary>
    ''' Deflates UTF-8 text in memory, then writes it to strFilePath in 10-byte chunks. Three random
    ''' filler bytes go between consecutive chunks, and none follow the last chunk. Example: 23
    ''' compressed bytes become 10 + 3 + 10 + 3 + 3 = 29 bytes on disk. H0000_LoadBase64xONDocument
    ''' removes the filler by position, so the chunk size of 10 and filler length of 3 must change
    ''' together in both methods.
    ''' </summary>
    Public Sub EncodeDocument_EncryptString(ByVal strInputText As String, ByVal strFilePath As String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try

            'Read the data from the string and write compressed data to the in-memory stream.
            Dim ArrayData As Byte() = New Byte(8191) {}
            ' Reads at most 8191 bytes per pass, one less than the buffer length, and feeds them
            ' to the compressor. The final read of 0 bytes writes nothing.
            Dim intMaxSize As Integer = ArrayData.Length - 1
            Dim intBytesRead As Integer
            Dim MemoryStream As New System.IO.MemoryStream()
            ' leaveOpen True lets MemoryStream still be read after Compression.Close, which writes
            ' the final deflate block.
            Dim Compression As New System.IO.Compression.DeflateStream(MemoryStream, System.IO.Compression.CompressionMode.Compress, True)
            Using io As System.IO.Stream = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(strInputText))
                intBytesRead = io.Read(ArrayData, 0, intMaxSize)
                ' Compressing data here.
                Compression.Write(ArrayData, 0, intBytesRead)
                While intBytesRead > 0
                    ' Compressing data here.
                    intBytesRead = io.Read(ArrayData, 0, intMaxSize)
                    Compression.Write(ArrayData, 0, intBytesRead)
                End While
            End Using

            ' Must come before rewinding and reading MemoryStream, since the compressed output is
            ' complete only after this close.
            Compression.Close()

            'dispose
            Compression = Nothing

            'randomize
            Dim objRandom As New Random

            'Set Byte Sizes
            Dim intAsc_CL As Int16 = 128
            ' Random.Next excludes its upper bound, so each filler byte falls between 128 and 254.
            Dim intAsc_CH As Int16 = 255
            Dim intByteSize As Integer = 10

            'Save File
            Dim ByteArray(intByteSize - 1) As Byte
            ' Rewinds so the compressed bytes are read from the start.
            MemoryStream.Position = 0
            Using fs As Stream = New FileStream(strFilePath, FileMode.Create, FileAccess.ReadWrite)
                ' Read a chunk of bytes.
                intBytesRead = MemoryStream.Read(ByteArray, 0, intByteSize)
                Dim Buffer() As Byte = New Byte(2) {}
                While intBytesRead > 0
                    ' Write the chunk into the output stream.
                    fs.Write(ByteArray, 0, intBytesRead)
                    ' Read the next chunk.
                    intBytesRead = MemoryStream.Read(ByteArray, 0, intByteSize)
                    ' Filler is written only when another chunk follows. The file is therefore
                    ' some number of 13-byte groups followed by a final chunk of 1 to 10 bytes.
                    If intBytesRead > 0 Then
                        Buffer(0) = Convert.ToByte(objRandom.Next(intAsc_CL, intAsc_CH))
                        Buffer(1) = Convert.ToByte(objRandom.Next(intAsc_CL, intAsc_CH))
                        Buffer(2) = Convert.ToByte(objRandom.Next(intAsc_CL, intAsc_CH))
                        fs.Write(Buffer, 0, Buffer.Length)
                    End If
                End While
            End Using

            'dispose
            MemoryStream.Close()
            MemoryStream = Nothing

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Decodes the Base64 text and writes the bytes to the path, replacing any existing file.
    ''' Invalid Base64 throws a FormatException, which is rethrown with the module and method name.
    ''' </summary>
    Public Sub SaveBase64AsAudioFile(stringInBase64 As String, FilePathToSave As String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try
            ' Convert Base64 String to byte[]
            Dim audioBytes As Byte() = System.Convert.FromBase64String(stringInBase64)

            ' Write byte[] to file
            File.WriteAllBytes(FilePathToSave, audioBytes)


        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Base64 document text from a GetDocument response whose ErrorStatus, found by
    ''' local name and trimmed, is 0. Any other status, or a Nothing response, gives an empty
    ''' string. A response without an ErrorStatus element throws, and the error is rethrown with the
    ''' module name. The typed response wrapper parses the whole response to reach the document
    ''' field.
    ''' </summary>
    Public Function H0000_ExtractBase64DocFromResponse(ByVal xmlResponse As XmlDocument) As String
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim colReturnMessage As New Collection
        Try
            If Not xmlResponse Is Nothing Then
                'Check Response
                Dim strErrorStatus As String = xmlResponse.SelectSingleNode("//*[local-name()='ErrorStatus']").InnerText.Trim

                'Extract Base64
                If strErrorStatus = "0" Then
                    Dim xResponseEMR As New solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_ResponseResponse.xResponseResponse
                    xResponseEMR.LoadXML(xmlResponse.InnerXml, False)
                    Return xResponseEMR.eEMR.eGetDocument.eDocument.vString
                End If
            End If
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        'return empty string
        Return ""

    End Function
#End Region

#Region "Get and Update Document"
    ''' <summary>
    ''' Writes text into every Object element, in any namespace, whose ObjectName equals strAudioID
    ''' and whose ObjectType is Audio, then returns the same XmlDocument it was given. Setting
    ''' InnerText replaces all child content of the object. Transcribed and Alias must already exist
    ''' on the element, since GetAttributeNode returns Nothing for a missing attribute and the
    ''' access throws. RemoveAttribute does nothing when Class is absent.
    ''' </summary>
    Public Function UpdateAudioInOperativeNote(ByVal xmlDoc As Xml.XmlDocument, strAudioID As String,
                                      ByVal strTextToUpdate As String, ByVal strTranscriptionist As String) As Xml.XmlDocument

        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim xmlObject As Xml.XmlElement

        Try
            If Not xmlDoc Is Nothing Then

                For Each xmlObject In xmlDoc.SelectNodes("//*[local-name() = 'Object' and @ObjectName='" & strAudioID & "']")
                    If xmlObject.GetAttribute("ObjectType") = "Audio" Then
                        'Strip Out Everything
                        xmlObject.InnerText = strTextToUpdate
                        ' With Transcribed set to true,
                        ' F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote no longer
                        ' selects this object. The CheckAllAudio scan also stops treating it as
                        ' untranscribed.
                        xmlObject.GetAttributeNode("Transcribed").InnerText = "true"
                        xmlObject.GetAttributeNode("Alias").InnerText = "Play Audio"
                        xmlObject.RemoveAttribute("Class")
                    End If
                Next
                Return xmlDoc
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Builds an EMR UpdateDocument request from loose values, posts it to ServerURL through a new
    ''' proxy and returns the parsed response. Any failure, including a Nothing response node, is
    ''' rethrown with the module and method name rather than returned as error text.
    ''' </summary>
    Public Function UpdateXMLDocument(ByVal strDocumentID As String, ByVal strDocumentTitle As String, ByVal strDocumentType As String,
                                   ByVal strPatientID As String, ByVal strDocumentCategory As String,
                                   ByVal strMedicalRecordNumber As String, ByVal PatientName As String,
                                   ByVal strProcedure As String, ByVal strDocumentProcedure As String,
                                   ByVal strDocumentText As String, ByVal strExtension As String,
                                   ByVal strHasAudio As String,
                                   ByVal strTranscription As String, ByVal blnIsModifiedByTranscriptionist As Boolean,
                                   ByVal strSignature As String, ByVal strActive As String,
                                   ByVal strInstance As String, ByVal strUpdateDate As String, ByVal UpdatedBy As String,
                                   ByVal strRunMode As String, ByVal ServerURL As String) As solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_ResponseResponse.xResponseResponse

        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try

            Dim xmlRequest As New solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_RequestRequest.xRequestRequest
            With xmlRequest.eEMR
                'StringVariables
                With .eUpdateDocument
                    .eDocumentID.vString = strDocumentID
                    .eDocumentTitle.vString = strDocumentTitle
                    .eDocumentType.vString = strDocumentType 'Use Tyoe Not Category
                    .eDocumentCategory.vString = strDocumentCategory

                    .eMedicalRecordNumber.vString = strMedicalRecordNumber 'Use Document Key Not Medical Record Number

                    .ePatientName.vString = strPatientID
                    .eProcedure.vString = strProcedure
                    .eDocumentProcedures.vString = strDocumentProcedure
                    .eDocument.vString = strDocumentText
                    .eExtension.vString = strExtension
                    .eHasAudio.vBoolean = strHasAudio


                    'IsTranscribed
                    .eTranscription.vBoolean = strTranscription
                    .eSignature.vBoolean = strSignature

                    'Type Of Transcriber
                    .eSignature.aType = "Automated"
                    ' The Signature type is set to Automated on every call. The Transcription type
                    ' is set only for transcriptionist edits and otherwise keeps the request
                    ' wrapper's own value.
                    If blnIsModifiedByTranscriptionist = True Then
                        .eTranscription.aType = "transcriptionist"
                    End If


                    If blnIsModifiedByTranscriptionist = True Then

                        .eIsModifiedByTranscriptionist.vBoolean = True

                    Else
                        .eIsModifiedByTranscriptionist.vBoolean = False
                    End If


                    .eInstance.vString = strInstance
                    .eActive.vBoolean = strActive
                    .eUpdatedDate.vString = strUpdateDate
                    .eUpdatedBy.vString = UpdatedBy

                    .eRunMode.vString = strRunMode
                End With
            End With

            'Send Request
            Dim wEMR As New CoreAudio.EMR.wEMR

            'Set Webservice
            wEMR.Url = ServerURL

            'Send Request
            Dim xResponseEMR As New solraTra.Medical_Surgery_OperativeNote_EMR_01_RR_01_ResponseResponse.xResponseResponse
            ' The request's root node is sent. The response wrapper then parses the returned
            ' node's InnerXml, which is the markup of its children without the wrapping element.
            Dim xmlNodeResponse As XmlNode = wEMR.UpdateDocument(xmlRequest.xmlNode)

            'Load Response
            xResponseEMR.LoadXML(xmlNodeResponse.InnerXml, False)

            'Return Response
            Return xResponseEMR

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

    End Function

#End Region

#Region "Methods"
    ''' <summary>
    ''' Creates root\documentID\ and returns the full path of strFileName inside it, or that folder
    ''' path ending in a backslash when no file name is given. The folder and the file path must
    ''' both resolve inside the root. A document ID such as ..\x resolves from C:\out\..\x\ to C:\x\
    ''' and throws before anything is created there. Returns an empty string when the root still
    ''' does not exist after the create attempt.
    ''' </summary>
    Public Function CreateDirectory(ByVal strRootDirectory As String, ByVal strDocumentID As String, ByVal strFileName As String) As String
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim strSavedFile As String = ""

        Try

            'Create Root Directory
            If Not Directory.Exists(strRootDirectory) Then
                Directory.CreateDirectory(strRootDirectory)
            End If

            'Verify Root Directory Set Corrrectly
            If Directory.Exists(strRootDirectory) Then

                'TrimPath to Remove Spaces
                strRootDirectory = strRootDirectory.Trim.Replace("/", "\")
                ' The containment base is the trimmed root with forward slashes turned into
                ' backslashes, taken before the document ID is added.
                Dim strBaseDirectory As String = strRootDirectory

                'Setup Document Directory
                If Not String.IsNullOrEmpty(strDocumentID) Then
                    If Not strRootDirectory.EndsWith("\") Then
                        strRootDirectory = strRootDirectory & "\" & strDocumentID & "\"
                    Else
                        strRootDirectory = strRootDirectory & strDocumentID & "\"
                    End If

                    If Not H0000_IsInsideDirectory(strBaseDirectory, strRootDirectory) Then
                        Throw New Exception("Document directory is outside of the root directory: " & strDocumentID)
                    End If

                    If Not Directory.Exists(strRootDirectory) Then
                        Directory.CreateDirectory(strRootDirectory)
                    End If
                End If

                If Directory.Exists(strRootDirectory) Then
                    ' With an empty document ID, the file name is appended to the root as it
                    ' stands, so the root must end in a backslash. For example, C:\out with a.txt
                    ' gives C:\outa.txt, which fails the containment check and throws.
                    If Not String.IsNullOrEmpty(strFileName) Then
                        strSavedFile = strRootDirectory & strFileName
                        If Not H0000_IsInsideDirectory(strBaseDirectory, strSavedFile) Then
                            Throw New Exception("File path is outside of the root directory: " & strFileName)
                        End If
                    Else
                        strSavedFile = strRootDirectory
                    End If
                End If

            End If
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
        Return strSavedFile

    End Function

    ''' <summary>
    ''' The trailing separator added to the base keeps C:\out2\x from counting as inside C:\out.
    ''' GetFullPath resolves ".." and resolves relative paths against the process's current
    ''' directory.
    ''' </summary>
    Private Function H0000_IsInsideDirectory(ByVal strBaseDirectory As String, ByVal strPath As String) As Boolean
        Dim strBaseFullPath As String = Path.GetFullPath(strBaseDirectory).TrimEnd("\"c, "/"c) & Path.DirectorySeparatorChar
        Dim strFullPath As String = Path.GetFullPath(strPath)
        ' The comparison ignores case. A path equal to the base without a trailing separator, such
        ' as C:\out against base C:\out, does not count as inside.
        Return strFullPath.StartsWith(strBaseFullPath, StringComparison.OrdinalIgnoreCase)
    End Function

#End Region

#Region "GetFiles"
    ''' <summary>
    ''' This Pulls files from DragonMobile to Fenterex Server
    ''' </summary>
    ''' <param name="strDocumentKey"></param>
    ''' <param name="strPatientName"></param>
    ''' <param name="strMedicalRecordsNumber"></param>
    ''' <param name="strAudioFiles"></param>
    ''' <param name="strAudioFilesNamespace"></param>
    ''' <param name="strRunMode"></param>
    ''' <param name="strErrorStatus"></param>
    ''' <param name="strErrorMessage"></param>
    ''' <param name="Audio_URL"></param>
    ''' <param name="IsAdvancedSearch"></param>
    ''' <param name="OutboxLocal"></param>
    ''' <param name="bArchive"></param>
    ''' <param name="bMove"></param>
    ''' <param name="OutboxLocalArchive"></param>
    ''' <returns></returns>
    Public Function F0010_CoreAudio_GetFiles(ByRef strDocumentKey As String, ByRef strPatientName As String, ByRef strMedicalRecordsNumber As String, ByRef strAudioFiles As String, ByRef strAudioFilesNamespace As String, ByRef strRunMode As String,
                                        ByRef strErrorStatus As String, ByRef strErrorMessage As String, ByVal Audio_URL As String,
                                        Optional ByVal IsAdvancedSearch As Boolean = False,
                                        Optional ByVal OutboxLocal As String = "",
                                        Optional ByVal bArchive As Boolean = False,
                                        Optional ByVal bMove As Boolean = False,
                                        Optional ByVal OutboxLocalArchive As String = "") As Boolean

        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        'Set Variables
        Dim strVariables As String = ""
        ' The listing records the inputs before validation rewrites any blank ones; on failure it
        ' is returned as the error text.
        strVariables = strVariables & "DocumentKey: " & strDocumentKey & " (Required)" & vbNewLine
        strVariables = strVariables & "PatientName: " & strPatientName & " (Required)" & vbNewLine
        strVariables = strVariables & "MedicalRecordsNumber: " & strMedicalRecordsNumber & " (Required)" & vbNewLine
        strVariables = strVariables & "AudioFiles: " & strAudioFiles & " (Required)" & vbNewLine
        strVariables = strVariables & "AudioFilesNamespace: " & strAudioFilesNamespace & " (Required)" & vbNewLine
        strVariables = strVariables & "RunMode: " & strRunMode & " (Required)" & vbNewLine

        'Set Variables + Title
        Dim strVerboseMessage As String = "==========================" & vbNewLine
        strVerboseMessage = strVerboseMessage & "Client (03): GetFiles Input Variables" & vbNewLine
        strVerboseMessage = strVerboseMessage & "Audio API v 0.1.2" & vbNewLine
        strVerboseMessage = strVerboseMessage & "==========================" & vbNewLine
        strVerboseMessage = strVerboseMessage & strVariables

        Try

            'ReInitialize Variables
            strErrorMessage = ""

            'Verify Variables
            Dim bIsError As Boolean = False
            ' Each blank required input is overwritten in place with its error text, so the
            ' caller's variables show which values were missing.
            If strDocumentKey = "" Then
                strDocumentKey = "ERROR: Required value for DocumentKey not present."
                strErrorMessage = strErrorMessage & "ERROR: Required value for DocumentKey not present." + vbNewLine
                bIsError = True
            End If
            If strPatientName = "" Then
                strPatientName = "ERROR: Required value for PatientName not present."
                strErrorMessage = strErrorMessage & "ERROR: Required value for PatientName not present." + vbNewLine
                bIsError = True
            End If
            If strMedicalRecordsNumber = "" Then
                strMedicalRecordsNumber = "ERROR: Required value for MedicalRecordsNumber not present."
                strErrorMessage = strErrorMessage & "ERROR: Required value for MedicalRecordsNumber not present." + vbNewLine
                bIsError = True
            End If
            If strAudioFilesNamespace = "" Then
                strAudioFilesNamespace = "ERROR: Required value for AudioFilesNamespace not present."
                strErrorMessage = strErrorMessage & "ERROR: Required value for AudioFilesNamespace not present." + vbNewLine
                bIsError = True
            End If
            If strRunMode = "" Then
                strRunMode = "ERROR: Required value for RunMode not present."
                strErrorMessage = strErrorMessage & "ERROR: Required value for RunMode not present." + vbNewLine
                bIsError = True
            End If
            ' This check assigns rather than appends. When it fires together with a blank-value
            ' error, the thrown message is only this text. A blank run mode always fires it,
            ' having just been rewritten to error text. A run mode other than Live or Test is not
            ' an error on its own; the call continues as Test.
            If strRunMode <> "Live" And strRunMode <> "Test" Then
                strErrorMessage = "Run Mode value set in the Client is " & strRunMode & ".  This value is invalid and has been set to 'Test.' " & Date.Now.ToString("yyyy-MM-dd") & " " & Date.Now.ToString("HH:mm:ss:fff")
                strRunMode = "Test"
            End If

            ' Every validation failure is thrown here and reaches the Catch, which returns False
            ' with the verbose input listing.
            If bIsError = True Then
                Throw New Exception(strErrorMessage)
            End If

            If bIsError = False Then

                '================================
                '=== Set RR Request Document ====
                '================================
                Dim strRequestLogFullPathToSaveDirectory As String = AppDomain.CurrentDomain.BaseDirectory & "RR\Request\" & Date.Today.ToString("yyyy\\MM\\dd\\")

                ' In the folder format above, each doubled backslash is an escaped literal
                ' backslash. The request log therefore lands in the application base under
                ' RR\Request\, then year, month and day folders.
                m_xRequest = New solraTra.Medical_Surgery_OperativeNote_Test01_Audio_RR_01_RequestRequest.xRequestRequest()
                m_xRequest.xmlDeclaration = solraTra.Medical_Surgery_OperativeNote_Test01_Audio_RR_01_RequestRequest.xmlEncodingFormat.utf_16
                m_xRequest.OutputXML = 0
                ' Test mode sends only the identifying fields. Live mode also adds a query capped
                ' at 30 records with type Execute.
                If strRunMode = "Test" Then 'Get One Record for Testing
                    With m_xRequest.eAudio.eGetFiles
                        With .eDocumentKey
                            .vString = strDocumentKey
                        End With
                        With .ePatientName
                            .vString = strPatientName
                        End With
                        With .eMedicalRecordsNumber
                            .vString = strMedicalRecordsNumber
                        End With
                        With .eAudioFilesNamespace
                            .vString = strAudioFilesNamespace
                        End With
                        With .eRunMode
                            .vString = strRunMode ' RR wil determine
                        End With
                    End With
                Else
                    With m_xRequest.eAudio.eGetFiles
                        With .eDocumentKey
                            .vString = strDocumentKey
                        End With
                        With .ePatientName
                            .vString = strPatientName
                        End With
                        With .eMedicalRecordsNumber
                            .vString = strMedicalRecordsNumber
                        End With
                        With .eAudioFilesNamespace
                            .vString = strAudioFilesNamespace
                        End With
                        With .eRunMode
                            .vString = strRunMode ' RR wil determine
                        End With
                        With .eQuery.eRequest
                            .eGetRecords.vPositiveInteger = 30 'Max Records: Remove for Live.
                            .eType.vEnumeration = "Execute"
                        End With
                    End With
                End If
                'Save Request to File
                If Not Directory.Exists(strRequestLogFullPathToSaveDirectory) Then
                    Directory.CreateDirectory(strRequestLogFullPathToSaveDirectory)
                End If
                ' hh is the 12-hour clock with no AM/PM marker, and the name is precise to the
                ' second.
                Dim strRequestFullPathToSave As String = strRequestLogFullPathToSaveDirectory & "Request_" & Date.Now.ToString("yyyy_MM_dd_hh_mm_ss") & ".xml"
                m_xRequest.Save(strRequestFullPathToSave)

                '================================
                '=== SEND RR Call             ===
                '================================
                'Set Web Service
                Dim wAudio As New CoreAudio.Audio.wAudio()
                ' A new proxy aimed at Audio_URL is made on each call. The request is sent as the
                ' wrapper's XmlDocument; the response node is serialised and loaded into the typed
                ' response wrapper.
                wAudio.Url = Audio_URL
                'Send Request & Start Response XML
                Dim responseAsString As String = wAudio.GetFiles(m_xRequest.GetXmlDOM).OuterXml
                'Load Resonse Into RR 
                Dim xResponse As New solraTra.Medical_Surgery_OperativeNote_Test01_Audio_RR_01_ResponseResponse.xResponseResponse()
                xResponse.LoadXML(responseAsString, False)

                'Save Response to File
                Dim strResponseLogFullPathToSaveDirectory As String = AppDomain.CurrentDomain.BaseDirectory & "RR\Response\" & Date.Today.ToString("yyyy\\MM\\dd\\")
                If Not Directory.Exists(strResponseLogFullPathToSaveDirectory) Then
                    Directory.CreateDirectory(strResponseLogFullPathToSaveDirectory)
                End If
                Dim strResponseFullPathToSave As String = strResponseLogFullPathToSaveDirectory & "Response_" & Date.Now.ToString("yyyy_MM_dd_hh_mm_ss") & ".xml"
                xResponse.Save(strResponseFullPathToSave)

                'Save AudioText From Response
                If String.IsNullOrEmpty(OutboxLocal) = False Then
                    ' Runs only when a local outbox is given. Each returned audio entry's text is
                    ' written to OutboxLocal\documentID\ID.txt.
                    Call F0011_CoreAudio_GetFiles_SaveAudioTextFromResponse(OutboxLocal, xResponse.eAudio.eGetFiles.eAudioFiles.AnyXMLNode)
                End If

                '================================
                '=== PROCESS RR Response      ===
                '================================
                With xResponse.eAudio.eGetFiles
                    'Set ErrorMessage(s) from Service
                    strErrorMessage = .eErrorMessage.vString
                    strErrorStatus = .eErrorStatus.vString
                    ' strRunMode is overwritten with the service's value, so after the call it
                    ' reflects the response rather than the validated input.
                    strRunMode = .eRunMode.vString
                End With

                'Set Audio Files
                'The returned variable needs to be the XML in String format
                strAudioFiles = xResponse.eAudio.eGetFiles.eAudioFiles.AnyXMLString

                'Process RR Response from Web Service
                If strErrorStatus = "88" Then
                    ' Only ErrorStatus 88 from the service makes the call return False. Any other
                    ' status returns True, even with a non-empty error message, so callers must
                    ' inspect strErrorStatus and strErrorMessage themselves.
                    Return False
                Else
                    Return True
                End If

            Else
                Return True
            End If


        Catch ex As Exception
            ' The Integer 1 is stored as the string 1 through implicit conversion. strErrorMessage
            ' becomes the verbose block with the inputs, the exception message and its source.
            strErrorStatus = 1
            strVerboseMessage = strVerboseMessage & vbNewLine
            strVerboseMessage = strVerboseMessage & "==========================" & vbNewLine
            strVerboseMessage = strVerboseMessage & "Client (03) - Error in module GetFiles" & vbNewLine
            strVerboseMessage = strVerboseMessage & "==========================" & vbNewLine
            strVerboseMessage = strVerboseMessage & "Error Message: " & ex.Message & vbNewLine
            strVerboseMessage = strVerboseMessage & "Error Source: " & ex.Source

            strErrorMessage = strVerboseMessage
            Return False
        End Try
    End Function
#End Region

#Region "Move Files"

    ''' <summary>
    ''' Copies every file under strSourceDirectory created more than intArchiveCleanUpDays days ago
    ''' to the same relative path under strDestinationDirectory, overwriting existing copies; the
    ''' sources are not removed. For example, with 7 days a file created 8 days ago is copied. If
    ''' either folder is missing or the day count is not positive, only the BEGIN and END lines are
    ''' logged. A failure on one file is logged and the loop continues.
    ''' </summary>
    Public Sub F0031_CoreAudio_ArchiveFiles(ByVal strSourceDirectory As String, ByVal strDestinationDirectory As String, ByVal intArchiveCleanUpDays As Integer, Optional ByRef arrLog As ArrayList = Nothing)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            ' Whether given or created, the list starts empty for this run.
            If Not arrLog Is Nothing Then arrLog.Clear()
            If arrLog Is Nothing Then arrLog = New ArrayList

            arrLog.Add("============================ BEGIN ============================")
            arrLog.Add(strProcedureName & " :: SourceDirectory: " & strSourceDirectory & " :: DestinationDirectory: " & strDestinationDirectory & ".")
            If Directory.Exists(strSourceDirectory) AndAlso Directory.Exists(strDestinationDirectory) AndAlso intArchiveCleanUpDays > 0 Then

                Dim ageOfFileDate As DateTime = DateTime.Now.AddDays(-intArchiveCleanUpDays)
                ' Files are listed once, up front, across all subfolders.
                Dim files As String() = Directory.GetFiles(strSourceDirectory, "*.*", SearchOption.AllDirectories)
                For Each strFile As String In files

                    Try
                        ' Check if the file is older than the specified date

                        If File.GetCreationTime(strFile) < ageOfFileDate Then
                            ' Construct the corresponding file path in the destination directory
                            Dim destinationFile As String = strFile.Replace(strSourceDirectory, strDestinationDirectory)

                            ' Create the destination directory if it doesn't exist
                            Dim strDirectory As String = Path.GetDirectoryName(destinationFile)
                            ' The destination path was built by swapping the source folder text
                            ' for the destination, for example C:\in\42\a.wav to D:\arc\42\a.wav.
                            ' Its folder is created before the copy so nested paths work.
                            If Not Directory.Exists(strDirectory) Then
                                Directory.CreateDirectory(strDirectory)
                            End If

                            ' Copy the file to the destination directory
                            File.Copy(strFile, destinationFile, True)

                            arrLog.Add("File copying successfully: " & strFile)
                        End If
                    Catch ex As Exception
                        ' Handle the exception (e.g., file access denied, file not found, etc.)
                        arrLog.Add("Error while copying file: " & strFile & ", Error: " & ex.Message)
                    End Try
                Next
            End If
            arrLog.Add("============================ END ============================")
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every file under strArchivedDirectory whose creation time is at or before now minus
    ''' the given days. It then removes folders left without files, up to but not including
    ''' strArchivedDirectory. With 0 days the cutoff is the current moment, so every existing file
    ''' qualifies. Per-file errors are logged and the loop continues.
    ''' </summary>
    Public Sub F0035_CoreAudio_ArchiveCleanUpDays(ByVal strArchivedDirectory As String, ByVal strArchiveCleanUpDays As Integer, Optional ByRef arrLog As ArrayList = Nothing)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            If Not arrLog Is Nothing Then arrLog.Clear()
            If arrLog Is Nothing Then arrLog = New ArrayList

            arrLog.Add("============================ BEGIN ============================")
            arrLog.Add(strProcedureName & " :: ArchivedDirectory: " & strArchivedDirectory & " :: ArchiveCleanUpDays: " & strArchiveCleanUpDays & ".")

            If Directory.Exists(strArchivedDirectory) Then
                Dim ageOfFileDate As DateTime = DateTime.Now.AddDays(-strArchiveCleanUpDays)
                Dim files As String() = Directory.GetFiles(strArchivedDirectory, "*.*", SearchOption.AllDirectories)
                For Each strFile As String In files

                    Try
                        ' Check if the file is older than the specified date
                        If File.GetCreationTime(strFile) <= ageOfFileDate Then
                            ' Delete the file
                            File.Delete(strFile)
                            ' Runs after each delete. A folder is removed only once nothing
                            ' beneath it holds a file, so files still listed for later passes are
                            ' not lost with it.
                            Call DeleteEmptyDirectory(strArchivedDirectory, Path.GetDirectoryName(strFile))
                            arrLog.Add("File deleted successfully: " & strFile)
                        End If
                    Catch ex As Exception
                        arrLog.Add("Error while deleting file: " & strFile & ", Error: " & ex.Message)
                    End Try
                Next
            End If
            arrLog.Add("============================ END ============================")
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Move Files"

    ''' <summary>
    ''' Moves every file of each job folder, meaning each immediate subfolder of SourceDirectory, to
    ''' the same relative path under DestinationDirectory, then prunes the emptied source folders. A
    ''' file whose destination already exists is moved beside it under a name with _UpdateAttempt
    ''' and a millisecond timestamp. Per-file outcomes go to arrMovedFiles and the running text to
    ''' strLog. A missing SourceDirectory makes GetDirectories throw, and the error is rethrown with
    ''' the module name.
    ''' </summary>
    Public Sub F0030_CoreAudio_MoveFiles(ByVal SourceDirectory As String, ByVal DestinationDirectory As String, ByRef strLog As String, Optional ByRef arrMovedFiles As ArrayList = Nothing, Optional ByVal intJobsToCopy As Integer = 0, Optional ByRef arrFoldersToMove As ArrayList = Nothing)
        'added last 2 parameters, intJobsToCopy and arrFoldersToMove
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim strErrorMessageLocal As String = ""
        strLog = ""

        Try
            'Set Behavior of current method from parameters
            Dim blnUseMoveFilesXML As Boolean = False
            ' Passing arrFoldersToMove turns on filtering: a job folder is moved only when
            ' H0000_ProcessDocument finds its name with behaviour true.
            If Not arrFoldersToMove Is Nothing Then blnUseMoveFilesXML = True


            If Not arrMovedFiles Is Nothing Then arrMovedFiles.Clear()
            If arrMovedFiles Is Nothing Then arrMovedFiles = New ArrayList

            If Directory.Exists(SourceDirectory) Then
                strLog = strLog & "SourceDirectory Exists: " & SourceDirectory & vbCrLf & vbCrLf
            Else
                strLog = strLog & "SourceDirectory Does Not Exist: " & SourceDirectory & vbCrLf & vbCrLf
            End If

            If Directory.Exists(DestinationDirectory) Then
                strLog = strLog & "DestinationDirectory Exists: " & DestinationDirectory & vbCrLf & vbCrLf
            Else
                strLog = strLog & "DestinationDirectory Does Not Exist: " & DestinationDirectory & vbCrLf & vbCrLf
            End If

            ' Only the immediate subfolders are job folders, so files lying directly in
            ' SourceDirectory are not moved. Each job folder is walked recursively below.
            Dim JobFolders As String() = Directory.GetDirectories(SourceDirectory)
            Dim intFolders As Integer = JobFolders.Count
            Dim bGetAllJobs = True
            ' An intJobsToCopy of 0, or one larger than the number of folders, means all folders.
            If intJobsToCopy = 0 Or intJobsToCopy > intFolders Then
                'then get actual total of all folders
                bGetAllJobs = True
            Else
                bGetAllJobs = False
                intFolders = intJobsToCopy
            End If

            Dim number As Integer = 0
            For Each strPath As String In JobFolders

                If blnUseMoveFilesXML = True Then
                    Dim strDocumentID As String = H0000_GetFolderName(strPath)
                    ' A lookup error also returns False, so that folder is skipped as well.
                    If H0000_ProcessDocument(strDocumentID, arrFoldersToMove, strErrorMessageLocal) = False Then
                        Continue For 'Do Not Move this Document
                    Else
                        'Continue with rest of module
                    End If
                End If

                ' Checked again for each folder. If the destination is missing, no files move, yet
                ' the folder still counts toward intJobsToCopy.
                If Directory.Exists(SourceDirectory) AndAlso Directory.Exists(DestinationDirectory) Then
                    Dim files As String() = Directory.GetFiles(strPath, "*.*", SearchOption.AllDirectories)
                    For Each strFilePath As String In files
                        Try
                            ' Replace swaps the source folder text for the destination folder, for
                            ' example C:\in\42\a.wav to D:\out\42\a.wav.
                            Dim strNewPath As String = strFilePath.Replace(SourceDirectory, DestinationDirectory)
                            Dim strNewDirectoryPath As String = Path.GetDirectoryName(strNewPath)

                            Try
                                If Not Directory.Exists(strNewDirectoryPath) Then
                                    Directory.CreateDirectory(strNewDirectoryPath)
                                End If
                            Catch exDestinationDirectory As Exception
                                strErrorMessageLocal = "Could not create destination directory: " & strNewDirectoryPath & ". Error: " & exDestinationDirectory.Message & " :: StackTrace: " & exDestinationDirectory.StackTrace & " :: "
                                strLog = strLog & strErrorMessageLocal
                                ' Each inner failure throws with the whole accumulated log as its
                                ' message. The per-file Catch records it and moves on to the next
                                ' file.
                                Throw New Exception(strLog)
                            End Try

                            Try
                                If File.Exists(strNewPath) Then
                                    Dim objUtility As New solraTra.Utilities.Core.Utilities
                                    Dim strFileName As String = objUtility.GetFileName(strNewPath)
                                    Dim strFileDirectory As String = strNewPath.Replace(strFileName, "") 'For FileDirectory
                                    Dim strFileExtension As String = objUtility.GetFileExtension(strFileName).Replace(".", "") 'Drop the DOT
                                    ' The new name keeps the original extension: a.wav becomes
                                    ' a_UpdateAttempt_ followed by the timestamp and .wav, in the
                                    ' same destination folder.
                                    Dim strFileNameWithoutExtension As String = strFileName.Replace("." & strFileExtension, "") 'For Filename only (without extension)

                                    'Sets the file name for the file to be moved to a new filename pending duplicate file name issue.
                                    Dim strFileNameNew As String = strFileNameWithoutExtension & "_UpdateAttempt" & Date.Now.ToString("_yyyy_MM_dd_HH_mm_ss_fff") & "." & strFileExtension
                                    Dim strFilePathNew As String = strFileDirectory & strFileNameNew
                                    'Move the file with the new file name
                                    File.Move(strFilePath, strFilePathNew)
                                    strLog = strLog & "Moved: " & strFilePath & vbNewLine & "To:        " & strFilePathNew & vbNewLine & vbNewLine
                                Else
                                    File.Move(strFilePath, strNewPath)
                                    strLog = strLog & "Moved: " & strFilePath & vbNewLine & "To:        " & strNewPath & vbNewLine & vbNewLine
                                End If
                            Catch exMove As Exception
                                strErrorMessageLocal = "Could Not Move File: FileToMove: " & strFilePath & " :: PathToSave: " & strNewPath & ". Error: " & exMove.Message & " :: StackTrace: " & exMove.StackTrace & " :: "
                                strLog = strLog & strErrorMessageLocal
                                Throw New Exception(strLog)
                            End Try

                            Try
                                ' Removes the source folders that this move left without files,
                                ' stopping at SourceDirectory.
                                Call DeleteEmptyDirectory(SourceDirectory, Path.GetDirectoryName(strFilePath))
                            Catch exDeleteEmptyDirectory As Exception
                                strErrorMessageLocal = "Could not delete source directory: " & strPath & " :: Path.GetDirectoryName(FileToMove): " & Path.GetDirectoryName(strFilePath) & ". Error: " & exDeleteEmptyDirectory.Message & " :: StackTrace: " & exDeleteEmptyDirectory.StackTrace & " :: "
                                strLog = strLog & strErrorMessageLocal & vbNewLine
                                Throw New Exception(strLog)
                            End Try

                            arrMovedFiles.Add("File Moved Successfully: " & strFilePath)
                        Catch ex As Exception
                            arrMovedFiles.Add("Error Moving File: " & strFilePath & ", Error: " & ex.Message)
                        End Try
                    Next
                End If

                number = number + 1
                ' Folders skipped by the filter jump to Next before this count, so the limit
                ' counts only folders that passed it. Example: with five folders and intJobsToCopy
                ' 2, the loop stops after the second folder that was processed.
                If number >= intJobsToCopy And bGetAllJobs = False Then Exit For


            Next

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the working tree by extension: .wav files go to the inbox archive and .txt files to
    ''' the outbox, each at the same relative path. Nothing moves unless all three folders exist.
    ''' Both destination folders are created for every file. Files with any other extension, or with
    ''' upper-case .WAV or .TXT since the comparison is exact, stay in place. After each file, the
    ''' working folders left without files are pruned up to strWorkingDirectory.
    ''' </summary>
    Public Sub MoveFiles_FromWorking(ByVal strWorkingDirectory As String, ByVal strDestinationDirectoryInboxArchive As String, ByVal strDestinationDirectoryOutbox As String, ByRef strLog As String, Optional ByRef arrMovedFiles As ArrayList = Nothing)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim strErrorMessageLocal As String = ""
        strLog = ""

        Try
            If Not arrMovedFiles Is Nothing Then arrMovedFiles.Clear()
            If arrMovedFiles Is Nothing Then arrMovedFiles = New ArrayList

            If Directory.Exists(strWorkingDirectory) Then
                strLog = strLog & "Source working directory exists: " & strWorkingDirectory & " :: "
            Else
                strLog = strLog & "Source working directory does not exist: " & strWorkingDirectory & " :: "
            End If

            If Directory.Exists(strDestinationDirectoryInboxArchive) Then
                strLog = strLog & "Destination Inbox Archive exists: " & strDestinationDirectoryInboxArchive & " :: "
            Else
                strLog = strLog & "Destination Inbox Archive does not exist: " & strDestinationDirectoryInboxArchive & " :: "
            End If


            If Directory.Exists(strDestinationDirectoryOutbox) Then
                strLog = strLog & "Destination Outbox exists: " & strDestinationDirectoryOutbox & " :: "
            Else
                strLog = strLog & "Destination Outbox does not exist: " & strDestinationDirectoryOutbox & " :: "
            End If

            If Directory.Exists(strWorkingDirectory) AndAlso Directory.Exists(strDestinationDirectoryInboxArchive) AndAlso Directory.Exists(strDestinationDirectoryOutbox) Then
                Dim files As String() = Directory.GetFiles(strWorkingDirectory, "*.*", SearchOption.AllDirectories)
                For Each strFilePath As String In files
                    Try
                        'the path at destination will be the same.
                        Dim strInboxArchivePath As String = strFilePath.Replace(strWorkingDirectory, strDestinationDirectoryInboxArchive)
                        Dim strOutboxPath As String = strFilePath.Replace(strWorkingDirectory, strDestinationDirectoryOutbox)
                        ' GetExtension keeps the leading dot and the original letter case.
                        Dim strExtension As String = Path.GetExtension(strInboxArchivePath)
                        Dim strInboxArchiveDirectoryPath As String = Path.GetDirectoryName(strInboxArchivePath)
                        Dim strOutBoxDirectoryPath As String = Path.GetDirectoryName(strOutboxPath)

                        'Create the destination directory if it doesn't exist
                        Try
                            If Not Directory.Exists(strInboxArchiveDirectoryPath) Then
                                Directory.CreateDirectory(strInboxArchiveDirectoryPath)
                            End If
                        Catch exDestinationDirectory As Exception
                            strErrorMessageLocal = "Could not create Inbox Archive directory: " & strInboxArchiveDirectoryPath & ". Error: " & exDestinationDirectory.Message & " :: StackTrace: " & exDestinationDirectory.StackTrace & " :: "
                            strLog = strLog & strErrorMessageLocal
                            Throw New Exception(strLog)
                        End Try

                        'Create the destination directory if it doesn't exist
                        Try
                            If Not Directory.Exists(strOutBoxDirectoryPath) Then
                                Directory.CreateDirectory(strOutBoxDirectoryPath)
                            End If
                        Catch exDestinationDirectory As Exception
                            strErrorMessageLocal = "Could not create Oubox directory: " & strOutBoxDirectoryPath & ". Error: " & exDestinationDirectory.Message & " :: StackTrace: " & exDestinationDirectory.StackTrace & " :: "
                            strLog = strLog & strErrorMessageLocal
                            Throw New Exception(strLog)
                        End Try

                        'Move File to Inbox Archive
                        If strExtension = ".wav" Then
                            'Move the wav file to the Inbox Archive
                            Try
                                File.Move(strFilePath, strInboxArchivePath)
                            Catch exMove As Exception
                                strErrorMessageLocal = "Could not move file: " & strFilePath & " :: Inbox Archive: " & strInboxArchivePath & ". Error: " & exMove.Message & " :: StackTrace: " & exMove.StackTrace & " :: "
                                strLog = strLog & strErrorMessageLocal
                                Throw New Exception(strLog)
                            End Try
                        End If

                        'Move File to Oubox
                        If strExtension = ".txt" Then
                            'Move the text file to the Outbox
                            Try
                                File.Move(strFilePath, strOutboxPath)
                            Catch exMove As Exception
                                strErrorMessageLocal = "Could not move file: " & strFilePath & " :: Outbox: " & strOutboxPath & ". Error: " & exMove.Message & " :: StackTrace: " & exMove.StackTrace & " :: "
                                strLog = strLog & strErrorMessageLocal
                                Throw New Exception(strLog)
                            End Try
                        End If

                        Try
                            Call DeleteEmptyDirectory(strWorkingDirectory, Path.GetDirectoryName(strFilePath))
                        Catch exDeleteEmptyDirectory As Exception
                            strErrorMessageLocal = "Could not delete source directory: " & strWorkingDirectory & " :: Path.GetDirectoryName(FileToMove): " & Path.GetDirectoryName(strFilePath) & ". Error: " & exDeleteEmptyDirectory.Message & " :: StackTrace: " & exDeleteEmptyDirectory.StackTrace & " :: "
                            strLog = strLog & strErrorMessageLocal
                            Throw New Exception(strLog)
                        End Try

                        arrMovedFiles.Add("File moved successfully: " & strFilePath)
                    Catch ex As Exception
                        arrMovedFiles.Add("Error moving file: " & strFilePath & ", Error : " & ex.Message)

                    End Try
                Next
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes DirectoryPath, then each parent in turn, while none of them holds a file anywhere
    ''' beneath; SourceDirectory itself is never deleted. Example: with source C:\in and a path
    ''' C:\in\42\a holding no files, C:\in\42\a is deleted, then C:\in\42 if it holds no files, and
    ''' the walk stops at C:\in. Empty subfolders go with their parent because the delete is
    ''' recursive. DirectoryPath is expected to lie under SourceDirectory; otherwise the walk stops
    ''' only at an ancestor that holds a file.
    ''' </summary>
    Public Sub DeleteEmptyDirectory(ByVal SourceDirectory As String, ByVal DirectoryPath As String)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            If Directory.Exists(DirectoryPath) Then
                Dim files As String() = Directory.GetFiles(DirectoryPath, "*.*", SearchOption.AllDirectories)

                ' Loop through the directory until it's empty
                While files.Length = 0
                    Dim strSourceFullPath As String = Path.GetFullPath(SourceDirectory)
                    Dim strDirectoryFullPath As String = Path.GetFullPath(DirectoryPath)

                    ' Exit the loop if the current directory is the source directory or no longer exists
                    If String.Equals(strSourceFullPath, strDirectoryFullPath, StringComparison.OrdinalIgnoreCase) OrElse Not Directory.Exists(DirectoryPath) Then
                        Exit While
                    End If

                    Directory.Delete(DirectoryPath, recursive:=True)

                    ' Get the parent directory of the deleted directory
                    DirectoryPath = Directory.GetParent(DirectoryPath).FullName
                    strDirectoryFullPath = Path.GetFullPath(DirectoryPath)

                    ' Exit the loop if the current parent directory is the source directory
                    If String.Equals(strSourceFullPath, strDirectoryFullPath, StringComparison.OrdinalIgnoreCase) Then
                        Exit While
                    End If

                    files = Directory.GetFiles(DirectoryPath, "*.*", SearchOption.AllDirectories)
                End While
            End If
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Get Files FromInbox"

#Region "Move Files to xReviewerInbox"

    ''' <summary>
    ''' Builds one audio entry per .txt file under OutboxRemote. AudioID is the file name without
    ''' its extension. DocumentID is the folder path minus OutboxRemote, with every backslash and
    ''' slash removed: C:\out\42\X.txt gives ID 42 and path 42\X.wav, and a nested folder a\b gives ab.
    ''' Files sitting directly in OutboxRemote have an empty ID and are skipped. Returns Nothing
    ''' when the folder is missing, holds no .txt files, or any step throws. blnFilesExist is True
    ''' even if every file was skipped, and it is left unchanged on the exception path.
    ''' </summary>
    Public Function F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(ByVal OutboxRemote As String, ByRef strLog As String, ByRef blnFilesExist As Boolean, ByRef strErrorMessage As String) As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        strLog = ""
        strErrorMessage = ""

        Try
            If Directory.Exists(OutboxRemote) Then

                Dim arrTransacribedTextFiles = Directory.GetFiles(OutboxRemote, "*.txt", SearchOption.AllDirectories)
                strLog = strLog & "arrTransacribedTextFiles.Count: " & arrTransacribedTextFiles.Count & " :: "

                If arrTransacribedTextFiles.Count > 0 Then
                    Dim xAudioFiles As New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles

                    For Each strFullPathTextFile As String In arrTransacribedTextFiles

                        strLog = strLog & "strFullPathTextFile: " & strFullPathTextFile & " :: "

                        If System.IO.File.Exists(strFullPathTextFile) Then
                            strLog = strLog & "File Exists :: "
                            'AudioID:  TextFileName
                            'TextFileName:  TextFileName -> ".txt" -> ".wav"
                            Dim strAudioID As String = Path.GetFileNameWithoutExtension(strFullPathTextFile)
                            strLog = strLog & "AudioID :: " & strAudioID

                            'DocumentID: Get DirectoryName -> RemoveRoot -> RemoveSlashes
                            Dim strDirectoryTextFile As String = Path.GetDirectoryName(strFullPathTextFile)
                            strLog = strLog & "strDirectoryTextFile: " & strDirectoryTextFile & " :: "

                            'Get DocumentID
                            Dim strDocumentID As String = ""
                            Try
                                strDocumentID = strDirectoryTextFile.Replace(OutboxRemote, "").Replace("\", "").Replace("/", "")
                                strLog = strLog & "strDocumentID: " & strDocumentID & " :: "
                                If strDocumentID.Length = 0 Then
                                    Throw New Exception("strDocumentID is blank.  Log: " & strLog)
                                End If
                            Catch ex As Exception
                                strLog = strLog & "Exception getting strDocumentID for: " & strFullPathTextFile & " Error: " & ex.Message & " :: "
                                Continue For
                            End Try

                            'FilePath: DocumentID -> "\\" + AudioID + ".wav"
                            Dim strAudioFilePath As String = strDocumentID & "\" & strAudioID & ".wav"

                            'Size: In Bytes
                            Dim objFileInfo As New System.IO.FileInfo(strFullPathTextFile)
                            ' The size is the length of the transcript .txt file; no .wav is
                            ' opened in this method.
                            Dim intAudioFileSize As Long = objFileInfo.Length

                            'Set Date and Time
                            Dim strAudioFileDate As String = ""
                            Dim strAudioFileTime As String = ""

                            Dim intCount As Integer = 0
                            H0000_NewAudioFormat(strAudioID, intCount)
                            ' Date and time come from fixed positions that shift with the
                            ' underscore count. With 8 underscores, a_b_c_Y_M_D_h_m_s gives date
                            ' Y-M-D and time h:m:s, and each extra leading field moves both one
                            ' place right. An unrecognised count throws out of the file loop into
                            ' the outer Catch, so one such file name makes the whole call return
                            ' Nothing.
                            Select Case intCount
                                Case 8
                                    strAudioFileDate = strAudioID.Split("_")(3) & "-" & strAudioID.Split("_")(4) & "-" & strAudioID.Split("_")(5)
                                    strAudioFileTime = strAudioID.Split("_")(6) & ":" & strAudioID.Split("_")(7) & ":" & strAudioID.Split("_")(8)

                                Case 9
                                    strAudioFileDate = strAudioID.Split("_")(4) & "-" & strAudioID.Split("_")(5) & "-" & strAudioID.Split("_")(6)
                                    strAudioFileTime = strAudioID.Split("_")(7) & ":" & strAudioID.Split("_")(8) & ":" & strAudioID.Split("_")(9)

                                Case 10
                                    strAudioFileDate = strAudioID.Split("_")(5) & "-" & strAudioID.Split("_")(6) & "-" & strAudioID.Split("_")(7)
                                    strAudioFileTime = strAudioID.Split("_")(8) & ":" & strAudioID.Split("_")(9) & ":" & strAudioID.Split("_")(10)

                                Case 11
                                    strAudioFileDate = strAudioID.Split("_")(6) & "-" & strAudioID.Split("_")(7) & "-" & strAudioID.Split("_")(8)
                                    strAudioFileTime = strAudioID.Split("_")(9) & ":" & strAudioID.Split("_")(10) & ":" & strAudioID.Split("_")(11)

                                Case Else
                                    Throw New Exception("Audio Identiifer is not a recgonzied format. ")
                            End Select

                            'Transcribed Text
                            Dim strTranscribedText As String = File.ReadAllText(strFullPathTextFile)

                            'Duration: In Seconds
                            Dim intAudioFileDuration As Long = 20

                            'Add Audio File
                            Try
                                ' The transcript text travels in the file-name argument and ends
                                ' up in eFile. The duration is always 20 seconds on this path.
                                F00151_GetFiles_Server_Remote_AddAudioFile(xAudioFiles, strDocumentID, strAudioID, strAudioFilePath, strAudioFileDate, strAudioFileTime, intAudioFileSize, "Bytes", intAudioFileDuration, "Seconds", strTranscribedText)
                            Catch ex As Exception
                                strErrorMessage = "Error in F00151_GetFiles_Server_Remote_AddAudioFile. Error: " & ex.Message & " :: StackTrace: " & ex.StackTrace
                                strLog = strLog & strErrorMessage
                                ' Rethrowing with the log ends the loop. The outer Catch then
                                ' replaces strErrorMessage with text that embeds this message
                                ' through the log.
                                Throw New Exception(strLog)
                            End Try
                        Else
                            strLog = strLog & "Text File Does Not Exist. :: "
                        End If

                    Next
                    blnFilesExist = True
                    Return xAudioFiles
                Else
                    blnFilesExist = False
                    'There are no txt files, so no audio for us
                    Return Nothing
                End If

            Else
                blnFilesExist = False

                'Remote Outbox Does Not Exist
                Return Nothing
            End If

        Catch ex As Exception
            strErrorMessage = m_strModule & ": " & strProcedureName & ": Error: " & ex.Message & " :: StackTrace: " & ex.StackTrace & " :: Log: " & strLog
            Return Nothing
        End Try

    End Function

#End Region

#End Region

#Region "WorkFlow"

    ''' <summary>
    ''' Saves the audio of each Audio object that is neither transcribed nor approved as a .wav
    ''' under strAudioFileSaveDirectory, and returns one audio record per object. Instance and
    ''' dictator are written through ByRef for every object, so the last object's ID decides them.
    ''' The collection comes back empty when the note is Nothing or has no matching objects. Any
    ''' failure is rethrown with the module name, after any earlier .wav files have already been
    ''' written.
    ''' </summary>
    Public Function F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote(ByVal xmlOperativeNotes As XmlDocument, ByVal strDocumentID As String,
                                              ByVal Extension As String, ByVal strAudioFileSaveDirectory As String,
                                              ByRef strInstance As String, ByRef strDictator As String) As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim xAudioFiles As New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles()

        Try
            If Not xmlOperativeNotes Is Nothing Then

                ' local-name() matches Object elements in any namespace. The attribute values are
                ' compared exactly, so False or FALSE is not selected.
                For Each xmlObject As System.Xml.XmlElement In xmlOperativeNotes.SelectNodes("//*[local-name() = 'Object' and @Transcribed='false' and @Approved='false']")
                    If xmlObject.GetAttribute("ObjectType") = "Audio" Then
                        'Get Audio Instance Variables
                        Dim strAudioID As String = xmlObject.GetAttribute("ObjectName")
                        Dim strAudioFilePath As String = strAudioFileSaveDirectory & "\" & strAudioID & ".wav"
                        ' Checked before writing. An ObjectName such as ..\x resolves outside the
                        ' save folder and throws instead of writing there.
                        If Not H0000_IsInsideDirectory(strAudioFileSaveDirectory, strAudioFilePath) Then
                            Throw New Exception("Audio file path is outside of the save directory: " & strAudioID)
                        End If
                        ' The record's path is relative, documentID\audioID.wav, while the file
                        ' itself is written under the save directory.
                        Dim strFilePath As String = strDocumentID & "\" & strAudioID & ".wav"
                        Dim strBase64 As String = xmlObject.GetAttribute("ObjectContent")
                        Dim strAudioDuration As String = xmlObject.GetAttribute("Duration")

                        'Save File
                        SaveBase64AsAudioFile(strBase64, strAudioFilePath)

                        If Not xAudioFiles Is Nothing Then

                            'Create New xAudioFile
                            Dim xAudioFile As New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFile()
                            xAudioFile.eDocumentID.vString = strDocumentID
                            xAudioFile.eID.vString = strAudioID
                            xAudioFile.ePath.vString = strFilePath

                            'Set File Date and Time Info
                            Dim objFileInfo As New System.IO.FileInfo(strAudioFilePath)

                            'Set Size
                            Dim intAudioFileSize As Long = objFileInfo.Length

                            'Set Date and Time
                            Dim strAudioFileDate As String = ""
                            Dim strAudioFileTime As String = ""

                            Dim intCount As Integer = 0
                            H0000_NewAudioFormat(strAudioID, intCount)
                            Select Case intCount
                                Case 8
                                    strInstance = "Draledor"
                                    strDictator = "CynoRia"
                                    strAudioFileDate = strAudioID.Split("_")(3) & "-" & strAudioID.Split("_")(4) & "-" & strAudioID.Split("_")(5)
                                    strAudioFileTime = strAudioID.Split("_")(6) & ":" & strAudioID.Split("_")(7) & ":" & strAudioID.Split("_")(8)

                                Case 9
                                    strInstance = "Draledor"
                                    strDictator = "CynoRia"
                                    strAudioFileDate = strAudioID.Split("_")(4) & "-" & strAudioID.Split("_")(5) & "-" & strAudioID.Split("_")(6)
                                    strAudioFileTime = strAudioID.Split("_")(7) & ":" & strAudioID.Split("_")(8) & ":" & strAudioID.Split("_")(9)

                                Case 10
                                    strInstance = strAudioID.Split("_")(0)
                                    strDictator = strAudioID.Split("_")(1)
                                    strAudioFileDate = strAudioID.Split("_")(5) & "-" & strAudioID.Split("_")(6) & "-" & strAudioID.Split("_")(7)
                                    strAudioFileTime = strAudioID.Split("_")(8) & ":" & strAudioID.Split("_")(9) & ":" & strAudioID.Split("_")(10)

                                Case 11
                                    strInstance = strAudioID.Split("_")(0)
                                    strDictator = strAudioID.Split("_")(1)
                                    strAudioFileDate = strAudioID.Split("_")(6) & "-" & strAudioID.Split("_")(7) & "-" & strAudioID.Split("_")(8)
                                    strAudioFileTime = strAudioID.Split("_")(9) & ":" & strAudioID.Split("_")(10) & ":" & strAudioID.Split("_")(11)

                                Case Else
                                    Throw New Exception("Audio Identiifer is not a recgonzied format. ")
                            End Select

                            xAudioFile.eDictationDate.vDate = strAudioFileDate
                            xAudioFile.eDictationTime.vTime = strAudioFileTime

                            'Set Audio Size
                            xAudioFile.eSize.vPositiveInteger = intAudioFileSize
                            xAudioFile.eSize.aUnit = "Bytes"

                            'Get Duration in Seconds
                            'Duration: 43 for 0:43 seconds or 2:27 for duration 2 minuts 27 seconds
                            xAudioFile.eDuration.vPositiveInteger = F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote_GetAudioDurationInSeconds(strAudioDuration)
                            xAudioFile.eDuration.aUnit = "Seconds"

                            ' Here eFile carries the Base64 audio itself, unlike the remote-outbox
                            ' path, where it holds transcript text.
                            xAudioFile.eFile.vString = strBase64

                            'Add Audio to Collection
                            xAudioFiles.eAudioFileCol.AddObject(xAudioFile, "")

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return xAudioFiles

    End Function

    ''' <summary>
    ''' Converts the Duration attribute to seconds: 43 gives 43, 2:27 gives 2 × 60 + 27 = 147, and
    ''' empty gives 0. Only the first two colon fields are read, so 1:02:03 gives 62. Text that is
    ''' not a number makes the implicit conversion throw, and the error is rethrown with the module
    ''' name.
    ''' </summary>
    Private Function F0000_CoreAudio_Server_Local_ExtractAudioFromOperativeNote_GetAudioDurationInSeconds(ByVal AudioDuration As String) As Int64
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name

        Try
            If String.IsNullOrEmpty(AudioDuration) Then
                Return 0
            ElseIf AudioDuration.Contains(":") Then
                Dim intMinutes As Integer = AudioDuration.Split(":")(0)
                Dim intSeconds As Integer = AudioDuration.Split(":")(1)
                Return (intMinutes * 60) + intSeconds
            Else
                Return CInt(AudioDuration)
            End If


        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds a job document from an audio collection, saves it in strJobXMLPathToSave as JobN_
    ''' followed by a timestamp and .xml, and returns it. Instance and dictator are overwritten with
    ''' fixed default names whatever the caller passed. Each audio record is copied into the job's
    ''' own audio type by loading its XML node. An empty collection saves nothing, leaves
    ''' strJobXMLName unchanged and returns an empty job; a Nothing collection throws, rethrown with
    ''' the module name.
    ''' </summary>
    Public Function F0001_CoreAudio_Server_Local_CreateJobXML(ByVal xAudioFiles As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles, ByVal intJobNumber As Integer, ByVal strMedicalRecordNumber As String, ByVal strPatientID As String, ByVal strCreatedDate As String, ByVal strJobXMLPathToSave As String, ByRef strJobXMLName As String, ByRef strInstance As String, ByRef strDictator As String) As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_Job.v01.xJobJob
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim strPathToSave As String = ""

        Dim xmlJob As New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_Job.v01.xJobJob()

        Try
            If xAudioFiles.eAudioFileCol.Count > 0 Then
                With xmlJob
                    'Set JobID
                    .eNumber.vPositiveInteger = intJobNumber
                    strDictator = "CynoRia"
                    strInstance = "Draledor"
                    .eDictatorName.vString = strDictator
                    .eDictatorID.vString = strInstance
                    .eMedicalRecordNumber.vString = strMedicalRecordNumber
                    .eMedicalRecordNumber.aPatientID = strPatientID
                    .eServiceDate.vDateTime = strCreatedDate
                    .ePriority.vEnumeration = "0"

                    For Each xAudioFile As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFile In xAudioFiles.eAudioFileCol
                        If Not xAudioFile Is Nothing Then
                            Dim xJobAudioFile As New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_Job.v01.xAudioFilesAudioFile()
                            xJobAudioFile.LoadXMLNode(xAudioFile.xmlNode)
                            xmlJob.eAudioFiles.eAudioFileCol.AddObject(xJobAudioFile, "")
                        End If
                    Next


                    'File Path To Save
                    strJobXMLName = ("Job" & intJobNumber & "_" & Date.Now.ToString("yyyy_MM_dd_hh_mm_ss") & ".xml")
                    ' The timestamp uses hh, the 12-hour clock, and is precise to the second.
                    strPathToSave = strJobXMLPathToSave & "\" & strJobXMLName
                    ' Save

                    .Save(strPathToSave)

                End With
            End If

        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try

        Return xmlJob
    End Function

#End Region

#Region "GetFiles.fenteRex.CoreFunctions"

    ''' <summary>
    ''' Loads the audio collection from a service response node and writes each entry's eFile text
    ''' to OutboxLocal\documentID\ID.txt, replacing any existing file. CreateDirectory builds the
    ''' folders and throws if the document ID or file name would leave OutboxLocal, which stops the
    ''' remaining entries.
    ''' </summary>
    Public Sub F0011_CoreAudio_GetFiles_SaveAudioTextFromResponse(ByVal OutboxLocal As String, ByVal ResponseXMLNode As XmlNode)
        Dim strProcedureName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Dim xAudioFilesFromResponse As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles
        Try
            'Save AudioText From Response
            xAudioFilesFromResponse = New solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFiles
            xAudioFilesFromResponse.LoadXMLNode(ResponseXMLNode)
            For Each xAudioFile As solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02.xAudioFilesAudioFile In xAudioFilesFromResponse.eAudioFileCol
                File.WriteAllText(CreateDirectory(OutboxLocal, xAudioFile.eDocumentID.vString, xAudioFile.eID.vString + ".txt"), xAudioFile.eFile.vString)
            Next
        Catch ex As Exception
            Throw New Exception(m_strModule & ": " & strProcedureName & ": " & ex.Message)
        End Try
    End Sub
#End Region

#Region "GetFiles.Fenterex.CoreFunctions"

    ''' <summary>
    ''' For each .wav under InboxLocalDirectory, writes a .txt of the same name at the mirrored path
    ''' under OutboxLocalDirectory, holding fixed placeholder text that names the .wav, and reports
    ''' the count in status. This method never throws. Missing folders, no .wav files or an
    ''' exception each only set ErrorMessage. Neither ByRef value is cleared on entry, so status
    ''' keeps its earlier value on those paths.
    ''' </summary>
    Public Sub ProcessAudioFilesToTextFiles(ByVal InboxLocalDirectory As String, ByVal OutboxLocalDirectory As String, ByRef status As String, ByRef ErrorMessage As String)

        Try
            If Directory.Exists(InboxLocalDirectory) AndAlso Directory.Exists(OutboxLocalDirectory) Then


                Dim files As String() = Directory.GetFiles(InboxLocalDirectory, "*.wav", SearchOption.AllDirectories)

                Dim CountFileProcessed As Integer = 0
                If files.Count > 0 Then
                    For Each strFile As String In files
                        If System.IO.File.Exists(strFile) Then
                            Dim TextFileName As String = Path.GetFileNameWithoutExtension(strFile) 'Get File Name with Out extension
                            ' Replace swaps the inbox folder text for the outbox folder, so
                            ' C:\in\42 becomes C:\out\42.
                            Dim OutboxDirectory As String = Path.GetDirectoryName(strFile).Replace(InboxLocalDirectory, OutboxLocalDirectory) 'Get directory name only

                            If Not System.IO.Directory.Exists(OutboxDirectory) Then
                                System.IO.Directory.CreateDirectory(OutboxDirectory)
                            End If
                            Dim textFilePath As String = OutboxDirectory & "\" + TextFileName + ".txt"
                            Dim textFileContent As String = "This is test text for " + TextFileName + ".wav"
                            System.IO.File.WriteAllText(textFilePath, textFileContent)
                            CountFileProcessed += 1
                        End If
                    Next
                    status = "Total files are processed : " & CountFileProcessed
                Else
                    ErrorMessage = "File not found on path : " & InboxLocalDirectory
                End If
            Else
                ErrorMessage = "Directory not exist"
            End If

        Catch ex As Exception
            ErrorMessage = "Error : " + ex.Message
        End Try
    End Sub

#End Region

End Class
