' Call proxy: whether the settings file holds the report logon to use for every report (its ID is set).
Namespace Global.Singletons
    Friend NotInheritable Class CommonLogonCheck
        Public Shared Function IsSet() As Boolean
            Dim value As String = Global.Report_Runner.ReportRunner.jnGetJNRRSetting("LOGON", "ID")
            Return value <> "~" AndAlso value.Trim() <> ""
        End Function
    End Class
End Namespace
