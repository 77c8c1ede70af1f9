' Call proxy: the Batch window's colour picker (ColorPickerDropDownBatch).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0172
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ColorPickerDropDown
            Return form.ColorPickerDropDownBatch
        End Function
    End Class
End Namespace
