' Call proxy: the icon of an export format in the export window's format list: which image can't be told (the program ships none), so none.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0592
        Public Shared Function GetValue() As Image
            Return Nothing
        End Function
    End Class
End Namespace
