' Call proxy: the progress window's progress bar (frmProgress.ProgressBarItem1).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1493
        Public Shared Function Invoke(form As Global.Report_Runner.frmProgress) As DevComponents.DotNetBar.Controls.ProgressBarX
            Return form.ProgressBarItem1
        End Function
    End Class
End Namespace
