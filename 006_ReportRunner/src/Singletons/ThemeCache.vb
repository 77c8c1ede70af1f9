' Call proxy: the Batch window's sign-on button, which shows its status texts.
Namespace Global.Singletons
    Friend NotInheritable Class ThemeCache
        Public Shared Function Resolve(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ButtonX
            Return form.ButtonLogon
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ButtonX
            Return form.ButtonLogon
        End Function
    End Class
End Namespace
