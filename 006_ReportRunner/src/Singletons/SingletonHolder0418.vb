' Call proxy: sets the numbering of mail files for this batch (jnSet_Mail_FileNumbering).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0418
        Public Shared Sub Run()
            Global.Report_Runner.jnSet_Mail_FileNumbering()
        End Sub
    End Class
End Namespace
