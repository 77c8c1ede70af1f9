' Call proxy: reads a check box's CheckState.
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder129
        Public Shared Function Apply(control As Object) As Object
            Return control.CheckState
        End Function
        Public Shared Function Run(control As Object) As Object
            Return control.CheckState
        End Function
    End Class
End Namespace
