' Call proxy: opens the folder of a file.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1194
        Public Shared Sub ShowFolder(fileName As String)
            Process.Start(New ProcessStartInfo(IO.Path.GetDirectoryName(fileName)) With {.UseShellExecute = True})
        End Sub
    End Class
End Namespace
