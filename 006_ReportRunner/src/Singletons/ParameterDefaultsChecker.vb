' Call proxy: whether every parameter of the report has default values; the names of those without them are listed in the text, and whether each has a prompt.
Namespace Global.Singletons
    Friend NotInheritable Class ParameterDefaultsChecker
        Public Shared Function CheckDefaultValues(report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByRef parameters As String, ByRef allPrompts As Boolean, flag As Boolean) As Boolean
            Dim bAll As Boolean = True
            For Each field As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition In report.DataDefinition.ParameterFields
                If field.DefaultValues.Count = 0 Then
                    bAll = False
                    parameters &= field.ParameterFieldName & " "
                End If
                If field.PromptText = "" Then allPrompts = False
            Next
            Return bAll
        End Function
    End Class
End Namespace
