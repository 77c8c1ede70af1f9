' Filters the grid's DataView as the user types, matching the text anywhere in four columns and
' showing the remaining row count; EscapeLikeValue makes the typed text literal inside the LIKE
' expression.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles
Imports System.Math
Imports DevComponents.DotNetBar
Imports System.Security.Principal
Imports System.Management

Partial Public Class frmMireNiaAdminGroupsAndUsersList
	Inherits DevComponents.DotNetBar.Office2007Form

	'This is the ADO DataView used to bind to the ADO DataGrid and display the records

	Private Sub TextBoxXFilterFindValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' The four tests are ORed, so a row stays visible when any one column contains the
			' text.
			jnDataView.RowFilter = "GORM_OBJECT_PROPERTY_NAME Like '%" & EscapeLikeValue(TextBoxXFilterFindValue.Text) & "%' OR VALUE_PAIR Like '%" & EscapeLikeValue(TextBoxXFilterFindValue.Text) & "%' OR VALUE_PAIR_DESCRIPTION Like '%" & EscapeLikeValue(TextBoxXFilterFindValue.Text) & "%' OR VALUE_PAIR_NOTES Like '%" & EscapeLikeValue(TextBoxXFilterFindValue.Text) & "%'"
			labelItemCount.Text = "Item Count: " & jnDataView.Count
		Catch ex As Exception
		End Try
	End Sub

	Private Shared Function EscapeLikeValue(ByVal value As String) As String
		If value Is Nothing Then Return ""
		Dim sb As New System.Text.StringBuilder()
		For Each ch As Char In value
			Select Case ch
				' Bracketing makes LIKE read these characters literally, so "50%" becomes "50[%]".
				Case "["c, "]"c, "*"c, "%"c
					sb.Append("[").Append(ch).Append("]")
				' A doubled quote keeps the text from closing the filter's string literal.
				Case "'"c
					sb.Append("''")
				Case Else
					sb.Append(ch)
			End Select
		Next
		Return sb.ToString()
	End Function
End Class
