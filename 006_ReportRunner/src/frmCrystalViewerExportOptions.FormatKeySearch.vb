' Jumps the output-format combo box to the first item starting with a typed letter or digit,
' consuming the key when one matches.
Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ComboBoxOutputFormat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxOutputFormat.KeyPress
        'buscador
        Dim letra As String = String.Empty
        If Char.IsLetterOrDigit(e.KeyChar) Then 'solo validar numeros y letras
            letra = e.KeyChar.ToString
            ' FindString is case-insensitive and returns -1 when nothing matches, which clears the
            ' selection.
            ComboBoxOutputFormat.SelectedIndex = ComboBoxOutputFormat.FindString(letra)
            If ComboBoxOutputFormat.SelectedIndex >= 0 Then
                ' Handling the key stops the combo's own key processing from overriding this
                ' selection.
                e.Handled = True
            End If
        End If
    End Sub
End Class
