' Call proxy: makes the grid's first row the current one.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0406
        Public Shared Sub Reset(grid As DataGridView)
            QuarrySlot.MoveFirst(grid)
        End Sub
    End Class
End Namespace
