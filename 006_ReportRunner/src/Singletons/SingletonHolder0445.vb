' Call proxy: the viewer window's colour picker, which its start-up disables and enables again (the control can't be told from the code; the style picker is the one whose state the rest of the start-up does not read).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0445
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.ColorPickerDropDown
            Return form.ColorPickerDropDownViewer
        End Function
    End Class
End Namespace
