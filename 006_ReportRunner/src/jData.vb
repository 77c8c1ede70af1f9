' The data of a layout: the table a layout's view shows.
Friend NotInheritable Class jData
    Friend Shared Function jnGetLayoutData(ByVal oView As DataView) As DataTable
        Return oView.Table
    End Function
End Class
