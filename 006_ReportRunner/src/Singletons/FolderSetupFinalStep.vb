' Call proxy: called with My.Application as the last step of jnInitialize_FoldersAndSettings (MyApplication.vb:241); its target can't be told from the call (jnSetOtherFolders needs the main window, which headless runs never have), so it changes nothing.
Namespace Global.Singletons
    Friend NotInheritable Class FolderSetupFinalStep
        Public Shared Sub Complete(application As Global.Report_Runner.My.MyApplication)
        End Sub
    End Class
End Namespace
