' Call proxy: forwards to My.Application.jnInitialize_FoldersAndSettings.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder08917
        Public Shared Sub Invoke(application As Global.Report_Runner.My.MyApplication)
            ' The folder and settings set-up is done by MyApplication; nothing is added before or
            ' after it.
            application.jnInitialize_FoldersAndSettings()
        End Sub
    End Class
End Namespace
