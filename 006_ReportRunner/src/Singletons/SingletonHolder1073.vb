' Call proxy: the viewer window's DSN box (ComboBoxOverrideDSN).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1073
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOverrideDSN
        End Function
    End Class
End Namespace
