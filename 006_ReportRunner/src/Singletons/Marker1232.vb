' Call proxy: puts text at the cursor of a text box (SelectedText).
Namespace Global.Singletons
    Public NotInheritable Class Marker1232
        Public Shared Sub Insert(editor As TextBoxBase, text As String)
            editor.SelectedText = text
        End Sub
        Public Shared Sub InsertText(editor As TextBoxBase, text As String)
            editor.SelectedText = text
        End Sub
        Public Shared Sub ToText(editor As TextBoxBase, text As String)
            editor.SelectedText = text
        End Sub
    End Class
End Namespace
