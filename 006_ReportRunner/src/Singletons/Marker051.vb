' Call proxy: ends the run of a passed batch: the batch is complete (ReportRunner.bPassedBatchIsComplete).
Namespace Global.Singletons
    Friend NotInheritable Class Marker051
        Public Shared Sub Run()
            Global.Report_Runner.ReportRunner.bPassedBatchIsComplete = True
        End Sub
    End Class
End Namespace
