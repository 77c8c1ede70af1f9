' Call proxy: a new data connection panel.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder073
        Public Shared Function Create() As Global.Report_Runner.ctrlDataConnectionInfo
            Return New Global.Report_Runner.ctrlDataConnectionInfo()
        End Function
    End Class
End Namespace
