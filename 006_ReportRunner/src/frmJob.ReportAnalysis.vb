' Prepares the job form by analyzing its Crystal report. The method marks analysis as running and
' rebuilds the parameter, formula, email and condition UI. It then configures the shared report
' document and scans its formula fields twice: once matching each formula's text against known
' placeholder patterns, and once matching formula names to collect name/value pairs. Both results
' go into pipe-delimited strings, and the formula value grid is built only when a placeholder was
' found. Option Compare Text makes every Like test case-insensitive. Success or failure, control
' ends at FinishAnalysis, which restores the analyze button and clears the running flag.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports jnCrystal

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub RunFrmReportAnalysis()
        ' <show | hide> the <Analyze Report> button <enabled | disabled>
        bFormAnalysisRunning = True
        lblReportAnalysis.Text = ""
        ' The running flag is set first, so Not(bFormAnalysisRunning) is False here and the button
        ' takes its hidden or disabled state; FinishAnalysis passes True to restore it.
        ShowHideAnalyzeReportButton(Not (bFormAnalysisRunning), bCommandLineHasPassedParameters)

        ' Criteria are shown only when the stored criteria string contains gConstStringSeparator
        ' and the checkbox is ticked; a criteria string without the separator gives InStr 0, so
        ' the result is False whatever the checkbox says.
        Dim bShowReportCriteria As Boolean = (InStr(Job.RunOptions.ActionsOptions.ReportGen.ReportCriteria, gConstStringSeparator) > 0) AndAlso Me.ckReportCriteriaDuringReportGeneration.Checked
        ShowHideReportCriteriaFields(True, bShowReportCriteria)

        Call clsMarsUI.BusyProgress(60, "Reading Criteria Fields...")

        Call gobjShowHideModule.InitiateParameterTab(Me, bFormAnalysisRunning, oUnhan)

        gobjFormulaHandler.InitiateFormulaSettings(Me)

        Call gobjShowHideModule.InitiateEmailTab(Me, "", objListViewAssociates)

        ' This flag is set before the report document is configured, so it stays True even when
        ' configuration fails and control jumps to FinishAnalysis.
        bReportAnalyzed = True

        Call InitiateConditionUI(Me, Job, objListViewAssociates)

        ' The branch depends only on whether the parameter list holds any entries at this point;
        ' zero entries clears the viewing flag and hides the parameters button.
        If myParameterArrayList.Count > 0 Then
            bParametersHaveBeenSetForViewing = True
            ShowHideParametersButton(Me, True)
        Else
            bParametersHaveBeenSetForViewing = False
            ShowHideParametersButton(Me, False)
        End If


        ' Both result strings are reset so that a repeated analysis does not append to the
        ' previous run's tokens.
        strFormulasFoundInReport = ""
        strFormulaValuesFoundInReport = ""
        Dim oReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing



        ' oReportDocument is a reference to the shared gReportDocument, not a separate copy, so
        ' the Close and Dispose calls further down act on the global document.
        oReportDocument = gReportDocument
        Try

            ' The temporary path is gTempFolderUnique plus the file name taken from the evaluated
            ' report location.
            ConfigureCrystalReportDocument(Me, Job, oReportDocument, strLicenseUserName, strLicenseInstanceKey, strLicenseKey,
                                           gTempFolderUnique & "\" & getFileNameOrFolderName(stringGetRealTimeEvaluationValue(stringEvaluate(strReportLocation)), True))

        Catch ex As System.Exception
            _ErrorHandle(My.Resources.General.UnableSetReportLocation & My.Resources.General.ErrorTheReportWillNotWork & ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, 9838, ex.StackTrace)
            ' On failure the document is dropped and the jump skips both scans and the
            ' Close/Dispose calls, but the UI restore at FinishAnalysis still runs.
            oReportDocument = Nothing
            GoTo FinishAnalysis
        End Try

        'dig for formulas
        For i = 0 To oReportDocument.DataDefinition.FormulaFields.Count - 1 Step 1
            ' Each formula's body text adds at most one token, from the first branch that matches,
            ' so branch order matters where patterns overlap; for example, one formula matching
            ' "{ParameterField*}" and one matching nothing leave the string as
            ' "|{ParameterField*}".
            Dim oParameter As String = CStr(oReportDocument.DataDefinition.FormulaFields.Item(i).Text)
            ' <plain text> 
            If oParameter Like gConst_PlainText Then
                strFormulasFoundInReport = strFormulasFoundInReport & "|" + gConst_PlainText
            ElseIf oParameter Like "{ParameterField*}" Then
                ' "{ParameterField*}" 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & "{ParameterField*}"
            ElseIf oParameter Like gConstUserCommand Then
                ' <earlier command> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" + gConstUserCommand
            ElseIf oParameter Like "<user parm*>" Then
                ' <user parm* ...> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & "<user parm*>"
            ElseIf oParameter Like gConstastNow Then
                ' <as at now> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastNow
            ElseIf oParameter Like gConstastContinuousDate Then
                ' <as at continuous date> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastContinuousDate
            ElseIf oParameter Like gConstPeriodParameter Then
                ' <period parameter> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstPeriodParameter
            ElseIf oParameter Like gConstastToday Then
                ' <as at today> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastToday
            ElseIf oParameter Like gConstastYesterday Then
                ' <as at yesterday> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastYesterday
            ElseIf oParameter Like gConstAsAtAbs Then
                ' <as at absolute date> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstAsAtAbs
            ElseIf oParameter Like gConstastBeginThisWeek Then
                ' <as at the beginning of this week > 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastBeginThisWeek
            ElseIf oParameter Like gConstastEndThisWeek Then
                ' <as at the end of this week> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastEndThisWeek
            ElseIf oParameter Like gConstastBeginThisMth Then
                ' <as at the beginning of this month> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastBeginThisMth
            ElseIf oParameter Like gConstastEndThisMth Then
                ' <as at the end of this month > 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastEndThisMth
            ElseIf oParameter Like gConstastBeginThisQtr Then
                ' <as at the beginning of this quarter>                 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastBeginThisQtr
            ElseIf oParameter Like gConstastEndThisQtr Then
                ' <as at the end of this quarter>                               
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastEndThisQtr
            ElseIf oParameter Like gConstastBeginThisYr Then
                ' <as at the beginning of this year> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastBeginThisYr
            ElseIf oParameter Like gConstastEndThisYr Then
                ' <as at the end of this year> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstastEndThisYr
            ElseIf oParameter Like gConstBlankParameter Then
                ' <use blank parameter> or <use blank parameter (value)> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstBlankParameter
            ElseIf oParameter Like gConstDatabaseQuery Then
                ' <database query> OR <database query value="">
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstDatabaseQuery
            ElseIf oParameter Like gConstDatabaseQueryValue Then
                ' This branch is reached only when the text did not already match
                ' gConstDatabaseQuery in the branch above.
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstDatabaseQueryValue
            ElseIf oParameter Like gConstPreSetDateParameter Then
                ' <pre-set date range parameter> 
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstPreSetDateParameter
            ElseIf oParameter Like gConstCacheLookupValue Then
                strFormulasFoundInReport = strFormulasFoundInReport & "|" & gConstCacheLookupValue
            End If
        Next

        'dig for parameters
        For i = 0 To oReportDocument.DataDefinition.FormulaFields.Count - 1 Step 1
            ' <file layer name>
            Dim oParameter As String
            Try
                ' This second pass matches the formula's Name rather than its Text, and a failure
                ' on one formula is reported without stopping the loop.
                oParameter = CStr(oReportDocument.DataDefinition.FormulaFields.Item(i).Name)
                If oParameter Like gConstFTPLayerName Then
                    strFormulaValuesFoundInReport = strFormulaValuesFoundInReport & "|" & "<file layer name>" & "|" & CStr(oReportDocument.DataDefinition.FormulaFields.Item(i).Text)
                End If
            Catch ex As Exception
                _ErrorHandle(ex.Message, -2115721732, Reflection.MethodBase.GetCurrentMethod.Name, 10002, ex.StackTrace)
            End Try

        Next

        ' An empty token string means no formula text matched any pattern, so the parameter
        ' section is hidden instead of building the grid.
        If Trim(strFormulasFoundInReport) = "" Then
            _ErrorHandle("No cascading parameters in report", -1005701592, Reflection.MethodBase.GetCurrentMethod.Name, 10020, "")
            ShowHideParameter(Me, False)
        Else
            lblReportAnalysis.Text = gConstAnalyzing
            ' DoEvents lets the label repaint before the grid initialization, which may take a
            ' while.
            Application.DoEvents()
            Try
                Call InitiateFormulaValueGrid(Me, Job)
            Catch ex As System.Exception
                _ErrorHandle(ex.Message, -1005701592, Reflection.MethodBase.GetCurrentMethod.Name, 10051, ex.StackTrace)
            End Try
        End If

        'make sure it does not have criteria fields on its own

        ShowHideReportCriteriaFields(True, bShowReportCriteria)

        ' Progress is reported as nearly complete before the final cleanup.
        Call clsMarsUI.BusyProgress(99, "Of  Tasks Complete...", True)
        Call clsMarsUI.BusyProgress(, "Finalising Settings...", True)

        ' Closing and disposing here releases the shared global document; GC.Collect then asks the
        ' runtime to reclaim the freed objects.
        oReportDocument.Close()
        oReportDocument.Dispose()
        GC.Collect()

' This label is reached both after a normal run and from the configuration failure, so these
' restore steps always run.
FinishAnalysis:
        ShowHideAnalyzeReportButton(True, bCommandLineHasPassedParameters)
        bFormAnalysisRunning = False
        ShowHideMonitorOptions(__frmJobLoading)
    End Sub
End Class
