' Call proxy: forwards to the Documentor window's colour picker, frmMAINDocumentor.ColorPickerDropDownDocumentor.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder423
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As Object
            Return form.ColorPickerDropDownDocumentor
        End Function
    End Class
End Namespace
