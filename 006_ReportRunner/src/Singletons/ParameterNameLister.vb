' Call proxy: lists the names of the report's parameters; False when they can't be read.
Namespace Global.Singletons
    Friend NotInheritable Class ParameterNameLister
        Public Shared Function GetParameters(report As CrystalDecisions.CrystalReports.Engine.ReportDocument, flags As Integer, list As ArrayList) As Boolean
            Try
                For Each field As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition In report.DataDefinition.ParameterFields
                    list.Add(field.ParameterFieldName)
                Next
                Return True
            Catch ex As Exception
                Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate(ex.Message)
                Return False
            End Try
        End Function
    End Class
End Namespace
