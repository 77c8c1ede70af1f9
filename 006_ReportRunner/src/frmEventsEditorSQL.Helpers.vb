' The helpers the SQL rule editor (frmEventsEditorSQL.LoadAndClose.vb, .ButtonHandlers.vb) calls: its message boxes, the close check, and
' the query test through jnClassSQL. A query box holds the connection string that the paste buttons put in on its
' first line and the query on the lines after it; jnClassSQL sends a connection string that names a "DSN
' Connection" through ODBC and any other through SQL Server.
Partial Public Class frmEventsEditorSQL

    Private Sub ShowPopup(ByVal strMessage As String)
        MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Function ShowQuestion(ByVal strMessage As String) As DialogResult
        Return MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    ''' <summary>True (the editor stays open) while the rule has no name.</summary>
    Private Function CanCloseEvent() As Boolean
        Return Trim(TextBoxRuleName.Text) = ""
    End Function

    Private Function FormatQueryResult(ByVal strResult As String) As String
        Return Trim(strResult)
    End Function

    ''' <summary>The first value the query returns, or the error it gives. The connection is the given one, or else
    ''' the first line of the query box.</summary>
    Friend Shared Function GetSQLQueryResult(ByVal strQueryBox As String, ByVal strConnection As String) As String
        Dim strQuery As String = strQueryBox
        If strConnection = "" Then
            Dim astrLines As String() = strQueryBox.Split(New String() {vbCrLf, vbLf}, 2, StringSplitOptions.None)
            strConnection = astrLines(0).Trim()
            strQuery = If(astrLines.Length > 1, astrLines(1), "")
        End If
        Dim objSQL As New jnClassSQL With {._ConnectionString = strConnection, ._CommandQuery = strQuery}
        objSQL.CONNECT_ReturnSingleValue()
        If objSQL._LastReturnCode <> 0 Then
            Return objSQL._LastErrorMessage
        End If
        Return objSQL._LastReturnValue
    End Function

    ''' <summary>The connection strings the paste buttons put into a query box, to be filled in, the query following.</summary>
    Private NotInheritable Class ConnectionStrings
        Friend Shared ReadOnly Property GetAdoSQLServerConnectionChilkatCleanString As String
            Get
                Return "Server=;Database=;User Id=;Password=;" & vbCrLf
            End Get
        End Property
        Friend Shared ReadOnly Property GetOdbcSQLServerConnectionChilkatCleanString As String
            Get
                Return "DSN=;Uid=;Pwd=;Description=DSN Connection" & vbCrLf
            End Get
        End Property
    End Class

End Class
