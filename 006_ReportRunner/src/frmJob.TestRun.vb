Imports System.Net.Mail
Imports System.XML
Imports System.IO
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonFetchRecSel_Click(sender As Object, e As EventArgs)
        'needs to show the recordselection file for the specified report -- the only issue is that we don't have 
        'as an output from crystal exactly where this file lies; we could assume this to be the 
        'exact location of the rpt file and simply replace the extension with .rsf
        'But then if someone doesn't enter the advanced properties they will have no way to get in there short
        'of opening the schedule properties up
        If (Not Trim(txtReportFilePath.Text) = "") Then
            ' Trim of Nothing returns an empty string, so an unset path also gets the
            ' not-yet-generated message.
            If (Not Trim(strRecordSelection) = "") Then
                MsgBox("Record selection file: " & strRecordSelection)
            Else
                MsgBox("Record selection file not yet generated. This file is created each time the report is run. Please check network deployment folder for RSF file once report is run.")
            End If
        Else
            MsgBox("Please select a report file to run first")
        End If
    End Sub

    Private Sub TabItemTestRun_Click(sender As Object, e As EventArgs)

        'basically we just set all with similar contexts into more or less the same place
        'hence Run Report has a bit more information in it - last run, etc.
        Static bAlreadyHit As Boolean  'in use so this only runs once each time even on new reports
        ' This starts 1000 minutes in the past, so the first click is never throttled. Static
        ' locals persist between clicks for the life of this form instance.
        Static dtlasttimeClicked As Date = Now.AddMinutes(-1000)
        Dim StrMessage As String = ""

        ' With test confirmation on and the job not loaded from a schedule, a second click within
        ' about a minute of the last one returns at once. For example, clicks 30 seconds apart run
        ' only once.
        If g_Config.bEnableReportTestConfirmation = True AndAlso nJobIsloadedFromSchedule = CrEnumJobLoadFromSchedule.NOT_SET Then   '6/5/08
            If Not dtlasttimeClicked = Nothing Then
                If (DateDiff(DateInterval.Minute, dtlasttimeClicked, Now) < 1) Then
                    Exit Sub

                End If
            End If
        End If

        'reset timer after every run
        dtlasttimeClicked = Now

        If Not blnFirstTimeProgramOpen = True Then
            Me.TabStripobjectContainer.SelectedTabIndex = TabStripobjectContainer.SelectedTabIndex
        End If

        popProgressBar.ShowProgressBar()
        popProgressBar.ResetProgressBar()

        cButtonRunReportNowClick(RunOnce:=bAlreadyHit, UserClick:=True)

        txtRunReportMessageBox.Text = ""
        If Not bReportAnalyzed Then
            txtRunReportMessageBox.Text &= "Error: No Report File/Profile Loaded"

            bReportAnalyzed = False ''reset to false becauser the next section will analyze it

            PopAlert("No Report File/Profile Loaded")
            FadeInFadeOutDevForm_Load()

            Exit Sub
        Else
            ' A missing report file only stops the test in multiple-files mode with no custom
            ' list, variable list, regex filter or today-only filter. In any other combination a
            ' missing path goes on to the later checks.
            If Not My.Computer.FileSystem.FileExists(txtReportFilePath.Text) AndAlso
                (JnButtonMultipleFiles.Value) AndAlso
                (Not Me.radioButtonListOfCustomFiles.Value) AndAlso
                (Not Me.radioButtonListOfVariableFiles.Value) AndAlso
                (Not Me.CheckBoxFilterFilesByRegex.Checked) AndAlso
                (Not Me.CheckBoxFilterFilesByLastDateModifiedToday.Checked) Then
                txtRunReportMessageBox.Text &= "Error: File: " & txtReportFilePath.Text & " not found. Please re-verify job schedule information."

                'string better be understandable since it pops as a form.
                PopAlert("Error: File: " & Me.txtReportFilePath.Text & " not found. Please re-verify job schedule information.")
                FadeInFadeOutDevForm_Load()

                Exit Sub
            Else 'the basic argument checks out but let's run at least some additional tests to be sure
                StrMessage = ""

                strLogText = ""

                'By the way, if you click on radio button and then click form again, the radio button does not retest.  This is by design but makes more requests
                'of the user.
                '6/5/08
                If (CheckBoxFilterFilesByLastDateModifiedToday.Checked()) AndAlso
                    (Me.radioButtonListOfCustomFiles.Value OrElse Me.radioButtonListOfVariableFiles.Value) _
                    Then
                    AddMessage("Note that Filtering Files by date from within the report's discrete fields and product listing is automatic and not set with the checkbox.",
                    Constants.cMSG)
                    Exit Sub
                End If

                If Not CType(ArrayParametersOfCurrentJobBeingEdited, ArrayList).Count > 0 Then
                Else
                    bParametersHaveBeenSetForViewing = LoadJobReportAndInitializeFramework(cryJobRpt, StrMessage, True, True)

                End If

                'If it passes the smell test now run it, with the time component arrays etc. set again
                bParametersHaveBeenSetForViewing = LoadJobReportAndInitializeFramework(cryJobRpt, StrMessage, True, True)
                ' The advanced tables are only required when collection of variants is enabled in
                ' the configuration.
                If Not bParametersHaveBeenSetForViewing OrElse (bAdvancedTablesSet = False And g_Config.bEnableCollectionOfVariants = True) Then
                    'nothing to run
                    nTotalRecordCount = Constants.cINIT
                    nRecordsProcessed = Constants.cINIT

                    StrMessage = "Nothing to run until  report profile and/or parameters and colllections of variants are set."

                    GoTo EarlyExit

                End If

                ' ReportDocument is a reference type, so from here cryJobRpt and cryJobRptInitial
                ' point to the same object, and all later login, parameter and export changes also
                ' apply to cryJobRptInitial.
                cryJobRpt = cryJobRptInitial  'set our report to the value it was initialized in the main routine mdiReportRunner so it's in a proper state to run
                AddMessage("Running report.", Constants.cMSG)
                AddMessage("Notification: This dialog will close once the report has completed running.", Constants.cMSG)
                popProgressBar.ShowProgressBar()
                popProgressBar.ResetProgressBar()
                If SetLoginInfoAndRun(cryJobRpt, StrMessage) Then
                    nRecCount = Constants.cINIT

                    'If we are bursting based on a field we want the original formula to get triggered here
                    'for the initial readrecords
                    strBurstFieldFormulaToUseRR = String.Empty
                    ' The burst formula is cleared on every test so that a field from an earlier
                    ' job is not carried into this count. It is only filled when bursting by
                    ' field.
                    If (bRunBurst) AndAlso (strBurstByOptions = clsMarsReport.enumBurstByOptions.Field) Then
                        strBurstFieldFormulaToUseRR = g_stremailburstfield

                        AddMessage("Burst Field: " & strBurstFieldFormulaToUseRR)
                    End If

                    Dim lngRecordCount As Long

                    If CInt(intComboBoxBurstType.Value) = 2 Then

                        ' The where clause is added only when a burst record-selection file name
                        ' is set. Trim of Nothing gives length 0 here as well.
                        If Trim(strBurstRSFile).Length > CInt("0") Then

                            lngRecordCount = getRecordCount2(cryJobRpt, StrMessage, bAddWhereClause:=True)

                        Else

                            lngRecordCount = getRecordCount2(cryJobRpt, StrMessage, bAddWhereClause:=False)

                        End If

                    Else
                        ' A count of 0 equals Nothing for a Long, so every burst type other than 2
                        ' always takes the no-rows branch below.
                        lngRecordCount = 0
                    End If
                    ' An error count stops the test here by going through EarlyExit, so the
                    ' progress bar is hidden and a summary is written to the message box.
                    If lngRecordCount = myConstants.cError Then
                        GoTo EarlyExit

                    ElseIf lngRecordCount = Nothing Then

                        StrMessage = "Query returned no rows based on Git_Enterprise_Deployment_ParameterSet: " & DateTime.Now & "  and  " & DateTime.Now & "." & vbCrLf

                    End If

                    ' Parameter validation and the test export run only when the whole report is
                    ' printable. Otherwise the message box gets an error instead.
                    If cryJobRpt.ReportClientDocument.IsEntireReportPrintable = True Then

                        'Note that there is a lot of validation in the viewer - we don't have that.
                        'If you want to over-ride/correct some of what fails during the pre-run validation here
                        'you can do it with this command which will give you a chance to set and reset parameters
                        'before running the report
                        'But if you are running a report and it works elsewhere, we have an identical layer for
                        'the report parameters as we do in the viewer
                        'And it MUST pass in our viewer when run.
                        'So while there should not really be a need for this Validation process, it's here solely
                        'because we could use it under the right circumstances, and more complex reports
                        'than we have yet encountered may well have such a need.

                        AddMessage("Proceding to Validate Input Parameters entered against Parameter Requirements of report.", Constants.cSTATUS)
                        If Not ValidateParameters(cryJobRpt, , StrMessage, True) Then
                            Exit Sub

                        Else
                            AddMessage("Validation passed.", Constants.cSTATUS)
                            AddMessage("Validation passed.", Constants.cSTATUS)
                        End If

                        AddMessage("Exporting to PDF")
                        ' Month and day are not zero-padded, and no time is included, so two tests
                        ' on the same day write to the same name.
                        Dim strPDFFileName As String = CstrPath(GetAppSetting("WorkingDirectory")) & "TestPDF." & DateTime.Now.Year & "." & DateTime.Now.Month & "." & DateTime.Now.Day
                        ExportReportSection(cryJobRpt, strPDFFileName, ExportFormatType.PortableDocFormat)
                        AddMessage("Report Exported: File Location - " & strReportFileLocLocal)

                        ' The PDF only proves that the export works, so it is removed and repeated
                        ' tests do not leave files behind.
                        If System.IO.File.Exists(strPDFFileName) Then
                            System.IO.File.Delete(strPDFFileName)
                        End If

                        Me.BringToFront()
                    Else
                        AddMessage("Report not printable at this time.", Constants.cERROR)
                        txtRunReportMessageBox.Text &= "Report not printable at this time." & vbCrLf & vbCrLf
                    End If
                Else
                    GoTo EarlyExit
                End If

            End If

        End If
        Exit Sub

