' Call proxy: waits the given number of seconds.
Namespace Global.Singletons
    Public NotInheritable Class AudioContext
        Public Shared Sub Increment(seconds As Double)
            System.Threading.Thread.Sleep(CInt(seconds * 1000))
        End Sub
    End Class
End Namespace
