' Call proxy: the FTP date-time stamp of this batch (jnSet_FTPDTStamp).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1322
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnSet_FTPDTStamp()
        End Function
    End Class
End Namespace
