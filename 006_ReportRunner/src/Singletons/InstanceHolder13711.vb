' Call proxy: forwards to CStr of a number.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder13711
        Public Shared Function ToText(value As Double) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
