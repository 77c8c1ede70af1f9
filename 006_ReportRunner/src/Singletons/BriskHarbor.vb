' Call proxy: forwards to Thread.CurrentThread.
Namespace Global.Singletons
    ''' <summary>
    ''' Gives the thread this call runs on, not a new or stored one.
    ''' </summary>
    Public NotInheritable Class BriskHarbor
        Public Shared Function Invoke() As System.Threading.Thread
            Return System.Threading.Thread.CurrentThread
        End Function
    End Class
End Namespace
