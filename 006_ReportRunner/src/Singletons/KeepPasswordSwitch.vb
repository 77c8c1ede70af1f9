' Call proxy: whether the viewer may keep the password: the plainest behaviour its callers show (the reader of that switch is another version's, kept out), allowed.
Namespace Global.Singletons
    Friend NotInheritable Class KeepPasswordSwitch
        Public Shared Function IsAvailable() As Boolean
            Return True
        End Function
    End Class
End Namespace
