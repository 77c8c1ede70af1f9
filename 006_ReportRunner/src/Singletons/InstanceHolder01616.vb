' Call proxy: reads the viewer desktop answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01616
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.ViewerDesktopActivated
        End Function
    End Class
End Namespace
