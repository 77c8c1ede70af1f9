' Sets up keyboard shortcuts and startup for the Crystal Reports viewer form. KeyDown sets a
' shared flag, bControlKeyIsDown, when Control goes down, and KeyUp clears it. Every shortcut
' except the free-edition F1 message acts only while that flag is set. The shortcuts drive zoom,
' page moves, export, help, view switching and the side tool panel of CrystalReportViewer1. Load
' sizes the form, turns on KeyPreview so these key events reach the form, refreshes the viewer and
' plays a completion sound. Two small helpers align controls against the disable checkbox and
' restore the minute and second counters.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Drawing.Printing

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Dispatches on the key's name string. Branches that open a dialog or move pages clear the
    ''' flag, so the next shortcut needs a fresh Control KeyDown. The zoom and view branches leave
    ''' the flag set, so repeated presses keep acting while Control is held.
    ''' </summary>
    Private Sub frmCrystalViewer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try

            Select Case e.KeyCode.ToString

                Case "ControlKey" : bControlKeyIsDown = True

                Case "Oemplus" 'Zoom In
                    If bControlKeyIsDown Then
                        ' Zoom in has no upper clamp; each press adds modZoom to the stored level
                        ' and reapplies it.
                        intZoomValue += modZoom
                        CrystalReportViewer1.Zoom(intZoomValue)
                    End If

                Case "Subtract" 'Zoom Out
                    If bControlKeyIsDown Then
                        intZoomValue -= modZoom
                        ' Keeps the level non-negative: a level of 10 with a step of 25 would give
                        ' -15 and becomes 0.
                        If intZoomValue < 0 Then
                            intZoomValue = 0
                        End If
                        CrystalReportViewer1.Zoom(intZoomValue)
                    End If

                Case "D9" 'Go To Page
                    If bControlKeyIsDown Then

                        Dim strCustomText As String = "Enter the page number to show:"
                        Dim strTitle As String = "Go To Page"
                        Dim strNewPageNumber As String
                        ' The current page is prefilled as the default answer, so accepting it
                        ' unchanged matches the current page and the check below skips the move.
                        Dim intPageNumber As Integer = CrystalReportViewer1.GetCurrentPageNumber()

                        strNewPageNumber = InputBox(
                            strCustomText,
                            strTitle,
                            intPageNumber.ToString)

                        ' Empty text from Cancel, or non-numeric or out-of-range text that makes
                        ' CInt or ShowNthPage throw, is swallowed here, and the viewer stays on
                        ' its current page.
                        Try
                            If IsNumeric(strNewPageNumber) And CInt(strNewPageNumber) <> CrystalReportViewer1.GetCurrentPageNumber() Then
                                CrystalReportViewer1.ShowNthPage(CInt(strNewPageNumber))
                            End If
                        Catch exCast As System.Exception
                        End Try

                        bControlKeyIsDown = False

                    End If

                Case "F7" 'Run Preview
                    ' ExportCrystalReport is never reached during command-line runs, even with
                    ' Control held.
                    If Not CurrentReportMain.gbRunningCommandLine Then
                        If bControlKeyIsDown Then
                            ExportCrystalReport(Globals.ThisReportDetail, Me, Nothing)
                            bControlKeyIsDown = False
                        End If
                    End If

                Case "F1"
                    ' In the free edition the message appears on plain F1 with or without Control,
                    ' and the help file is never opened.
                    If CurrentReportMain.gbIsFreeEdition Then
                        MsgBox(My.Resources.msgNoHelpFile)
                    ElseIf bControlKeyIsDown Then
                        OpenReportHelpFile(Me)
                        bControlKeyIsDown = False
                    End If

                Case "D1" 'ViewFirstPage
                    If bControlKeyIsDown Then
                        ' The drill-down handler runs with Nothing arguments, and the flag is
                        ' cleared, only when FirstPage returns True.
                        If jnCrystal.FirstPage(CrystalReportViewer1) Then
                            CrystalReportViewer1_DrillDownSubreport(Me, Nothing)
                            bControlKeyIsDown = False
                        End If
                    End If

                Case "D2" 'ViewLastPage
                    If bControlKeyIsDown Then
                        If jnCrystal.LastPage(Me) Then
                            CrystalReportViewer1_DrillDownSubreport(Me, Nothing)
                            bControlKeyIsDown = False
                        End If
                    End If

                Case "D3" 'Go Page..
                    If bControlKeyIsDown Then
                        ' Skipped whenever the parameters panel is hidden. After paging, focus
                        ' goes back to the page area, and the SetFocusOn result is not used.
                        If Not pCrystalHideParametersPanel Then
                            If jnCrystal.IsPed(CrystalReportViewer1) Then
                                jnCrystal.PageDown(CrystalReportViewer1)
                                bControlKeyIsDown = False
                                jnCrystal.SetThumbNailLocation(CrystalReportViewer1)
                                Dim bFocused As Boolean = CrystalReportViewer1.SetFocusOn(UIComponent.Page)
                            End If
                        End If
                    End If

                Case "D4" 'GoPage..
                    If bControlKeyIsDown Then
                        If jnCrystal.IsPed(CrystalReportViewer1) Then
                            jnCrystal.ListUp(CrystalReportViewer1)
                            bControlKeyIsDown = False
                        End If
                    End If

                Case "D5" 'GoPage..
                    If bControlKeyIsDown Then
                        ' The D5, D6, D8 and D0 branches call jnCrystal without clearing the flag.
                        jnCrystal.extraPedDown(CrystalReportViewer1)
                    End If

                Case "D6" 'GoPage...
                    If bControlKeyIsDown Then
                        jnCrystal.ExtraPedUp(CrystalReportViewer1)
                    End If

                Case "D8" 'Shift View
                    If bControlKeyIsDown Then
                        jnCrystal.SwitchView(CrystalReportViewer1)
                    End If

                Case "D0" 'Shift View
                    If bControlKeyIsDown Then
                        jnCrystal.HTML_View(CrystalReportViewer1)
                    End If

                Case "K" 'Cycle Side Panel
                    If bControlKeyIsDown Then
                        ' Panel cycling does nothing while either panel is hidden by these
                        ' settings.
                        If pCrystalHideGroupsPanel Or pCrystalHideParametersPanel Then
                            Exit Sub
                        End If

                        ' Cycles GroupTree to ParameterPanel to None to GroupTree, skipping any
                        ' step whose toolbar button is hidden. None falls through to the selection
                        ' below, while any other view exits unchanged.
                        Select Case CrystalReportViewer1.ToolPanelView
                            Case ToolPanelViewType.GroupTree
                                If CrystalReportViewer1.ShowParameterPanelButton Then
                                    CrystalReportViewer1.ToolPanelView = ToolPanelViewType.ParameterPanel
                                Else
                                    CrystalReportViewer1.ToolPanelView = ToolPanelViewType.None
                                End If
                                Exit Sub
                            Case ToolPanelViewType.ParameterPanel
                                CrystalReportViewer1.ToolPanelView = ToolPanelViewType.None
                                Exit Sub
                            Case ToolPanelViewType.None
                            Case Else
                                Exit Sub
                        End Select

                        ' From None, the first visible button wins: with the group tree button
                        ' hidden but the parameter button shown, the panel goes straight to
                        ' ParameterPanel.
                        If CrystalReportViewer1.ShowGroupTreeButton Then
                            CrystalReportViewer1.ToolPanelView = ToolPanelViewType.GroupTree
                        ElseIf CrystalReportViewer1.ShowParameterPanelButton Then
                            CrystalReportViewer1.ToolPanelView = ToolPanelViewType.ParameterPanel
                        Else
                            CrystalReportViewer1.ToolPanelView = ToolPanelViewType.None
                        End If

                    End If

            End Select

        Catch ex As System.Exception

            ' The error is reported to the text box rather than rethrown, so a failing shortcut
            ' leaves the form open.
            Call CrystalSendToTextbox("The Following error occured: " &
                                      ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Releasing Control ends the combination, so shortcut keys pressed afterwards are ignored
    ''' until Control goes down again.
    ''' </summary>
    Private Sub frmCrystalViewer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try

            Select Case e.KeyCode.ToString

                Case "ControlKey" : bControlKeyIsDown = False

            End Select

        Catch ex As System.Exception
            Call CrystalSendToTextbox("The Following error occured: " &
                                      ex.Message)
        End Try

    End Sub

    Private Sub frmCrystalViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnRefreshThumbs.Text = ""

        ' A Manual start position keeps the bounds the caller set. Otherwise the form is sized
        ' here.
        If Me.StartPosition <> FormStartPosition.Manual Then

            If Not CurrentReportMain.gbRunningCommandLine Then
                ' The form is 90 percent of the report detail's size, so 1000 by 800 gives 900 by
                ' 720. Command-line runs use the primary screen's working area instead.
                Me.Width = CInt(Globals.ThisReportDetail.Width * 0.9)
                Me.Height = CInt(Globals.ThisReportDetail.Height * 0.9)
            Else
                Me.Width = CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.9)
                Me.Height = CInt(Screen.PrimaryScreen.WorkingArea.Height * 0.9)
            End If
            ReSizeFormViews(Me)
        End If
        ' Lets the form receive key events before the focused viewer control, which the
        ' Control-key shortcuts above depend on.
        Me.KeyPreview = True
        Call RefreshViewer(Me)
        Call ControlResize(Me)
        Call AssignToolStripSoundsInAForm(Me)
        Call PlaySound(jnMedia.Sound_Batch_Complete)
        Call CrystalSendToTextbox(NameOf(frmCrystalViewer_Load))
    End Sub

    Private Sub CenterDisableCheckBox()
        ' Vertically centres the label and button against the checkbox height. CInt rounds halves
        ' to even, so (24 - 15) / 2 = 4.5 gives 4.
        lblDisableShowOnLoad.Top = CInt((chkDisableShowOnLoad.Height - lblDisableShowOnLoad.Height) / 2)
        btnRefreshThumbs.Top = CInt((chkDisableShowOnLoad.Height - btnRefreshThumbs.Height) / 2)
    End Sub

    Private Sub ResetTimer()

        ' Restores both counters to their initial values, so the next count starts from the full
        ' interval.
        intMinutes = intMinutesInit
        intSeconds = intSecondsInit

    End Sub

End Class
