' Call proxy: refreshes an OAuth2 token file as the Options window's SMTP test does (frmOptionsAndSettings.gSub_Refresh_OAuth2_Token).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0119
        Public Shared Sub Execute(tokenFile As String)
            Global.Report_Runner.frmOptionsAndSettings.gSub_Refresh_OAuth2_Token(tokenFile)
        End Sub
    End Class
End Namespace
