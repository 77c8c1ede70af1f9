' Drives the report viewer's automatic refresh, with a countdown and an optional buzzer when
' refreshed output changes. jnSetReportRefresh checks the interval, sets up the toolbar, refreshes
' once and starts TimerAutoRefreshReport; each tick then counts down or refreshes at zero. The
' settled interval is kept in strRefreshMinutesStaticAmount for the tick's label, and the buzzer
' check keeps the previous refresh's PDF in strPreviousTempFileForBuzzerCheck as its baseline.
' Text comparisons are case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports Report_Runner.Crystal_Reports_MODULE
Imports Report_Runner.jnCrystal
Imports Report_Runner.jnForms
Imports Report_Runner.MyApplication.modLibrary
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Windows.Forms

Partial Public Class frmCrystalViewer
    Inherits Office2007Form

    Friend Sub jnSetReportRefresh(Optional ByVal strRefreshValue As String = "0")

        ' True when the caller passed an explicit non-"0" interval; that value then skips the
        ' minimum and numeric checks below.
        Dim bTempRefresh As Boolean = False

        If strRefreshValue <> "0" Then

            bTempRefresh = True

        End If

        Try

            ' And binds tighter than Or, so this exits when right-click auto refresh is off, or
            ' when the viewer is enabled and no explicit interval was given.
            If bEnableViewerRightClickAutoRefresh = False Or CrystalReportViewer1.Enabled = True And strRefreshValue = "0" Then

                Exit Sub

            End If

            If strRefreshValue = "0" Then

                ' With no explicit interval, a stored setting is read from the registry,
                ' defaulting to "0" (off).
                strRefreshValue = Trim(CStr(My.Computer.Registry.GetValue("", "", "0")))

            End If

            If bTempRefresh = False Then

                If strRefreshValue <> "0" And IsNumeric(strRefreshValue) Then

                    Dim intRefreshValue As Integer

                    If CInt(strRefreshValue) >= jnCrystal.pCrystalRefreshMinimum Then

                        If CInt(strRefreshValue) >= 60 Then

                            Dim strMessage As String = ""
                            ' CInt rounds halves to even, so 90 gives 2 and 150 also gives 2.
                            intRefreshValue = CInt(Math.Round(CInt(CInt(strRefreshValue) / 60)))
                            ShowNotification(strMessage & intRefreshValue.ToString() & "")

                        Else

                            ShowNotification("" & strRefreshValue & "")

                        End If

                    Else

                        ' Values below the configured minimum are raised to it, so a stored 1 with
                        ' a minimum of 5 runs every 5.
                        intRefreshValue = jnCrystal.pCrystalRefreshMinimum
                        strRefreshValue = intRefreshValue.ToString()
                        ShowNotification("" & strRefreshValue & "" & strRefreshValue & "")

                    End If

                Else

                    ' Blank or non-numeric settings turn auto refresh off.
                    strRefreshValue = "0"

                End If

            End If

            If strRefreshValue = "0" Then

                TimerAutoRefreshReport.Enabled = False
                TimerAutoRefreshReport.Stop()
                jnToolbarActiveRefreshTime.Text = ""

            Else

                ' While auto refresh runs, the viewer's own refresh button is hidden.
                jnToolbarAutoRefresh.Checked = True
                TimerRefreshHighlight.Stop()
                TimerRefreshHighlight.Enabled = False
                jnToolbarActiveRefreshTime.Text = ""
                CrystalReportViewer1.ShowRefreshButton = False

                ' Export, print and group tree buttons are hidden and the interval menu is reset
                ' to its 10 entry only when the toolbar is not locked.
                If Not jnCrystal.pCrystalViewerToolbarLocked Then

                    CrystalReportViewer1.ShowExportButton = False
                    CrystalReportViewer1.ShowPrintButton = False
                    CrystalReportViewer1.ShowGroupTreeButton = False
                    jnToolbarRefreshInterval01.Checked = False
                    jnToolbarRefreshInterval05.Checked = False
                    jnToolbarRefreshInterval10.Checked = True
                    jnToolbarRefreshInterval15.Checked = False
                    jnToolbarRefreshInterval30.Checked = False
                    jnToolbarRefreshInterval60.Checked = False
                    jnToolbarAutoRefreshInterval.Text = jnToolbarRefreshInterval10.Text

                End If

                ' Uses > 60 while the notification uses >= 60, so 60 takes the else branch: 9
                ' minutes and 60 seconds for 10, and 59 and 60 for 60. A value of 120 gives 119
                ' minutes and 60 seconds.
                If CInt(strRefreshValue) > 60 Then

                    ' The countdown starts one minute short with 60 seconds, matching the tick,
                    ' which counts seconds from 60 down.
                    intMinutesInit = CInt(strRefreshValue) - 1

                    intSecondsInit = 60

                Else

                    intMinutesInit = CInt(strRefreshValue) - 1
                    intSecondsInit = 60

                End If

                ' Refreshes once immediately, before the timer starts counting.
                Me.jnButtonToolbarRefresh_Click()

                TimerAutoRefreshReport.Interval = intTimerInterval

                TimerAutoRefreshReport.Enabled = True

                TimerAutoRefreshReport.Start()

            End If

        Catch ex As Exception

            ' A failure, such as CInt on a non-numeric explicit value, is logged and auto refresh
            ' is treated as off.
            Dim bLogged As Boolean = WriteLog("" & strRefreshValue & "" & ex.Message)
            strRefreshValue = "0"

        End Try

        ' Runs on every path that gets past the early exit, so the tick's label falls back to
        ' blank when the result is "0".
        strRefreshMinutesStaticAmount = strRefreshValue

    End Sub

    Private Sub TimerAutoRefreshReport_Tick(sender As System.Object, e As System.EventArgs)

        Dim strMinutes As String
        Dim strSeconds As String

        ' At zero the report refreshes instead of counting down further.
        If intMinutes = 0 And intSeconds = 0 Then

            Me.jnButtonToolbarRefresh_Click()

            ' The viewer is re-enabled before RefreshReport is called.
            CrystalReportViewer1.Enabled = True

            CrystalReportViewer1.RefreshReport()

            ' The refreshed report is exported to a fresh temp PDF and compared with the last one;
            ' any difference sounds the buzzer.
            If jnCrystal.pCrystalBuzzIfReportChangesDuringRefresh Then

                Dim strSubTempReportPDF As String = Get_Temp_ReportFullPath()

                Call My_Crystal_Export_To_File(CType(CrystalReportViewer1.ReportSource, ReportDocument), ExportFormatType.PortableDocFormat, strSubTempReportPDF)

                If Not FilesMatch(strSubTempReportPDF, strPreviousTempFileForBuzzerCheck) Then

                    jnMedia.Sound_Play(jnMedia.Sound_Alert_Buzzer)

                End If

                ' The previous PDF is deleted and the new one becomes the baseline for the next
                ' refresh.
                Dim DeleteFile As Boolean = FileDelete(strPreviousTempFileForBuzzerCheck)
                strPreviousTempFileForBuzzerCheck = strSubTempReportPDF

                Exit Sub

            End If

        Else

            ' Seconds run from 60 down to 1. At 1 they wrap to 60 and a minute is taken, except in
            ' the last minute, where they reach 0 and the next tick refreshes.
            If intSeconds > 1 Then

                intSeconds = intSeconds - 1

            ElseIf intMinutes <= 0 Then

                intMinutes = 0
                intSeconds = 0

            ElseIf intSeconds <= 1 Then

                intMinutes = intMinutes - 1
                intSeconds = 60

            End If

            ' Shows the minute in progress, so 9 minutes 30 seconds reads as 10.
            strMinutes = (intMinutes + 1).ToString()

            ' Pads single-digit seconds, so 5 shows as "05".
            If intSeconds < 10 Then

                strSeconds = "0" & intSeconds.ToString()

            Else

                strSeconds = intSeconds.ToString()

            End If

            ' With design locked, minutes are shown while a whole minute remains, then seconds for
            ' the last minute.
            If jnCrystal.pCrystalDesignLocked Then

                If intMinutes >= 1 Then

                    jnToolbarActiveRefreshTime.Text = "" & strMinutes & ""

                Else

                    jnToolbarActiveRefreshTime.Text = "" & strSeconds & ""

                End If

            ElseIf strRefreshMinutesStaticAmount = "0" Then

                jnToolbarActiveRefreshTime.Text = ""

            Else

                jnToolbarActiveRefreshTime.Text = "" & strRefreshMinutesStaticAmount & ""

            End If

            ' Forces a repaint so the label updates on every tick.
            Me.Update()

        End If

    End Sub

    Private Sub JnButtonAlerts_Click(sender As System.Object, e As System.EventArgs)

        ' Print buttons are hidden on the current report before the alerts file is copied.
        jnCrystal.PrintButtons_Hide(CType(CrystalReportViewer1.ReportSource, ReportDocument))

        If Trim(jnCrystal.strAlertsSave) <> "" Then

            ' A saved alerts path, when set, is the copy source and the fallback copy below is
            ' skipped.
            FileCopy(jnCrystal.strAlertsSave, "")

            Exit Sub

        End If

        FileCopy("", "")

    End Sub

End Class
