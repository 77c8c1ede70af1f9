' Call proxy: forwards to the Documentor window's column list, frmMAINDocumentor.ComboBoxExFieldNames.
Namespace Global.Singletons
    Public NotInheritable Class SentinelNectarine
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As ComboBox
            Return form.ComboBoxExFieldNames
        End Function
    End Class
End Namespace
