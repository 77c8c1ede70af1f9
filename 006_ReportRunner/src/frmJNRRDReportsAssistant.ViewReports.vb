' Handles the View button of the reports assistant form. It first counts which of four report tick
' boxes are set, then shows a progress window sized to that count. It then runs each selected
' Crystal report in turn through jnCrystal. Every value reaches a report through shared members of
' jnCrystal (record selection, parameters, file name and window title), so each block must assign
' them before it calls RunReportAndOpenViewerWindow. Numbers come from
' ComponentRegistry.SettingsReader.GetFlag and texts from
' ComponentRegistry.ResourceStrings.GetString, both looked up by number, and the progress window
' stays open across the runs until the Finally block.
Imports System.Security.Principal
Imports System.Data.SqlClient
Imports System.Text
Imports Report_Runner.jnEnumeration
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports DevComponents.Editors
Imports DevComponents.Tree
Imports Newtonsoft.Json
Imports SX
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports Singletons

Partial Public Class frmJNRRDReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "FROM EXPORT DLL"

    ''' <summary>
    ''' Runs each ticked report in turn, from the first to the fourth. Nothing is passed to
    ''' jnCrystal.RunReportAndOpenViewerWindow, so every value it needs must be on jnCrystal before that call.
    ''' </summary>
    Private Sub JnButtonView_Click(sender As Object, e As EventArgs)

        ' c is the running count of reports started. It begins at a settings flag, and each run
        ' block below adds another flag to it before writing it to the bar's Value.
        Dim c As Integer = ComponentRegistry.SettingsReader.GetFlag(22408)
        ' f is the planned total. It starts from a flag and grows by one flag amount for each tick
        ' box whose state matches its setting. For example, if f starts at 0 and two boxes match,
        ' each adding 1, then f is 2 and becomes the bar's Maximum.
        Dim f As Integer = ComponentRegistry.SettingsReader.GetFlag(22412)

        ' Each box becomes 1 or 0 and is compared with its own flag, so configuration decides
        ' whether a ticked or an unticked box counts.
        If If(Me.CheckBoxMaster.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22416) Then
            f += ComponentRegistry.SettingsReader.GetFlag(22420)
        End If

        If If(Me.CheckBoxDatabaseXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22424) Then
            f += ComponentRegistry.SettingsReader.GetFlag(22428)
        End If

        If If(Me.CheckBoxFieldsXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22432) Then
            f += ComponentRegistry.SettingsReader.GetFlag(22436)
        End If

        If If(Me.CheckBoxFormulasXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22440) Then
            f += ComponentRegistry.SettingsReader.GetFlag(22444)
        End If

        ' When f is below the threshold flag, no progress window appears and no report runs.
        If f >= ComponentRegistry.SettingsReader.GetFlag(22448) Then
            ' Visible and Enabled are read from flags, with any non-zero value meaning True.
            My.Forms.frmProgress.ProgressBarItem1.Visible = ComponentRegistry.SettingsReader.GetFlag(22452) <> 0
            My.Forms.frmProgress.ProgressBarItem1.Text = ComponentRegistry.ResourceStrings.GetString(141204)
            My.Forms.frmProgress.ProgressBarItem1.Minimum = ComponentRegistry.SettingsReader.GetFlag(22456)
            My.Forms.frmProgress.ProgressBarItem1.Value = ComponentRegistry.SettingsReader.GetFlag(22460)
            ' Maximum takes the total counted above, while Minimum and the starting Value come
            ' from flags.
            My.Forms.frmProgress.ProgressBarItem1.Maximum = f
            My.Forms.frmProgress.Enabled = ComponentRegistry.SettingsReader.GetFlag(22464) <> 0
            My.Forms.frmProgress.Show()
        Else
            ' This Return comes before the Try, so the Finally block does not run for this path
            ' and the progress window, never shown here, is left alone.
            jnFunctions.jnMsgBoxOKInformation(ComponentRegistry.ResourceStrings.GetString(141211))
            Return
        End If

        Try

        ' Record selection is chosen once, before any report, and stays on jnCrystal for all four
        ' runs. The single-report form puts strSingleReportKey after a fixed text, and the
        ' filtered form puts strFilteredReportsKeys between two texts. If none of the three radio
        ' buttons is checked, the property keeps whatever value it already held.
        If Me.RadioButtonSelectedReport.Checked Then
            jnCrystal.pCrystalRecordSelection = ComponentRegistry.ResourceStrings.GetString(161958) & strSingleReportKey
        ElseIf Me.RadioButtonFilteredReports.Checked Then
            jnCrystal.pCrystalRecordSelection = ComponentRegistry.ResourceStrings.GetString(162021) & strFilteredReportsKeys & ComponentRegistry.ResourceStrings.GetString(162088)
        ElseIf Me.RadioButtonAllReports.Checked Then
            ' An empty string is assigned rather than leaving the property untouched, so a
            ' selection set by an earlier click does not carry into an all-reports run.
            jnCrystal.pCrystalRecordSelection = ""
        End If

        ' i is declared once and reused by every block. It carries the bar's Maximum into the
        ' progress text.
        Dim i As Integer

        If If(Me.CheckBoxMaster.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22468) Then
            ' The counter advances before it is shown, so both the text and the bar count this
            ' report as started.
            c += ComponentRegistry.SettingsReader.GetFlag(22472)
            My.Forms.frmProgress.LabelXProgress.Text = ComponentRegistry.ResourceStrings.GetString(162091)
            Dim progressBar As ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim prefix As String = ComponentRegistry.ResourceStrings.GetString(141353)
            Dim current As String = CStr(c)
            Dim separator As String = ComponentRegistry.ResourceStrings.GetString(112649)
            ' i is read from the bar before c is written to its Value. The text therefore pairs the new count with the bar's existing value.
            i = My.Forms.frmProgress.ProgressBarItem1.Maximum
            ' With c at 1 and Maximum at 3, the text is the prefix text, then "1", then the
            ' separator text, then "3".
            progressBar.Text = prefix & current & separator & CStr(i)
            My.Forms.frmProgress.ProgressBarItem1.Value = c
            ' Refresh and DoEvents let the progress window paint its new label, text and value
            ' before the report is started.
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()
            ' The reset runs before any of this report's jnCrystal values are assigned. Moving it
            ' below the assignments would apply it to values already set for this report.
            Me.ResetViewerSettingsForNextReport()

            ' Each of the eight option boxes sets the matching parameter, 1 to 8, to one of two
            ' texts. The same pair of texts is used for every yes/no choice in this method.
            If If(Me.CheckBoxShowSummary.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22476) Then
                jnCrystal.pCrystalParm1 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm1 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowStatistics.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22480) Then
                jnCrystal.pCrystalParm2 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm2 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowRecordSelection.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22484) Then
                jnCrystal.pCrystalParm3 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm3 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowGroupRecordSelection.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22488) Then
                jnCrystal.pCrystalParm4 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm4 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowTables.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22492) Then
                jnCrystal.pCrystalParm5 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm5 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowFormulas.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22496) Then
                jnCrystal.pCrystalParm6 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm6 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowParameters.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22500) Then
                jnCrystal.pCrystalParm7 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm7 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowObjects.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22504) Then
                jnCrystal.pCrystalParm8 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm8 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            ' All thirty parameter members are appended in number order, so a value's place in
            ' myParameterArrayList matches its parameter number. Parameters 9 to 30 are never
            ' assigned in this method and go in with whatever jnCrystal holds after the reset.
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm1)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm2)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm3)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm4)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm5)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm6)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm7)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm8)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm9)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm10)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm11)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm12)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm13)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm14)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm15)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm16)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm17)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm18)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm19)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm20)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm21)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm22)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm23)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm24)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm25)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm26)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm27)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm28)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm29)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm30)

            ' The path is the app data folder joined directly to a resource text. No separator is
            ' added here, so one of the two must supply it.
            jnCrystal.pCrystalFileName = My.Application.gAppDataFolder & ComponentRegistry.ResourceStrings.GetString(162146)
            jnCrystal.pCrystalWindowTitle = ComponentRegistry.ResourceStrings.GetString(162211)

            'Call crystal report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If

        ' This test reads a different flag from the counting test for the same box, so the bar's
        ' Maximum matches the number of runs only when those settings agree.
        If If(Me.CheckBoxDatabaseXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22508) Then
            c += ComponentRegistry.SettingsReader.GetFlag(22512)
            My.Forms.frmProgress.LabelXProgress.Text = ComponentRegistry.ResourceStrings.GetString(162274)
            Dim progressBar As ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim prefix As String = ComponentRegistry.ResourceStrings.GetString(141353)
            Dim current As String = CStr(c)
            Dim separator As String = ComponentRegistry.ResourceStrings.GetString(112649)
            ' From here down to the report call, each block follows the same progress steps as the
            ' first one, with its own label text.
            i = My.Forms.frmProgress.ProgressBarItem1.Maximum
            progressBar.Text = prefix & current & separator & CStr(i)
            My.Forms.frmProgress.ProgressBarItem1.Value = c
            ' The first report block doesn't set the window's Enabled. This one and the later ones do,
            ' before the window is refreshed.
            My.Forms.frmProgress.Enabled = ComponentRegistry.SettingsReader.GetFlag(22516) <> 0
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()
            ' This report sets no parameters and adds nothing to myParameterArrayList. It passes
            ' only the shared record selection, a file name and a title, plus whatever the reset
            ' leaves on jnCrystal.
            Me.ResetViewerSettingsForNextReport()

            ' File name and title are the last values set before the call, and they replace those
            ' left by any earlier report in this click.
            jnCrystal.pCrystalFileName = My.Application.gAppDataFolder & ComponentRegistry.ResourceStrings.GetString(162323)
            jnCrystal.pCrystalWindowTitle = ComponentRegistry.ResourceStrings.GetString(162404)

            'Call crystal report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If

        ' This report follows the same pattern as the one before, with no parameters of its own
        ' and only a file name and title set.
        If If(Me.CheckBoxFieldsXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22520) Then
            c += ComponentRegistry.SettingsReader.GetFlag(22524)
            My.Forms.frmProgress.LabelXProgress.Text = ComponentRegistry.ResourceStrings.GetString(162481)
            Dim progressBar As ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim prefix As String = ComponentRegistry.ResourceStrings.GetString(141353)
            Dim current As String = CStr(c)
            Dim separator As String = ComponentRegistry.ResourceStrings.GetString(112649)
            i = My.Forms.frmProgress.ProgressBarItem1.Maximum
            progressBar.Text = prefix & current & separator & CStr(i)
            My.Forms.frmProgress.ProgressBarItem1.Value = c
            My.Forms.frmProgress.Enabled = ComponentRegistry.SettingsReader.GetFlag(22528) <> 0
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()
            Me.ResetViewerSettingsForNextReport()

            jnCrystal.pCrystalFileName = My.Application.gAppDataFolder & ComponentRegistry.ResourceStrings.GetString(162526)
            jnCrystal.pCrystalWindowTitle = ComponentRegistry.ResourceStrings.GetString(162601)

            'Call crystal report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If

        ' The formulas report is the last block and sets its own three parameters after the reset.
        If If(Me.CheckBoxFormulasXREF.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22532) Then
            c += ComponentRegistry.SettingsReader.GetFlag(22536)
            My.Forms.frmProgress.LabelXProgress.Text = ComponentRegistry.ResourceStrings.GetString(162674)
            Dim progressBar As ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim prefix As String = ComponentRegistry.ResourceStrings.GetString(141353)
            Dim current As String = CStr(c)
            Dim separator As String = ComponentRegistry.ResourceStrings.GetString(112649)
            i = My.Forms.frmProgress.ProgressBarItem1.Maximum
            progressBar.Text = prefix & current & separator & CStr(i)
            My.Forms.frmProgress.ProgressBarItem1.Value = c
            My.Forms.frmProgress.Enabled = ComponentRegistry.SettingsReader.GetFlag(22540) <> 0
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()
            Me.ResetViewerSettingsForNextReport()

            ' Parameter 1 picks a grouping text from two radio buttons. If neither is checked,
            ' Parameter 1 keeps whatever value the reset left.
            If Me.RadioButtonGroupByFormulaName.Checked Then
                jnCrystal.pCrystalParm1 = ComponentRegistry.ResourceStrings.GetString(162723)
            ElseIf Me.RadioButtonGroupByFormulaText.Checked Then
                jnCrystal.pCrystalParm1 = ComponentRegistry.ResourceStrings.GetString(162748)
            End If

            ' Parameters 2 and 3 use the same two yes/no texts as the first report.
            If If(Me.CheckBoxShowFormulaText.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22544) Then
                jnCrystal.pCrystalParm2 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm2 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            If If(Me.CheckBoxShowOnlyMultiples.Checked, 1, 0) = ComponentRegistry.SettingsReader.GetFlag(22548) Then
                jnCrystal.pCrystalParm3 = ComponentRegistry.ResourceStrings.GetString(162126)
            Else
                jnCrystal.pCrystalParm3 = ComponentRegistry.ResourceStrings.GetString(162135)
            End If

            ' The same thirty-entry order is used as in the first report. Parameters 4 to 30 are
            ' not assigned in this block and go in as jnCrystal holds them.
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm1)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm2)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm3)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm4)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm5)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm6)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm7)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm8)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm9)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm10)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm11)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm12)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm13)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm14)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm15)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm16)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm17)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm18)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm19)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm20)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm21)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm22)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm23)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm24)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm25)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm26)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm27)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm28)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm29)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm30)

            ' This report's file name and title replace the ones left by the previous report just
            ' before the call.
            jnCrystal.pCrystalFileName = My.Application.gAppDataFolder & ComponentRegistry.ResourceStrings.GetString(162773)
            jnCrystal.pCrystalWindowTitle = ComponentRegistry.ResourceStrings.GetString(162852)

            'Call crystal report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If

        Finally
        ' After the last ticked report, the progress window is closed and then disposed. These
        ' calls are in a Finally block, so an exception from any report does not skip them. The
        ' early return above skips them.
        My.Forms.frmProgress.Close()
        ' Close runs first and Dispose after it. Because My.Forms gives out a new instance once
        ' the old one is disposed, the next click starts with a fresh progress window.
        My.Forms.frmProgress.Dispose()
        End Try

    End Sub

#End Region


End Class
