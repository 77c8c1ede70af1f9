' Call proxy: a drive's root folder (DriveInfo.RootDirectory).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1462
        Public Shared Function GetValue(drive As System.IO.DriveInfo) As System.IO.DirectoryInfo
            Return drive.RootDirectory
        End Function
    End Class
End Namespace
