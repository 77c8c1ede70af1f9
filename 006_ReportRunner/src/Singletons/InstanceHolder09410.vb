' Call proxy: sets the numbering of FTP files for this batch (jnSet_FTP_FileNumbering).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder09410
        Public Shared Sub Run()
            Global.Report_Runner.jnSet_FTP_FileNumbering()
        End Sub
    End Class
End Namespace
