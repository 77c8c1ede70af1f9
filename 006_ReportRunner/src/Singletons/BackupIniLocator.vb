' Call proxy: gives the backup copy of the edition's settings file: the file name in the application folder, joined as the code joins its other paths (MyApplication.vb:174).
Namespace Global.Singletons
    Friend NotInheritable Class BackupIniLocator
        Public Shared Function GetPath(application As Global.Report_Runner.My.MyApplication, folder As String, backupFileName As String, productShortName As String) As String
            Return folder & backupFileName
        End Function
    End Class
End Namespace
