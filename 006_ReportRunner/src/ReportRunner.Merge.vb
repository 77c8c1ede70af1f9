' The helpers of the batch's PDF and spreadsheet merge (ReportRunner.PdfXlsProcessing.vb: jnDoPDFProcessing, jnDoXLSProcessing): the
' batch's output files (jnRRBatchOutputFilesArrayList) are merged into one PDF (through jnQuickPDF_MergeFileList) or
' one workbook (through jnClassSmartXLS) in the folder of the first output, with a listing of the merged files.
Imports System.IO

Partial Module ReportRunner

    Friend Function jnLogAndReturn(ByVal strMessage As String) As Boolean
        Return jnJNRRLogFileUpdate(strMessage)
    End Function

    Friend Function jnReturnFileNameOnlyFromFullPath(ByVal strPath As String) As String
        Return Path.GetFileName(strPath)
    End Function

    Friend Function jnReturnWhetherFileExists(ByVal strPath As String) As Boolean
        Return File.Exists(strPath)
    End Function

    ''' <summary>Makes sure the list of the batch's outputs exists (the outputs already in it stay).</summary>
    Friend Sub jnInit_jnRRBatchOutputFilesArrayList()
        If jnRRBatchOutputFilesArrayList Is Nothing Then jnRRBatchOutputFilesArrayList = New ArrayList
    End Sub

    Friend Sub jn_XLS_Init_jnRRBatchOutputFilesArrayList()
        jnInit_jnRRBatchOutputFilesArrayList()
    End Sub

    ''' <summary>The batch's outputs of the given extensions that exist.</summary>
    Private Function jnMergeOutputs(ByVal ParamArray strExtensions As String()) As ArrayList
        Dim aFiles As New ArrayList
        For Each oFile As Object In jnRRBatchOutputFilesArrayList
            Dim strFile As String = CStr(oFile)
            If File.Exists(strFile) AndAlso strExtensions.Contains(Path.GetExtension(strFile).TrimStart("."c).ToUpperInvariant()) Then aFiles.Add(strFile)
        Next
        Return aFiles
    End Function

    ''' <summary>The folder of the batch's first output (else the output folder).</summary>
    Friend Function jnGet_Appropriate_Report_Batch_Start_Directory() As String
        Dim aFiles As ArrayList = jnMergeOutputs("PDF")
        If aFiles.Count > 0 Then Return Path.GetDirectoryName(CStr(aFiles(0)))
        Return My.Application.gOutputFolder
    End Function

    Friend Function jnGet_Appropriate_XLS_Batch_Start_Directory() As String
        Dim aFiles As ArrayList = jnMergeOutputs("XLS", "XLSX")
        If aFiles.Count > 0 Then Return Path.GetDirectoryName(CStr(aFiles(0)))
        Return My.Application.gOutputFolder
    End Function

    ''' <summary>The name of the merged file: the first output's name with " merged".</summary>
    Friend Function jnGet_Appropriate_Report_ShortFileName() As String
        Dim aFiles As ArrayList = jnMergeOutputs("PDF")
        Return If(aFiles.Count > 0, Path.GetFileNameWithoutExtension(CStr(aFiles(0))), "Batch") & " merged"
    End Function

    Friend Function jnGet_Appropriate_XLS_Report_ShortFileName() As String
        Dim aFiles As ArrayList = jnMergeOutputs("XLS", "XLSX")
        Return If(aFiles.Count > 0, Path.GetFileNameWithoutExtension(CStr(aFiles(0))), "Batch") & " merged"
    End Function

    ''' <summary>A PDF the merge must start from: none in this program.</summary>
    Friend Function jnGet_Appropriate_Report_Batch_PDF_FileName() As String
        Return ""
    End Function

    ''' <summary>Writes the list of the outputs to merge to a listing file in the temporary folder; gives its path.</summary>
    Friend Function jnReports_Output_LISTING(ByVal bXLS As Boolean) As String
        Dim strListing As String = Path.Combine(jnMergeListingFolder(), If(bXLS, "XLS Merge.txt", "PDF Merge.txt"))
        Directory.CreateDirectory(Path.GetDirectoryName(strListing))
        File.WriteAllLines(strListing, If(bXLS, jnMergeOutputs("XLS", "XLSX"), jnMergeOutputs("PDF")).Cast(Of String)())
        Return strListing
    End Function

    Friend Function jnGet_XLS_Log_Path_FileName() As String
        Return jnReports_Output_LISTING(True)
    End Function

    Friend Function jnDelete_XLS_Log_File() As Boolean
        Return jnDeleteFile(Path.Combine(jnMergeListingFolder(), "XLS Merge.txt"))
    End Function

    ''' <summary>The folder of the listings: the temporary folder the jobs export into (ReportRunner.RunJob.vb).</summary>
    Private Function jnMergeListingFolder() As String
        Return If(My.Application.gTempFolderUnique <> "", My.Application.gTempFolderUnique, Path.GetTempPath())
    End Function

    ''' <summary>Merges the batch's PDF outputs into one PDF in the start folder.</summary>
    Friend Function jnProcessMergePDFs(ByVal aOutputs As ArrayList, ByVal strListing As String, ByVal strBaseName As String, ByVal strStartDirectory As String, ByVal strMergedFullName As String) As Boolean
        Dim aFiles As ArrayList = jnMergeOutputs("PDF")
        If strMergedFullName <> "" Then aFiles.Insert(0, strMergedFullName)
        If aFiles.Count = 0 Then Return False
        Return jnQuickPDF.jnQuickPDF_MergeFileList(aFiles, Path.Combine(strStartDirectory, strBaseName & ".pdf"), "", "", "")
    End Function

    ''' <summary>Merges the first sheet of each spreadsheet output into one workbook in the start folder (jnClassSmartXLS
    ''' reads and writes the .xls kind under the name "&XLS", any other as .xlsx).</summary>
    Friend Function jnProcessMergeSpreadSheets(ByVal strListing As String, ByVal strExtension As String, ByVal aOutputs As ArrayList, ByVal strStartDirectory As String, ByVal strBaseName As String) As Boolean
        Dim aFiles As ArrayList = jnMergeOutputs("XLS", "XLSX")
        If aFiles.Count = 0 Then Return False
        Dim strExt As String = If(strExtension <> "", strExtension, Path.GetExtension(CStr(aFiles(0))).TrimStart("."c)).ToUpperInvariant()
        Dim strTarget As String = Path.Combine(strStartDirectory, strBaseName & "." & strExt.ToLowerInvariant())
        Return New jnClassSmartXLS().jnSmartXLS_MergeFileList(If(strExt = "XLS", "&XLS", strExt), aFiles, strTarget, "")
    End Function

    ''' <summary>A merge leaves no failure file in this program: only logged.</summary>
    Friend Sub Check_Move_Delete_FAILURE_Report_Batch_File()
        jnJNRRLogFileUpdate("PDF merge done")
    End Sub

    Friend Sub Check_Move_Delete_FAILURE_XLS_Batch_File()
        jnJNRRLogFileUpdate("Spreadsheet merge done")
    End Sub

    ''' <summary>Logs how many outputs the batch made.</summary>
    Friend Sub jnCreateJNRRPatientCountFile()
        jnJNRRLogFileUpdate("Batch outputs: " & jnRRBatchOutputFilesArrayList.Count)
    End Sub

End Module
