' Prepares the job form when it loads. It fills the destination-type and file-format combo boxes
' from the ReportRunner code tables, giving each item an icon chosen by its code, then applies
' layouts, tooltips and tab hiding. It next decides whether the "JB" destination should wait for
' an SSIS check, makes the other items visible, and loads the action and database tabs for the job
' stored in jnGlobals.gAppJobsStore under the form's Tag. bIsLoadingDropDowns is set True while
' the combos are filled and cleared afterwards.
Imports Report_Runner.ReportRunner
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports Singletons
Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub frmJob_Load(sender As System.Object, e As System.EventArgs)
        Me.Text = StringResources.GetString(332163)

        ' Makes the Save button the starting button and clears both button markers, so no earlier
        ' button state carries into this load.
        iButtonSaveFTPTwitterButtonStart = Me.iButtonSave
        Me.iButtonSaveFTPTwitter.ButtonStart = ""
        strLastButton = ""

        Me.BottomLeftContent.Visible = False


        bIsLoadingDropDowns = True


        ' Items are added in array order, so combo item i always matches
        ' jnCrystalDestinationTypes(i); the visibility loop further down depends on this
        ' alignment. A code with no matching Case still gets an item, but without an image.
        For i As Integer = 0 To ReportRunner.jnCrystalDestinationTypes.Length - 1
            Dim iItem As New DevComponents.Editors.ComboItem
            iItem.Text = ReportRunner.jnCrystalDestinationTypes(i).Name

            Select Case ReportRunner.jnCrystalDestinationTypes(i).Code
                Case "FD"
                    iItem.Image = Me.c16x16_Folder.Images(0)
                Case "PF"
                    iItem.Image = Me.c16x16_PrinterInvoice.Images(0)
                Case "PRT"
                    iItem.Image = Me.c16x16_PrinterInvoice.Images(0)
                Case "EM"
                    iItem.Image = Me.c16x16_EmailInvoice.Images(0)
                Case "MO"
                    iItem.Image = Me.c16x16_EmailInvoice.Images(0)
                Case "CAT"
                    iItem.Image = Me.c16x16_cat.Images(0)
                Case "HQ"
                    iItem.Image = Me.c16x16_Preview.Images(8)
                Case "EOD"
                    iItem.Image = Me.c16x16_Holding.Images(0)
                Case "JB"
                    iItem.Image = Me.c16x16_SQL.Images(0)
                Case "NS"
                    iItem.Image = Me.c16x16_net.Images(0)
                Case "LD"
                    iItem.Image = Me.c16x16_net.Images(14)
                Case "FTP"
                    iItem.Image = Me.c16x16_net.Images(17)

            End Select

            Me.cmbExportDestinationType.Items.Add(iItem)
        Next
        ' Adds the format items in array order, so item i matches jnCrystalFormatTypes(i) for the
        ' later visibility loop. Several codes share one icon, and any unlisted code gets no
        ' image.
        For i As Integer = 0 To ReportRunner.jnCrystalFormatTypes.Length - 1
            Dim iItem As New DevComponents.Editors.ComboItem
            iItem.Text = ReportRunner.jnCrystalFormatTypes(i).Name

            Dim strCode As String = ReportRunner.jnCrystalFormatTypes(i).Code

            Select Case strCode
                Case "XLS8"
                    iItem.Image = Me.c16x16_reports.Images(4)
                Case "XLS8D"
                    iItem.Image = Me.c16x16_reports.Images(4)
                Case "XLS8DAT"
                    iItem.Image = Me.c16x16_reports.Images(4)
                Case "XLS8NO"
                    iItem.Image = Me.c16x16_reports.Images(4)
                Case "XLSMS"
                    iItem.Image = Me.c16x16_reports.Images(7)
                Case "XLSOLESL"
                    iItem.Image = Me.c16x16_reports.Images(36)
                Case "RTF"
                    iItem.Image = Me.c16x16_reports.Images(9)
                Case "RPT"
                    iItem.Image = Me.c16x16_reports.Images(0)
                Case "PDF"
                    iItem.Image = Me.c16x16_reports.Images(2)
                Case "HTML"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML1"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML12"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML1S"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML2"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML2S"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML3"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML32"
                    iItem.Image = Me.c16x16_reports.Images(10)
                Case "HTML4S"
                    iItem.Image = Me.c16x16_reports.Images(10)
                ' Listing several codes in one Case gives all four of them the same icon.
                Case "WMX", "WMF", "WMX-POST", "WMF-POST"
                    iItem.Image = Me.c16x16_reports.Images(25)
                Case "TIFF", "TIF"
                    iItem.Image = Me.c16x16_reports.Images(1)
                Case "DOC"
                    iItem.Image = Me.c16x16_reports.Images(6)
                Case "PPT97to2003"
                    iItem.Image = Me.c16x16_reports.Images(8)
                Case "XML"
                    iItem.Image = Me.c16x16_reports.Images(24)
                Case "TXT"
                    iItem.Image = Me.c16x16_reports.Images(26)
                End Select

            Me.cmbExportFileFormat.Items.Add(iItem)

        Next

        bIsLoadingDropDowns = False

        aXtraTabControl1.SelectedTab = pgFiles

        Call jnGlobals.LoadTheLayouts(Me)

        SuperTooltip1.SetSuperTooltip(Me.cmbExportFileFormat, jnGlobals.jnReportRunnerJobWizardTooltips.ReportFormats)
        SuperTooltip1.SetSuperTooltip(Me.cExportDestinationLocation, jnGlobals.jnReportRunnerJobWizardTooltips.ReportSaveLocation)
        SuperTooltip1.SetSuperTooltip(Me.txtExportDestinationLocation, jnGlobals.jnReportRunnerJobWizardTooltips.ReportSaveLocation)

        HideTabs(Me)

        ' Reset before the database tab loads, which later replaces this value with that tab's
        ' result.
        dbConnValuesSelected = False

        Dim iTag As Object = False

        ' SSIS output is allowed outright for a new job or for a PDF board batch. For example, an
        ' existing job with bThisIsAPDFBoardBatch False leaves bInstallSSIS False, so the JB item
        ' is not made visible in the loop below.
        Dim bInstallSSIS As Boolean = False
        If bIsNew = True Then
            bInstallSSIS = True
        Else
            ' For an existing job, Me.Tag must be a valid key into gAppJobsStore, or this lookup
            ' fails.
            If jnGlobals.gAppJobsStore(Me.Tag).bThisIsAPDFBoardBatch = True Then
                bInstallSSIS = True
            End If
        End If

        For i As Integer = 0 To ReportRunner.jnCrystalDestinationTypes.Length - 1
            ' When SSIS is not allowed outright, the JB entry is skipped and its index kept in
            ' iTag. If the table held more than one JB code, the last index would be kept.
            If bInstallSSIS = False And ReportRunner.jnCrystalDestinationTypes(i).Code = "JB" Then
                iTag = i
            Else
                Me.cmbExportDestinationType.Items(i).Visible = True
            End If
        Next
        ' Makes every format item visible, relying on the index alignment set up while filling the
        ' combo.
        For i As Integer = 0 To ReportRunner.jnCrystalFormatTypes.Length - 1
            Me.cmbExportFileFormat.Items(i).Visible = True
        Next

        ' iTag starts as False rather than Nothing, so the SSIS check runs whenever bInstallSSIS
        ' is False. If no JB code exists, it receives False instead of an index.
        If bInstallSSIS = False Then
            'Check if we can create a SSIS package or not
            If iTag IsNot Nothing Then
                CheckForInstalledSQLServerSSISDestination(Me, iTag)
            End If
        End If

        bIsLoadingDropDowns = False

        ' Runs after the visibility loops, so the visibility it sets is not overwritten by them
        ' within this handler.
        ShowSpecificFormatsAndDestinationsOnly(Me)

        LoadJob_ActionTab(Me, jnGlobals.gAppJobsStore(Me.Tag))


        ' The database tab's return value decides whether connection values count as selected for
        ' this job.
        dbConnValuesSelected = LoadDataBaseDetailsTab(Me, jnGlobals.gAppJobsStore(Me.Tag))

        Dim bSchtaskEasyScheduleIsPresent As Boolean = GetTaskScheduleStatus(Me)


        Me.cbErrorLogEntries2EventLog.Checked = Me.cbErrorLogEntries2EventLog.Checked

        ' Runs last, so the service-job box is unchecked after the job's tabs have loaded,
        ' whatever they set.
        cbIsServiceJob.Checked = False

    End Sub
End Class
