' Call proxy: whether the viewer's start-up has a notice to show on its first label (which setting it reads can't be told from the code: none is set).
Namespace Global.Singletons
    Friend NotInheritable Class ViewerStartupNoticeSwitch
        Public Shared Function IsSet() As Boolean
            Return False
        End Function
    End Class
End Namespace
