' Call proxy: forwards to the project's jnFunctions.jnArrayList_RemoveDuplicates.
Namespace Global.Singletons
    Public NotInheritable Class Token116
        Public Shared Function Filter(list As ArrayList, sortOutput As Boolean) As ArrayList
            Return Global.Report_Runner.jnFunctions.jnArrayList_RemoveDuplicates(list, sortOutput)
        End Function
        Public Shared Function Arrange(list As ArrayList, sortOutput As Boolean) As ArrayList
            Return Global.Report_Runner.jnFunctions.jnArrayList_RemoveDuplicates(list, sortOutput)
        End Function
        Public Shared Function Browse(list As ArrayList, sortOutput As Boolean) As ArrayList
            Return Global.Report_Runner.jnFunctions.jnArrayList_RemoveDuplicates(list, sortOutput)
        End Function
    End Class
End Namespace
