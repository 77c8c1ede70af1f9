' Call proxy: sets a control's BackColor.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0179
        Public Shared Sub SetValue(control As Control, value As Color)
            control.BackColor = value
        End Sub
    End Class
End Namespace
