' Call proxy: whether the first string holds the second (text compare), as its callers read it: a command line
' holding a switch, a cell holding a marker that is then removed.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel85
        Public Shared Function AreEqual(left As String, right As String) As Boolean
            Return Microsoft.VisualBasic.Strings.InStr(left, right, Microsoft.VisualBasic.CompareMethod.Text) > 0
        End Function
    End Class
End Namespace