' Reached from the not-ready check, an error record count and a failed login. It hides the progress bar and shows
' StrMessage only when it holds text.
EarlyExit:
        popProgressBar.HideProgressBar()
        Me.UpdateStatusLogs(0)

        If Not StrMessage = "" Then
            txtRunReportMessageBox.Text &= "Message: " & StrMessage & vbCrLf & vbCrLf
        End If

        txtRunReportMessageBox.Text &= "Nothing to run here." & vbCrLf & vbCrLf
        Exit Sub

    End Sub


    ''' <summary>
    ''' Returns True only when logon, date handling and OffSetRunTime all succeed. Any exception is
    ''' caught, and its text is returned through strRunCrystalReportMessage.
    ''' </summary>
    Private Function SetLoginInfoAndRun(ByRef pcryJobRpt As ReportDocument, ByRef strRunCrystalReportMessage As String) As Boolean

        Dim bProcessed As Boolean
        SetLoginInfoAndRun = False
        Try

            SetDBLogonForReport1(pcryJobRpt, CstrPath(Constants.cEMPTY.ToString))

            Dim NTotalInstancesToRun As Long

            Try
                ' A failure here is shown to the user but does not stop the run.
                TruncateOnImport(pcryJobRpt, True)
            Catch ex As Exception
                MessageBox.Show("TruncateOnImport: " & ex.Message, strAPPLICATION_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Beep()
            End Try

            ' Only the field name in entry 1 of the variants array decides whether variants are
            ' applied.
            If Not CStr(ArrayRptCollectionOfVariants.Item(CEnumCollectionOfVariantsFields.FieldName, 1)) = "" Then
                SetCollectionOfVariants(pcryJobRpt, CStr(ArrayRptCollectionOfVariants.Item(CEnumCollectionOfVariantsFields.FieldName, 1)))

            End If

            ' If the burst combo text is Nothing, the count keeps cINIT. A text of "none" means
            ' one file per record, and any other text means multiple records per file.
            NTotalInstancesToRun = Constants.cINIT   'in case it is not instantiated before
            If comboBoxBurstField.Text = g_CNONE Then
                NTotalInstancesToRun = CrEnumMultipleInstanceConstants.cTOTAL_RECORDS_BURST_ONEFILEPERRECORD
            ElseIf comboBoxBurstField.Text IsNot Nothing Then
                NTotalInstancesToRun = CrEnumMultipleInstanceConstants.cTOTAL_RECORDS_BURST_MULTIPLE_RECORDS_PER_FILE
            End If

            Dim CustomDateCode As Integer

            ' The deal-date option always uses the whole report. Otherwise the date fields are
            ' only processed when the entered range resolves to the whole record selection.
            If Me.radioButtonDealDateAvailableOption.Value Then
                CustomDateCode = Constants.cENTIRE_REPT
            Else
                Dim pStrMessage As String = ""
                Dim bResult = OptionsUserEnteredDateRange()
                If bResult = Constants.cENTIRE_REPORT_SET_TO_RECORD_SELECTION AndAlso radioButtonBurstField IsNot Nothing Then
                    bResult = OptionsDateFieldsProcessing(pcryJobRpt, pStrMessage)
                End If


                ' Order matters here. A burst field of "none" takes precedence over the
                ' group-by-record-selection result, and only cSOME_RECORDS escapes it.
                If comboBoxBurstField.Text = g_CNONE AndAlso Not bResult = Constants.cSOME_RECORDS Then
                    CustomDateCode = Constants.cGLOBAL_BURST_ENTIRE_REPORT_DO_NOT_SELECT_BY_RECORD_GROUP_OR_PAGE
                ElseIf bResult = Constants.cSOME_RECORDS Then
                    CustomDateCode = Constants.cGLOBAL_CUSTOM_DATE_IN_EFFECT
                ElseIf bResult = Constants.cSOME_RECORDS_GROUP_BY_RECORD_SELECTION Then
                    CustomDateCode = Constants.cGLOBAL_BURST_BYRECORD
                Else
                    CustomDateCode = Constants.cGLOBAL_CUSTOM_DATE_IN_EFFECT_NO_BURST
                End If
            End If

            ' If OffSetRunTime fails, the function returns before any parameters are set.
            If OffSetRunTime(pcryJobRpt, CustomDateCode, strRunCrystalReportMessage, NTotalInstancesToRun) = False Then
                SetLoginInfoAndRun = Constants.cFAILURE
                Exit Function
            Else
                'user has entered a filename so they are bursting by field
                'user has at least entered a field name
                If ArrayParametersOfCurrentJobBeingEdited.Count > Constants.cMINZERO Then
                    bProcessed = SetParameterFields(pcryJobRpt, CType(ArrayParametersOfCurrentJobBeingEdited, ArrayList))
                    If Not bProcessed Then
                        strRunCrystalReportMessage = "Error: Parameter fields could not be set for the report."
                        SetLoginInfoAndRun = Constants.cFAILURE
                        Exit Function
                    End If
                    'Note this is where the first batch of records is created for bursting/classifying by field
                    AddMessage("Note that Parameters selection set. Processed.", Constants.cSTATUS)
                End If
            End If

            SetLoginInfoAndRun = Constants.cSUCCESS

        Catch ex As Exception
            strRunCrystalReportMessage = "Error: " & ex.Message

            ' InStr returns the match position, so any non-zero value adds the hint text for this
            ' error.
            If InStr(ex.Message, "Values are too large to process") Then strRunCrystalReportMessage &= "  Some sections in your report are too large to run without truncating the decimals.  Please set your CR properties 'Don't truncate decimals properties to:  'Your report has too much data to run in this app; try running from Crystal itself'"
            SetLoginInfoAndRun = Constants.cFAILURE
            Exit Function

        End Try
    End Function

End Class
