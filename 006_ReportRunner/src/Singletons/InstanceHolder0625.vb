' Call proxy: forwards to DataDefinition.ParameterFields.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0625
        Public Shared Function GetParameterFields(definition As CrystalDecisions.CrystalReports.Engine.DataDefinition) As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
            Return definition.ParameterFields
        End Function
    End Class
End Namespace
