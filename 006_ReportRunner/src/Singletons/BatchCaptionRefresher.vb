' Call proxy: after Save As: the Batch window's caption and status show the batch under its name.
Namespace Global.Singletons
    Friend NotInheritable Class BatchCaptionRefresher
        Public Shared Sub Finish(form As Global.Report_Runner.frmMAINBatch)
            form.jnRefreshBatchStatus()
            form.Text = Global.Report_Runner.My.MyProject.Application.gProductName & " - " & System.IO.Path.GetFileName(form.LabelXBatchFileNameHeader.Text)
        End Sub
    End Class
End Namespace
