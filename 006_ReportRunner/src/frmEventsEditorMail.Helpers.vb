' The names the mail rule editor (frmEventsEditorMail.Cancel.vb, .SaveRule.vb) calls: the value its Cancel leaves in
' strLastButton, the text escaping of its OK, and the message of an empty rule name.
Partial Public Class frmEventsEditorMail

    Private Const cSpace9 As String = "         "

    ''' <summary>Text made safe for a quoted SQL literal: each single quote doubled.</summary>
    Private NotInheritable Class DataFunctions
        Friend Shared Function EscapeSQL(ByVal strText As String) As String
            Return strText.Replace("'", "''")
        End Function
    End Class

    Private NotInheritable Class ReportStrings
        Friend Const sTextBoxShouldNotBeEmpty As String = "The rule name should not be empty."
    End Class

End Class
