' Call proxy: the viewer window's password box (TextBoxPassword).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14513
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxPassword
        End Function
    End Class
End Namespace
