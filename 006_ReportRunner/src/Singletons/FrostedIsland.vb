' Call proxy: the file system of My.Computer (My.Computer.FileSystem).
Namespace Global.Singletons
    Friend NotInheritable Class FrostedIsland
        Public Shared Function GetService(computer As Global.Report_Runner.My.MyComputer) As Microsoft.VisualBasic.MyServices.FileSystemProxy
            Return computer.FileSystem
        End Function
    End Class
End Namespace
