' Handles the viewer form's export button, zoom changes and activation. The export handler
' disables the form's controls when _IsFormAlreadyOpen is true, passes the report source and a
' file name to the export dialog, then re-enables the controls. Activation can exit the
' application during command-line runs.
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Imports CrystalDecisions.Windows.Forms

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub JnButtonControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonControl1.Click

        ' Reading this once makes the re-enable step at the end match the disable step, even if
        ' the state changes while the dialog is open.
        Dim bFormInFocus As Boolean = _IsFormAlreadyOpen(Me)

        If (bFormInFocus) Then

            UpdateControls(False, Me, Nothing)

        End If

        With frmCrystalExport

            .pstrExportFileName = msFileNameOnly(Me.Text)
            .pcryRpt = CrystalReportViewer.ReportSource
            SetOpacity(Me, intOpacity)
            Dim result As DialogResult = .ShowDialog(Me)
            ' ShowDialog blocks until the dialog closes, so Dispose runs only after the export is
            ' finished.
            .Dispose()
            SetOpacity(Me, 0.0)

            cCOMMONROUTINES.Sleep(1000)


        End With
        If (bFormInFocus) Then

            UpdateControls(True, Me, Nothing)

            Call SetFormToTopLeft(Me)

        End If

    End Sub

    Private Sub CrystalReportViewer_ViewZoom(ByVal source As Object, ByVal e As CrystalDecisions.Windows.Forms.ZoomEventArgs) Handles CrystalReportViewer.ViewZoom
        ' Keeps the viewer's current zoom value in form fields, together with a flag showing it
        ' has changed.
        intZoomValue = e.CurrentZoomValue
        bZoomValueChanged = True
    End Sub

    Private Sub frmCrystalViewer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated



        If (Me.WindowState <> FormWindowState.Maximized) Then

            If (gclsRUNOPTIONS.gbRunningCommandLine) Then

                ' An Integer compared with Nothing is compared with 0, so this branch runs only
                ' when the auto-close minutes setting is non-zero.
                If (intEnableAutoCloseViewerWindowsAtHowManyMinutes <> Nothing) Then

                    If Not _IsFormAlreadyOpen(Me) Then

                        GoToExitApplication()

                        Call SetFormToTopLeft(Me)

                    End If

                End If

            End If

        End If


    End Sub

End Class
