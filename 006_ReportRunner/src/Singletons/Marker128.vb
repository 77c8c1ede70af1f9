' Call proxy: forwards to the Count of a control collection.
Namespace Global.Singletons
    Friend NotInheritable Class Marker128
        Public Shared Function Count(controls As Control.ControlCollection) As Integer
            Return controls.Count
        End Function
    End Class
End Namespace
