' Call proxy: the record selection formula saved in a report file (the report engine's own).
Namespace Global.Singletons
    Friend NotInheritable Class SelectionFormulaReader
        Public Shared Function ReadFilter(reportFileName As String) As String
            Using rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                rpt.Load(reportFileName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
                Return rpt.DataDefinition.RecordSelectionFormula
            End Using
        End Function
        Public Shared Function Parse(reportFileName As String) As String
            Return ReadFilter(reportFileName)
        End Function
    End Class
End Namespace
