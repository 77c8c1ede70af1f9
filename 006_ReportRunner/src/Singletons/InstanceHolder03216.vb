' Call proxy: the text the job window's help link shows (the FTP options label's text).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03216
        Public Shared Function GetText(form As Global.Report_Runner.frmJob) As String
            Return form.JnLabelFTPOptions.Text
        End Function
    End Class
End Namespace
