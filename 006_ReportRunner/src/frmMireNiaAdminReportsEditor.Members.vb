' The two helpers the report editor calls (frmMireNiaAdminReportsEditor.vb) under other names, joined to the
' program's own: the Yes/No question and the list without repeated names.
Partial Public Class frmMireNiaAdminReportsEditor

    Private Function ConfirmMessage(ByVal strMessage As String) As DialogResult
        Return CType(jnFunctions.jnMsgBoxYesorNoQuestion(strMessage), DialogResult)
    End Function

    Private Function fReportRemoveUnused(ByVal aList As ArrayList, ByVal bSortOutputArray As Boolean) As ArrayList
        Return jnFunctions.jnArrayList_RemoveDuplicates(aList, bSortOutputArray)
    End Function

End Class
