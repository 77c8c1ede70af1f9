' Call proxy: the viewer window's database box (TextBoxOverrideDatabase).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11720
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxOverrideDatabase
        End Function
    End Class
End Namespace
