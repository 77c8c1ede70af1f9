' Call proxy: opens a file with the program the system has for it.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14411
        Public Shared Sub Open(fileName As String)
            Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True})
        End Sub
    End Class
End Namespace
