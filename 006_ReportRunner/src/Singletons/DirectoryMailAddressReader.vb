' Call proxy: the mail addresses of the directory's users, added to the list; False when the directory can't be read.
Namespace Global.Singletons
    Friend NotInheritable Class DirectoryMailAddressReader
        Public Shared Function Browse(list As ArrayList, sorted As Boolean, attribute As String) As Boolean
            Try
                Using searcher As New System.DirectoryServices.DirectorySearcher("(&(objectCategory=person)(objectClass=user)(mail=*))")
                    searcher.PropertiesToLoad.Add("mail")
                    For Each result As System.DirectoryServices.SearchResult In searcher.FindAll()
                        list.Add(CStr(result.Properties("mail")(0)))
                    Next
                End Using
                If sorted Then list.Sort()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
