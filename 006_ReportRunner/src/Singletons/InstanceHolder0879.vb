' Call proxy: sets the spreadsheet merge and header of this batch (jnSet_XLS_Merge_And_Header).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0879
        Public Shared Sub Run()
            Global.Report_Runner.jnSet_XLS_Merge_And_Header()
        End Sub
    End Class
End Namespace
