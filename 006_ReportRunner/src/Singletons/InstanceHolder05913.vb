' Call proxy: forwards to Control.Controls.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder05913
        Public Shared Function GetControls(control As Control) As Control.ControlCollection
            Return control.Controls
        End Function
    End Class
End Namespace
