' Call proxy: reads a list's SelectedItem.
Namespace Global.Singletons
    ''' <summary>
    ''' All three methods read the same late-bound SelectedItem, so any control exposing it works;
    ''' with nothing selected, list controls give Nothing.
    ''' </summary>
    Public NotInheritable Class StaticHolder083
        Public Shared Function GetValue(control As Object) As Object
            Return control.SelectedItem
        End Function
        Public Shared Function GetSelectedItem(control As Object) As Object
            Return control.SelectedItem
        End Function
        Public Shared Function Apply(control As Object) As Object
            Return control.SelectedItem
        End Function
    End Class
End Namespace
