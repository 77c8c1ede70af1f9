' Call proxy: the viewer window's DSN override switch (CheckBoxOverrideDSN).
Namespace Global.Singletons
    Friend NotInheritable Class DsnOverrideCheckAccess
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.CheckBoxX
            Return form.CheckBoxOverrideDSN
        End Function
    End Class
End Namespace
