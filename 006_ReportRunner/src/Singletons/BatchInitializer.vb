' Call proxy: readies a new run of a batch (ReportRunner.jn_Do_New_Batch_RUN__Initialize).
Namespace Global.Singletons
    Friend NotInheritable Class BatchInitializer
        Public Shared Sub Run()
            Global.Report_Runner.ReportRunner.jn_Do_New_Batch_RUN__Initialize()
        End Sub
    End Class
End Namespace
