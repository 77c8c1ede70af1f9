' Call proxy: sets the edition of a licensing server response (the field InstanceHolder0665 reads).
Namespace Global.Singletons
    Public NotInheritable Class Token050
        Public Shared Sub Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse, value As String)
            response.BatchEdition = value
        End Sub
    End Class
End Namespace
