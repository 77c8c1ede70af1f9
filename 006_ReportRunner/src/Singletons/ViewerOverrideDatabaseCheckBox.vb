' Call proxy: the viewer window's database override switch (CheckBoxOverrideDatabase).
Namespace Global.Singletons
    Friend NotInheritable Class ViewerOverrideDatabaseCheckBox
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.CheckBoxX
            Return form.CheckBoxOverrideDatabase
        End Function
    End Class
End Namespace
