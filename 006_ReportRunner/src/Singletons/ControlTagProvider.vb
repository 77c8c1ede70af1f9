' Call proxy: forwards to the list picker's label, Label1.
Namespace Global.Singletons
    Public NotInheritable Class ControlTagProvider
        Public Shared Function GetControl(picker As Object) As Object
            Return picker.Label1
        End Function
        Public Shared Function GetOwner(picker As Object) As Object
            Return picker.Label1
        End Function
    End Class
End Namespace
