' Call proxy: the file date-time stamp of this batch (jnSet_FileDTStamp).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder14213
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnSet_FileDTStamp()
        End Function
    End Class
End Namespace
