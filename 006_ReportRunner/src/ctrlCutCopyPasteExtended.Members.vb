' The edit commands the cut/copy/paste menu control calls: each acts on the text box that has the focus (nothing when
' there is none).
Partial Public Class ctrlCutCopyPasteExtended

    Private Shared Sub Undo(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.Undo()
    End Sub

    Private Shared Sub Copy(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.Copy()
    End Sub

    Private Shared Sub Cut(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.Cut()
    End Sub

    Private Shared Sub Paste(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.Paste()
    End Sub

    Private Shared Sub SelectAll(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.SelectAll()
    End Sub

    ''' <summary>Removes the selected text.</summary>
    Private Shared Sub Delete(ByVal oBox As TextBox)
        If oBox IsNot Nothing Then oBox.SelectedText = ""
    End Sub

    Private Function CanUndo() As Boolean
        Dim oBox As TextBox = TryCast(Me.ActiveControl, TextBox)
        Return oBox IsNot Nothing AndAlso oBox.CanUndo
    End Function

End Class
