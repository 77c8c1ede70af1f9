' Call proxy: the viewer window's user ID box (TextBoxUserID).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0555
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxUserID
        End Function
    End Class
End Namespace
