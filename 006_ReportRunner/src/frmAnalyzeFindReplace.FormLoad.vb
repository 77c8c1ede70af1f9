' On form load, passes the batches folder to LoadSearchInForLocations, then calls
' ShowSearchCriteriaFiles, keeping that order.
Imports DevComponents.DotNetBar

Partial Public Class frmAnalyzeFindReplace
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmAnalyzeFindReplace_Load(sender As Object, e As System.EventArgs)
        Call LoadSearchInForLocations(gAppDataBatchesFolder)
        Dim bErrorsInShowSearchCriteriaFiles As Boolean = ShowSearchCriteriaFiles()
    End Sub
End Class
