' Handles miscellaneous job-form events: it stores two authorization strings in form fields, opens
' sample files and output folders through the shell after Dir existence checks, forwards a panel
' double-click to the job manager, and rebuilds panel buttons after a find/replace dialog. Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub OnAuthorize(ByVal FedAuth As String, ByVal rtFa As String)
        strSPOnline_FedAuth = FedAuth
        strSPOnline_rtFa = rtFa

    End Sub

    Private Sub JnButtonShowSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Dir returns an empty string for a missing file, so the sample for the selected company
        ' opens only when it exists.
        If Dir(IO.Path.Combine(General.GetInstance().gAppDataFolder, "Samples", frmJobManager.CbQcOperaCompany.Text & " Procedures Sample.bak"), FileAttribute.Normal) = vbNullString Then Exit Sub

        Process.Start(IO.Path.Combine(General.GetInstance().gAppDataFolder, "Samples", frmJobManager.CbQcOperaCompany.Text & " Procedures Sample.bak"))

    End Sub

    Private Sub JnLabelReport_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start(CbQcReportName.Text)
    End Sub

    Private Sub JnButtonBrowseDest_MouseDown(sender As Object, e As MouseEventArgs)

        ' Only a right-click acts.
        If e.Button <> MouseButtons.Right Then Exit Sub
        If frmJobManager.txtDestText.Text = "" Then Exit Sub
        Dim strFolder As String = IO.Path.GetDirectoryName(frmJobManager.txtDestText.Text)

        ' Stops when the destination's parent folder does not exist.
        If Dir(strFolder, FileAttribute.Directory) = vbNullString OrElse frmJobManager.txtDestText.Text = "" Then Exit Sub

        ' When the destination file is absent, the folder opens without any prompt.
        If Dir(frmJobManager.txtDestText.Text) = vbNullString OrElse frmJobManager.txtDestText.Text = "" Then

            Process.Start(strFolder)

            Exit Sub

        End If

        ' Answering Yes still opens only the folder.
        If MessageBox.Show(Me, "Do you want to select the file already exists in the output folder?", "Information", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub


        Process.Start(strFolder)


    End Sub

    Private Sub Panel1_DoubleClick(sender As Object, e As EventArgs)
        frmJobManager.LabelEmailCount_Click(Me, Nothing)
    End Sub

    Private Sub JnButtonReplaceAll_Click(sender As Object, e As EventArgs)
        ' The form stays dimmed while the modal dialog is shown and is restored to 100 afterwards.
        SetOpacity(Me, jnFunctions.intOpacity)

        Dim dr As DialogResult = frmFindReplace.GetInstance().ShowDialog(Me)

        ' The panel is rebuilt only when ReplaceAll was the last button pressed.
        If frmFindReplace.GetInstance().strLastButton = "ReplaceAll" Then
            Dim p As Panel = PanelEx2
            GetFormLayout(p)
            CreateButtons(Me, p)

        End If

        SetOpacity(Me, 100)

        frmFindReplace.GetInstance().Close()


    End Sub
End Class
