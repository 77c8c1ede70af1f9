' Call proxy: what a folder tree node stands for: its Tag (a DriveInfo, a DirectoryInfo or a path).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0056
        Public Shared Function GetValue(node As DevComponents.AdvTree.Node) As Object
            Return node.Tag
        End Function
    End Class
End Namespace
