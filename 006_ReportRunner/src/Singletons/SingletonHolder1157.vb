' Call proxy: the export window's export of its report (its DoTheExport).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1157
        Public Shared Function Export(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Boolean
            Return form.DoTheExport()
        End Function
    End Class
End Namespace
