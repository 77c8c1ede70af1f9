' Call proxy: sets the PDF merge and header of this batch (jnSet_PDF_Merge_And_Header).
Namespace Global.Singletons
    Friend NotInheritable Class SaltMarker
        Public Shared Sub Run()
            Global.Report_Runner.jnSet_PDF_Merge_And_Header()
        End Sub
    End Class
End Namespace
