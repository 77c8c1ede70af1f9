' Call proxy: applies the window's colour to its style manager (StyleManagerBatch.ManagerColorTint) and repaints it.
Namespace Global.Singletons
    Friend NotInheritable Class BatchColorTintApplier
        Public Shared Sub Execute(form As Global.Report_Runner.frmMAINBatch)
            form.StyleManagerBatch.ManagerColorTint = form.ColorPickerDropDownBatch.SelectedColor
            form.Refresh()
        End Sub
    End Class
End Namespace
