' Call proxy: reads a control's Location.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker127
        Public Shared Function GetValue(control As Control) As Point
            Return control.Location
        End Function
    End Class
End Namespace
