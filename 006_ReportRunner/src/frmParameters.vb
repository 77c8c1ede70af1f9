' Drives a report parameter dialog whose OK and Cancel buttons record which one closed it in
' strLastButton, which the closing handler reads to decide whether to ask for confirmation. The
' resize handler gives the whole area to one parameter panel when the other holds at most one
' control, or else splits the width between them. Two buttons reuse the frmSISS dialog as
' Constants or Expressions, opening it only when a named mutex is obtained without waiting.
Imports System.Windows.Forms
Imports jnWindowsControlsLibrary
Imports jnWindowsControlsLibrary.jnFunctions
Imports CrystalDecisions.Shared
Imports System.Math

Public Class frmParameters
    ''' <summary>
    ''' CBool of any nonzero number is True, so Resize ignores layout events until Load clears this
    ''' flag.
    ''' </summary>
    Private bLoading As Boolean = CBool(2015)
    ''' <summary>
    ''' Holds "OK" or "Cancel" after a button click, and stays empty when the window close box ends
    ''' the dialog.
    ''' </summary>
    Public strLastButton As String = ""
#Region "load and closing"
    Private Sub frmParameters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time focus returns, so this restores full opacity after the
        ' Constants or Expressions dialog dimmed the form.
        Me.Opacity = 1
        SizeFormsMonitors(Me, Me, Nothing)
    End Sub 'Here we are sizing the form

    Private Sub frmParameters_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' OK and the window close box both reach this prompt; only Cancel skips it. Any other answer than Yes
        ' cancels the close and keeps the dialog open.
        If strLastButton <> "Cancel" Then
            If DialogResult.Yes <> jnMessageBoxYesNo(gstrConfirmExit) Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub frmParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on each load so an earlier Cancel cannot let a reopened form skip the exit prompt.
        strLastButton = ""
        bLoading = CBool(0)
    End Sub

    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        strLastButton = "OK"
        ' bCleared is set before Close, so answering No at the prompt keeps the form open with
        ' bCleared already False.
        frmCrystal.bCleared = False
        Me.Close()
    End Sub

    Private Sub frmParameters_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If bLoading = True Then : Exit Sub : End If
        ' A panel holding at most one control counts as empty: it and its header are hidden and
        ' the other panel docks to fill the form.
        If PanelRecordSelection.Controls.Count <= 1 Then
            PanelRecordSelection.Visible = False
            JnLabelRecordSelectionHeader.Visible = False
            PanelOther.Enabled = False
            PanelOther.Dock = DockStyle.Fill
            PanelOther.Enabled = True
        ElseIf PanelOther.Controls.Count <= 1 Then
            PanelOther.Visible = False
            JnLabelOtherParameters.Visible = False
            PanelRecordSelection.Enabled = False
            PanelRecordSelection.Dock = DockStyle.Fill
            PanelRecordSelection.Enabled = True
        Else
            Dim i As Integer = 0
            ' Repeats while PanelOther ends wider than PanelRecordSelection, capped at 30 passes.
            Do
                i += 1
                PanelOther.Enabled = False
                PanelRecordSelection.Enabled = False
                ' Each panel gets half the width left after PanelBottom and the top message label;
                ' a 1000-pixel form with widths 200 and 100 gives (1000 - 300) / 2 = 350.
                PanelRecordSelection.Width = CInt((Me.Size.Width - (PanelBottom.Width + JnLabelControlTopMessage.Width)) / 2)
                PanelOther.Width = PanelRecordSelection.Width
                PanelRecordSelection.Enabled = True
                PanelOther.Enabled = True
            Loop While (PanelOther.Width > PanelRecordSelection.Width AndAlso i < 30)
        End If
    End Sub

    Private Sub JnButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        ' Marking Cancel lets FormClosing close the form without the confirmation prompt.
        strLastButton = "Cancel"
        Me.Close()
    End Sub
#End Region

#Region "button clicks"

    Private Sub JnButtonConstants_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonConstants.Click
        Dim mtxThisIsMe As New jnClassMutex
        With mtxThisIsMe
            ._MutexName = gstrReport_Runner
            ' A zero-second wait means a held mutex is reported at once through _NowLocked instead
            ' of blocking the click.
            ._WaitTimeInSeconds = 0
            If ._GoMutex = True Then
                Me.Opacity = intOpacity
                frmSISS.Icon = My.Resources.ConstantsIcon
                frmSISS.ReflectionImage1.Image = frmCrystal.JnButtonConstants.Image
                frmSISS.Text = "Constants"
                Dim dlgResult As DialogResult = frmSISS.ShowDialog()
                ' Disposing the default instance makes the next use of frmSISS build a fresh form,
                ' so each button sets its own icon, image and title.
                frmSISS.Dispose()
                Me.Opacity = 1
                ._Locked = False
            Else
                jnMessageBox(._NowLocked)
            End If
            ' Runs on both branches, after _Locked is cleared on the success path.
            ._FreeMutex()
        End With
        mtxThisIsMe = Nothing
    End Sub

    Private Sub JnButtonExpressions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonExpressions.Click
        ' Same sequence as the Constants button, differing only in the icon, image and title given
        ' to frmSISS.
        Dim mtxThisIsMe As New jnClassMutex
        With mtxThisIsMe
            ._MutexName = gstrReport_Runner
            ._WaitTimeInSeconds = 0
            If ._GoMutex = True Then
                Me.Opacity = intOpacity
                frmSISS.Icon = My.Resources.ExpressionsIcon
                frmSISS.ReflectionImage1.Image = frmCrystal.JnButtonExpressions.Image
                frmSISS.Text = "Expressions"
                Dim dlgResult As DialogResult = frmSISS.ShowDialog()
                frmSISS.Dispose()
                Me.Opacity = 1
                ._Locked = False
            Else
                jnMessageBox(._NowLocked)
            End If
            ._FreeMutex()
        End With
        mtxThisIsMe = Nothing
    End Sub

    Private Sub LabelXWhereAreMyExpressions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelXWhereAreMyExpressions.Click
        OpenFileGoToFolder("Expressions.vb", True)
    End Sub
#End Region
End Class
