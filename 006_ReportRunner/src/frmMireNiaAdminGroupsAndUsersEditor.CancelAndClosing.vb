' Cancel sets a marker then closes; on closing, that marker triggers an OK/Cancel prompt whose
' Cancel keeps the form open.
Option Compare Text

Imports DevComponents.DotNetBar
Partial Public Class frmMireNiaAdminGroupsAndUsersEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        ' Set before Close so the closing handler sees it.
        strLastButton = "Energy2"

        Close()
    End Sub

    Private Sub frmMireNiaAdminGroupsAndUsersEditor_FormClosing(sender As Object, e As FormClosingEventArgs)
        If strLastButton = "Energy2" Then
            If MsgBox("Gas14", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
