' Call proxy: sets a timer's interval in milliseconds; a timer can't run at 0, so 0 leaves the interval it has.
Namespace Global.Singletons
    Public NotInheritable Class TimerIntervalSetter
        Public Shared Sub SetInterval(timer As Timer, milliseconds As Integer)
            If milliseconds > 0 Then timer.Interval = milliseconds
        End Sub
    End Class
End Namespace
