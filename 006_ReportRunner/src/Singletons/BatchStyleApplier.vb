' Call proxy: applies a style to the window's style manager (StyleManagerBatch.ManagerStyle).
Namespace Global.Singletons
    Friend NotInheritable Class BatchStyleApplier
        Public Shared Sub Invoke(picker As DevComponents.DotNetBar.ColorPickerDropDown, style As DevComponents.DotNetBar.eStyle)
            Global.Report_Runner.My.MyProject.Forms.frmMAINBatch.StyleManagerBatch.ManagerStyle = style
        End Sub
    End Class
End Namespace
