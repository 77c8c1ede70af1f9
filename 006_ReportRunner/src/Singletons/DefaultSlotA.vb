' Call proxy: whether the current job is the batch's notification report (ReportRunner.bIsANotificationReport).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultSlotA
        Public Shared Sub SetValue(value As Boolean)
            Global.Report_Runner.ReportRunner.bIsANotificationReport = value
        End Sub
        Public Shared Sub SetFlag(value As Boolean)
            Global.Report_Runner.ReportRunner.bIsANotificationReport = value
        End Sub
        Public Shared Sub SetMode(value As Boolean)
            Global.Report_Runner.ReportRunner.bIsANotificationReport = value
        End Sub
    End Class
End Namespace
