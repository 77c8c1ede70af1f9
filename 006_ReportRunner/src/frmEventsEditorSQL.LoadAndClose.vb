' Manages closing of the editor form: Cancel stores "Cancel" in strLastButton and clears
' frmEventsListSQL.strRuleName before closing, which lets the closing handler skip its save
' prompt.
Partial Public Class frmEventsEditorSQL
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        strLastButton = "Cancel"
        frmEventsListSQL.strRuleName = ""
        Me.Close()
    End Sub

    Private Sub frmEventsEditor_Activated(sender As Object, e As EventArgs)

        Dim boolCanClose As Boolean = CanCloseEvent()
    End Sub

    Private Sub frmEventsEditor_FormClosing(sender As Object, e As FormClosingEventArgs)
        If strLastButton <> "Cancel" Then
            If MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                ' On Yes, the form stays open whenever CanCloseEvent returns True; answering No or
                ' Cancel lets it close.
                e.Cancel = CanCloseEvent()
            End If
        End If
    End Sub

    Private Sub frmEventsEditor_Load(sender As Object, e As EventArgs)
        Dim boolPass As Boolean = CanCloseEvent()
    End Sub


End Class
