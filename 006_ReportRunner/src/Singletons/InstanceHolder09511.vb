' Call proxy: the find-in-batches window's Replace button (JnButtonReplace).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder09511
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As jnWindowsControlsLibrary.jnButtonControl
            Return form.JnButtonReplace
        End Function
    End Class
End Namespace
