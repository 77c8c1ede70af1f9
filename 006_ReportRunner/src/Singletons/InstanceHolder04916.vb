' Call proxy: forwards to the project's time stamp, jnFunctions.jnGetDTStamp.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder04916
        Public Shared Function Wrap(format As String) As String
            Return Global.Report_Runner.jnFunctions.jnGetDTStamp(format)
        End Function
        Public Shared Function FromText(format As String) As String
            Return Global.Report_Runner.jnFunctions.jnGetDTStamp(format)
        End Function
        Public Shared Function GetUniqueName(format As String) As String
            Return Global.Report_Runner.jnFunctions.jnGetDTStamp(format)
        End Function
        Public Shared Function Resolve(format As String) As String
            Return Global.Report_Runner.jnFunctions.jnGetDTStamp(format)
        End Function
        Public Shared Function Convert(format As String) As String
            Return Global.Report_Runner.jnFunctions.jnGetDTStamp(format)
        End Function
    End Class
End Namespace
