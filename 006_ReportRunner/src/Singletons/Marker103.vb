' Call proxy: the job window's the delimiter / sheet name box (TextBoxCharDelimiterSheetName).
Namespace Global.Singletons
    Friend NotInheritable Class Marker103
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxCharDelimiterSheetName
        End Function
    End Class
End Namespace
