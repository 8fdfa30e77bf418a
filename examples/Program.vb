' CoreAudio's example: gets one document's transcripts from the Audio service (RunMode Test) into
' a local outbox, builds their AudioFiles and merges them into the note that the EMR service keeps.
' Usage: Example.exe [DocumentID, 1001 by default] [services' root, http://localhost:8080/ by default]
Imports System.IO

''' <summary>
''' Runs the three CoreAudio steps in the order they depend on. F0010 fills the local outbox from
''' the Audio service, F00150 reads that outbox back into an AudioFiles object, and F0050 merges it
''' into the note through the EMR service. The outbox lies inside the work directory, which is wiped
''' first. A failed fetch, a failed update or any document status other than "True" sets the exit
''' code to 1.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim strDocumentID As String = If(args.Length > 0, args(0), "1001")
        Dim strServer As String = If(args.Length > 1, args(1), "http://localhost:8080/")
        Dim strWorkDirectory As String = Path.Combine(Path.GetTempPath(), "CoreAudioExample")
        Dim strOutboxLocal As String = Path.Combine(strWorkDirectory, "Outbox")
        ' Wiping the work directory first means the outbox read in the second step holds only what
        ' this run fetched.
        If Directory.Exists(strWorkDirectory) Then Directory.Delete(strWorkDirectory, True)
        Dim objCore As New CoreAudio.Core

        'Get the transcripts
        Dim strPatientName As String = "Jane Example", strMedicalRecordsNumber As String = "MRN-" & strDocumentID
        Dim strAudioFilesNamespace As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/AudioFiles/02/"
        Dim strAudioFiles As String = "", strRunMode As String = "Test", strErrorStatus As String = "", strErrorMessage As String = ""
        Dim blnGotFiles As Boolean = objCore.F0010_CoreAudio_GetFiles(strDocumentID, strPatientName, strMedicalRecordsNumber, strAudioFiles, strAudioFilesNamespace, strRunMode,
                                                                      strErrorStatus, strErrorMessage, strServer & "wAudio.asmx", OutboxLocal:=strOutboxLocal)
        Console.WriteLine("GetFiles: " & blnGotFiles & ", status " & strErrorStatus & " " & strErrorMessage)
        If Not blnGotFiles Then
            Environment.ExitCode = 1
            Return
        End If

        'Build their AudioFiles
        Dim strLog As String = "", blnFilesExist As Boolean = False
        Dim xAudioFiles = objCore.F00150_GetFiles_Server_Remote_CreateAudioFilesXMLFromRemoteOutbox(strOutboxLocal, strLog, blnFilesExist, strErrorMessage)
        Console.WriteLine("Transcripts: " & xAudioFiles.eAudioFileCol.Count)

        'Merge them into the note
        Dim arrLog As ArrayList = Nothing, arrDocumentStatuses As ArrayList = Nothing
        Dim blnUpdated As Boolean = objCore.F0050_CoreAudio_UpdateDocuments(xAudioFiles, strErrorMessage, strServer & "wEMR.asmx", strWorkDirectory, "Example Transcriptionist", arrLog, arrDocumentStatuses)
        Console.WriteLine("UpdateDocuments: " & blnUpdated & " " & strErrorMessage)
        For Each strLine As String In arrLog
            Console.WriteLine("  " & strLine)
        Next
        ' Each status is read as a string array: index 0 is the instance, 1 the document ID and 2
        ' the outcome.
        For Each arrStatus As String() In arrDocumentStatuses
            Console.WriteLine("Document " & arrStatus(1) & " (instance " & arrStatus(0) & "): " & arrStatus(2))
            ' Only the exact text "True" counts as success; "False", "true" or anything else fails
            ' the run.
            If arrStatus(2) <> "True" Then Environment.ExitCode = 1
        Next
        If Not blnUpdated Then Environment.ExitCode = 1
    End Sub

End Module
