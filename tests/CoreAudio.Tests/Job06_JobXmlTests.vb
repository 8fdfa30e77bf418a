Imports System.IO
Imports System.Xml
Imports solraTra.Medical_Surgery_OperativeNote_Test01_BuildingBlocks_AudioFiles.v02
Imports Xunit

''' <summary>
''' Job 6: the Job XML for a set of audio files.
''' </summary>
Public Class Job06_JobXmlTests

    ''' <summary>
    ''' Elements of the saved Job XML are in this namespace, so the XPath queries below bind it to
    ''' the prefix j.
    ''' </summary>
    Private Const JOB_NAMESPACE As String = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/Test01/BuildingBlocks/Job/01/"

    <Fact>
    Public Sub SavesJobWhoseAudioFilesCarryTheGivenValues()
        Using folder As New TestFolder
            Dim objCore As New CoreAudio.Core
            Dim xAudioFiles As New xAudioFilesAudioFiles
            ' The arguments after the list are the document ID, audio ID, relative path, dictation
            ' date and time, size and its unit, duration and its unit, and Base64 content; the
            ' first ID has ten underscores and the second has eight.
            objCore.F00151_GetFiles_Server_Remote_AddAudioFile(xAudioFiles, "42", "Draledor_CynoRia_Orthopedics_Knee_Left_2026_12_01_09_30_00", "42\Draledor_CynoRia_Orthopedics_Knee_Left_2026_12_01_09_30_00.wav", "2026-12-01", "09:30:00", 1234, "Bytes", 147, "Seconds", "UklGRg==")
            objCore.F00151_GetFiles_Server_Remote_AddAudioFile(xAudioFiles, "42", "Orthopedics_Knee_Left_2026_12_01_09_45_00", "42\b.wav", "2026-12-01", "09:45:00", 99, "Bytes", 20, "Seconds", "AAAA")
            ' The call fills in the file name, and instance and dictator are seeded with throwaway
            ' values so their overwrite is visible.
            Dim strJobXMLName As String = "", strInstance As String = "x", strDictator As String = "y"

            ' The arguments are job number 7, the medical record number, patient ID, timestamp and
            ' target folder, followed by the three ByRef outputs.
            objCore.F0001_CoreAudio_Server_Local_CreateJobXML(xAudioFiles, 7, "MRN-1", "P-9", "2026-12-01T09:30:00", folder.Path, strJobXMLName, strInstance, strDictator)

            ' The generated name begins with Job, the job number and an underscore, and the rest
            ' of it is not checked.
            Assert.StartsWith("Job7_", strJobXMLName)
            ' The first ID's leading fields equal the default instance and dictator values, so
            ' this holds whether they are parsed from that ID or defaulted from the
            ' eight-underscore second ID.
            Assert.Equal("Draledor", strInstance)
            Assert.Equal("CynoRia", strDictator)
            Dim xmlJob As New XmlDocument
            xmlJob.Load(Path.Combine(folder.Path, strJobXMLName))
            Dim nsmgr As New XmlNamespaceManager(xmlJob.NameTable)
            nsmgr.AddNamespace("j", JOB_NAMESPACE)
            Assert.Equal("7", xmlJob.SelectSingleNode("/j:Job/j:Number", nsmgr).InnerText)
            ' The patient ID is written as an attribute of MedicalRecordNumber, not as element
            ' text.
            Assert.Equal("P-9", xmlJob.SelectSingleNode("/j:Job/j:MedicalRecordNumber/@PatientID", nsmgr).Value)
            Dim xmlAudioFiles As XmlNodeList = xmlJob.SelectNodes("/j:Job/j:AudioFiles/j:AudioFile", nsmgr)
            Assert.Equal(2, xmlAudioFiles.Count)
            Dim xmlFirst As XmlNode = xmlAudioFiles(0)
            Assert.Equal("42", xmlFirst.SelectSingleNode("j:DocumentID", nsmgr).InnerText)
            Assert.Equal("Draledor_CynoRia_Orthopedics_Knee_Left_2026_12_01_09_30_00", xmlFirst.SelectSingleNode("j:ID", nsmgr).InnerText)
            Assert.Equal("2026-12-01", xmlFirst.SelectSingleNode("j:DictationDate", nsmgr).InnerText)
            Assert.Equal("09:30:00", xmlFirst.SelectSingleNode("j:DictationTime", nsmgr).InnerText)
            ' The size is written as a plain integer, and its unit goes into a Unit attribute.
            Assert.Equal("1234", xmlFirst.SelectSingleNode("j:Size", nsmgr).InnerText)
            Assert.Equal("Bytes", xmlFirst.SelectSingleNode("j:Size/@Unit", nsmgr).Value)
            Assert.Equal("147", xmlFirst.SelectSingleNode("j:Duration", nsmgr).InnerText)
            Assert.Equal("UklGRg==", xmlFirst.SelectSingleNode("j:File", nsmgr).InnerText)
            Assert.Equal("42\b.wav", xmlAudioFiles(1).SelectSingleNode("j:Path", nsmgr).InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyListSavesNothing()
        Using folder As New TestFolder
            Dim strJobXMLName As String = "unchanged", strInstance As String = "", strDictator As String = ""

            ' An empty AudioFiles list makes the call do nothing: no file is written and the ByRef
            ' name keeps its prior value.
            Call New CoreAudio.Core().F0001_CoreAudio_Server_Local_CreateJobXML(New xAudioFilesAudioFiles, 1, "MRN", "P", "2026-12-01", folder.Path, strJobXMLName, strInstance, strDictator)

            Assert.Equal("unchanged", strJobXMLName)
            Assert.Empty(Directory.GetFiles(folder.Path))
        End Using
    End Sub

End Class
