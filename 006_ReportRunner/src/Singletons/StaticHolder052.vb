' Call proxy: makes the grid's next row the current one.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder052
        Public Shared Sub StepForward(grid As DataGridView)
            InstanceHolder01715.MoveNext(grid)
        End Sub
    End Class
End Namespace
