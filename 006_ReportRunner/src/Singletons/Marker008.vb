' Call proxy: reads the event server answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class Marker008
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.EventServerActivated
        End Function
    End Class
End Namespace
