' Call proxy: loads the job's report for the burst settings: True when it loaded, else False with the reason.
Namespace Global.Singletons
    Friend NotInheritable Class BurstPreparation
        Public Shared Function LoadReport(form As Global.Report_Runner.frmJob, report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByRef message As String) As Boolean
            Dim strReportFile As String = form.TextBoxReportFileName.Text
            If Not System.IO.File.Exists(strReportFile) Then
                message = strReportFile
                Return False
            End If
            Try
                report.Load(strReportFile, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
                Return True
            Catch ex As Exception
                message = ex.Message
                Return False
            End Try
        End Function
    End Class
End Namespace
