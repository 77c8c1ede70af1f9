' Call proxy: shows a status text in the Batch window's status bar.
Namespace Global.Singletons
    Friend NotInheritable Class BatchStatusBar
        Public Shared Sub SetStatus(form As Global.Report_Runner.frmMAINBatch, text As String)
            form.lblBarStatus.Text = text
            Application.DoEvents()
        End Sub
    End Class
End Namespace
