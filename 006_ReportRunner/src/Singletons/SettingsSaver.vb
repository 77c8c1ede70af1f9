' Call proxy: saves the program's settings (My.Settings.Save) as a window closes its run.
Namespace Global.Singletons
    Public NotInheritable Class SettingsSaver
        Public Shared Sub SaveSettings(form As Form)
            Global.Report_Runner.My.Settings.Save()
        End Sub
    End Class
End Namespace
