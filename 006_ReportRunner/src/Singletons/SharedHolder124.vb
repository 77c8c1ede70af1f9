' Call proxy: reads the viewer terminal server answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder124
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.ViewerTerminalServerActivated
        End Function
    End Class
End Namespace
