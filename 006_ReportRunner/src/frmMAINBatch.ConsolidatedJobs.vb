' Copies the settings of the shared CurrentConsolidatedJob into this form's controls when an
' existing job is opened; a new job leaves the controls as they are.
Imports DevComponents.DotNetBar
Imports Report_Runner.ReportsRunnerModule
Imports Microsoft.Win32
Imports Report_Runner.XMLDatabaseMapping

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public Sub LoadJobRecord(bIsNew As Boolean)

        ' Only existing jobs are loaded; passing True does nothing at all.
        If bIsNew = False Then
            If CurrentConsolidatedJob.bConsolidate Then
                Me.rbConsolidate.Value = True
            Else
                Me.Radio_Separate.Value = True
            End If

            ' Any grouping other than exactly "report" selects grouping by recipient.
            If CurrentConsolidatedJob.strConsolidateGrouping = "report" Then
                Me.rbConsolidateGroupedReport.Value = True
            Else
                Me.rbConsolidateGroupedRecipient.Value = True
            End If

            ' The loop looks up the display name for the stored destination code; if no code
            ' matches, the combo box text stays unchanged.
            For iDest As Integer = 0 To ReportRunner.jnCrystalDestinationTypes.Count - 1
                If ReportRunner.jnCrystalDestinationTypes(iDest).Code = CurrentConsolidatedJob.CrystalReports.CrystalDestinationType Then
                    Me.cbCrystalDestination.Text = ReportRunner.jnCrystalDestinationTypes(iDest).Name
                End If
            Next
            Me.txtOUTPUT_EMAIL_SUBJECT.Text = CurrentConsolidatedJob.strEmailSubject

            If CurrentConsolidatedJob.Filters.FilterCurrentSelection Then
                Me.UltraOptionSet1.CheckedIndex = 0
            Else
                ' The radio set's change handler is called directly with no event argument, so its
                ' logic runs instead of an index being set.
                Me.UltraOptionSet1_CheckedChanged(Me, Nothing)
            End If

            Me.txtINPUT_CR_FILE_NAME_OUTPUT_FILENAME.Text = CurrentConsolidatedJob.OutputFileNameWithoutExtension
            Me.rcboOutput_Type.Text = CurrentConsolidatedJob.CrystalReports.OutputFileTypeCode

            ' Appending "" turns a null value into a string before Val, which reads leading
            ' digits: "5 pages" gives 5 and non-numeric text gives 0.
            Me.spnCrystal_Top_N_Pages_Output.Value = Val(CurrentConsolidatedJob.Crystal_Top_N_Pages_To_Output & "")
        End If
    End Sub
End Class
