' Merges a report batch's outputs into one PDF or spreadsheet once the batch has run, but only
' when the module-level bPDFMerge or bXLSMerge flag is set. Each entry point takes its starting
' result from a settings flag. It clears the shared jnRRBatchOutputFilesArrayList, works out the
' start directory and the merged file's base name, and hands them to the merge routine. On success
' it handles the failure batch file and deletes the listing or log file. A False result from any
' step triggers the patient count file, and jnResetParameterVariables blanks the shared vParm
' fields.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Partial Module ReportRunner

#Region "Various Global (actually Module Level) Variable declarations - Grouped/segregated in 'Regions'"

#Region "PDF/XLS Related"

#End Region

#Region "Parameters"
#End Region

#End Region

    ''' <summary>
    ''' Returns a settings-flag default when bPDFMerge is off; otherwise later steps may overwrite
    ''' the result with other settings flags depending on which step fails.
    ''' </summary>
    Public Function jnDoPDFProcessing() As Boolean

        Dim bRet As Boolean

        bRet = (ComponentRegistry.SettingsReader.GetFlag(160388) <> 0)

        If bPDFMerge Then
            Call jnInit_jnRRBatchOutputFilesArrayList() 'Init the ArrayList (to clear it)

            Dim sStartDirectory, sMergedPDFBaseName, sMergedPDFFullName As String
            Dim bLog As Boolean
            sStartDirectory = jnGet_Appropriate_Report_Batch_Start_Directory()
            bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721320) & sStartDirectory)

            sMergedPDFBaseName = jnReturnFileNameOnlyFromFullPath(jnGet_Appropriate_Report_ShortFileName())
            sMergedPDFFullName = jnGet_Appropriate_Report_Batch_PDF_FileName()
            ' Only a non-empty name for a missing file stops the merge here; an empty name makes
            ' the test False, so merging still goes ahead with "" as the target.
            If sMergedPDFFullName <> "" AndAlso Not jnReturnWhetherFileExists(sMergedPDFFullName) Then
                bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721355) & sMergedPDFFullName & ComponentRegistry.ResourceStrings.GetString(3880))
                sMergedPDFFullName = ""
                bRet = (ComponentRegistry.SettingsReader.GetFlag(160396) <> 0)
            Else

                'get the .LST file path and name
                Dim sLSTFPath As String = jnReports_Output_LISTING(ComponentRegistry.SettingsReader.GetFlag(160400) <> 0)
                bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721426) & sLSTFPath)

                Call jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721467)) 'log start of PDF processing

                ' A False result from the merge swaps in the failure flag's value, and neither the
                ' failure batch file nor the listing file is touched.
                If Not jnProcessMergePDFs(jnRRBatchOutputFilesArrayList, sLSTFPath, _
                                       sMergedPDFBaseName, sStartDirectory, sMergedPDFFullName) Then
                    bRet = (ComponentRegistry.SettingsReader.GetFlag(160404) <> 0)
                    bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721508))
                Else

                    Call jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721543))

                    ' This runs only after a successful merge and before the listing file is
                    ' deleted, which keeps that order.
                    Call Check_Move_Delete_FAILURE_Report_Batch_File()

                    ' If the delete fails, another flag's value replaces the result; if it
                    ' succeeds, the result stays as it already was.
                    If Not jnDeleteFile(sLSTFPath, ComponentRegistry.SettingsReader.GetFlag(160408) <> 0) Then
                        bRet = (ComponentRegistry.SettingsReader.GetFlag(160412) <> 0)
                    End If
                End If
            End If

        End If

        ' This check also runs when bPDFMerge is off, so a False default still writes the patient
        ' count file.
        If bRet = False Then
            Call jnCreateJNRRPatientCountFile()
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' Follows the same flow as jnDoPDFProcessing, but for spreadsheets, with strFormatType
    ''' choosing the extension that is passed on.
    ''' </summary>
    Public Function jnDoXLSProcessing(ByVal strFormatType As String) As Boolean
        Dim bRet As Boolean

        bRet = (ComponentRegistry.SettingsReader.GetFlag(160416) <> 0)

        If bXLSMerge Then

            ' A separate init routine is used, yet the merge below gets the same shared
            ' jnRRBatchOutputFilesArrayList.
            Call jn_XLS_Init_jnRRBatchOutputFilesArrayList() 'Init the ArrayList (to clear it)

            Dim sStartDirectory, sMergedXLSBaseName As String
            Dim bLog As Boolean
            sMergedXLSBaseName = jnReturnFileNameOnlyFromFullPath(jnGet_Appropriate_XLS_Report_ShortFileName())
            sStartDirectory = jnGet_Appropriate_XLS_Batch_Start_Directory()

            Dim strXLS_extJnRR = ""

            ' Nine resource-string format names map to one resource extension, and the four
            ' literal names map to "XLSX". Any other format leaves the extension as "" when the
            ' merge is called.
            Select Case strFormatType
                Case ComponentRegistry.ResourceStrings.GetString(533758), ComponentRegistry.ResourceStrings.GetString(533289), _
                     ComponentRegistry.ResourceStrings.GetString(704110), ComponentRegistry.ResourceStrings.GetString(704200), _
                     ComponentRegistry.ResourceStrings.GetString(704290), ComponentRegistry.ResourceStrings.GetString(214349), _
                     ComponentRegistry.ResourceStrings.GetString(704417), ComponentRegistry.ResourceStrings.GetString(704487), _
                     ComponentRegistry.ResourceStrings.GetString(704557)
                    strXLS_extJnRR = ComponentRegistry.ResourceStrings.GetString(288880)
                ' For example, "CSV_Data_Only" gives "XLSX" here.
                Case "XLSX", "CSV", "CSV_Data_Only", "XLSX_Data_Only"
                    strXLS_extJnRR = "XLSX"
            End Select

            bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721580) & sStartDirectory)

            Call jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721621)) 'log start of XLS processing

            If Not jnProcessMergeSpreadSheets(jnGet_XLS_Log_Path_FileName(), strXLS_extJnRR, _
                                   jnRRBatchOutputFilesArrayList, sStartDirectory, sMergedXLSBaseName) Then
                bRet = (ComponentRegistry.SettingsReader.GetFlag(160472) <> 0)
                bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721662))
            Else
                bLog = jnLogAndReturn(ComponentRegistry.ResourceStrings.GetString(721697))

                Call Check_Move_Delete_FAILURE_XLS_Batch_File()

                ' When the log file cannot be deleted, a flag value replaces the result; otherwise
                ' the success path keeps the result it already had.
                If Not jnDelete_XLS_Log_File() Then
                    bRet = (ComponentRegistry.SettingsReader.GetFlag(160476) <> 0)
                End If

            End If
        End If

        If bRet = False Then
            Call jnCreateJNRRPatientCountFile()
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' Empties the shared list in place, so every holder of that list sees it empty.
    ''' </summary>
    Public Sub jnClear_jnRRBatchOutputFilesArrayList()
        jnRRBatchOutputFilesArrayList.Clear()
    End Sub

    ''' <summary>
    ''' Sets all thirty vParm fields to "", so values from one report's parameters don't carry into
    ''' the next.
    ''' </summary>
    Private Sub jnResetParameterVariables()

        vParm1 = ""
        vParm2 = ""
        vParm3 = ""
        vParm4 = ""
        vParm5 = ""
        vParm6 = ""
        vParm7 = ""
        vParm8 = ""
        vParm9 = ""
        vParm10 = ""
        vParm11 = ""
        vParm12 = ""
        vParm13 = ""
        vParm14 = ""
        vParm15 = ""
        vParm16 = ""
        vParm17 = ""
        vParm18 = ""
        vParm19 = ""
        vParm20 = ""
        vParm21 = ""
        vParm22 = ""
        vParm23 = ""
        vParm24 = ""
        vParm25 = ""
        vParm26 = ""
        vParm27 = ""
        vParm28 = ""
        vParm29 = ""
        vParm30 = ""


    End Sub

End Module
