' Call proxy: the find-in-batches window's Find button (JnButtonFind).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder10212
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As jnWindowsControlsLibrary.jnButtonControl
            Return form.JnButtonFind
        End Function
    End Class
End Namespace
