' Stand-in for the report engine (CrystalDecisions.*): applies a record selection formula to the report's rows when
' the formula is a plain one - comparisons (= <> < <= > >=) of fields ({Table.Field} or {Field}), parameters
' ({?Name}), text ('a' or "a"), numbers, dates (#2024-01-31# or Date(2024,1,31)) and True/False, joined with and,
' or, not and parentheses. A parameter with several values matches any of them; a range parameter matches the
' values inside it. Any other formula is kept and shown in the output, but selects all rows.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class SelectionFormula

        Private ReadOnly tokens As New List(Of String)
        Private ReadOnly document As ReportDocument
        Private position As Integer
        Private row As DataRow

        Private Shared ReadOnly TokenPattern As New Regex(
            "\s*(\{[^}]*\}|'[^']*'|""[^""]*""|#[^#]*#|<>|<=|>=|[=<>(),]|[0-9]+(\.[0-9]+)?|[A-Za-z_]+)", RegexOptions.Compiled)

        Private Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        ''' <summary>The rows that the formula selects; all rows when it is empty or not a plain formula.</summary>
        Friend Shared Function Apply(ByVal document As ReportDocument, ByVal rows As List(Of DataRow)) As List(Of DataRow)
            Dim formula As String = document.DataDefinition.RecordSelectionFormula
            If String.IsNullOrWhiteSpace(formula) Then Return rows
            Dim selection As New SelectionFormula(document)
            Dim index As Integer = 0
            While index < formula.Length
                Dim match As Match = TokenPattern.Match(formula, index)
                If Not match.Success OrElse match.Index <> index Then
                    If formula.Substring(index).Trim() = "" Then Exit While
                    Return rows
                End If
                selection.tokens.Add(match.Groups(1).Value)
                index += match.Length
            End While
            Try
                Dim selected As New List(Of DataRow)
                For Each candidate As DataRow In rows
                    selection.row = candidate
                    selection.position = 0
                    Dim result As Boolean = selection.OrExpression()
                    If selection.position <> selection.tokens.Count Then Return rows
                    If result Then selected.Add(candidate)
                Next
                Return selected
            Catch ex As Exception
                ' Any formula that fails part-way, such as a range compared with < or a Date with
                ' other than three parts, selects all rows here, whereas the real engine reports
                ' an error in the formula.
                Return rows
            End Try
        End Function

        Private Function Peek() As String
            Return If(position < tokens.Count, tokens(position), "")
        End Function

        Private Function Take(ByVal expected As String) As Boolean
            If Not String.Equals(Peek(), expected, StringComparison.OrdinalIgnoreCase) Then Return False
            position += 1
            Return True
        End Function

        Private Function OrExpression() As Boolean
            Dim result As Boolean = AndExpression()
            While Take("or")
                result = AndExpression() Or result
            End While
            Return result
        End Function

        Private Function AndExpression() As Boolean
            Dim result As Boolean = NotExpression()
            While Take("and")
                result = NotExpression() And result
            End While
            Return result
        End Function

        Private Function NotExpression() As Boolean
            If Take("not") Then Return Not NotExpression()
            If Take("(") Then
                Dim result As Boolean = OrExpression()
                If Not Take(")") Then Throw New FormatException("Missing )")
                Return result
            End If
            Dim left As List(Of Object) = Operand()
            Dim comparison As String = Peek()
            If Array.IndexOf({"=", "<>", "<", "<=", ">", ">="}, comparison) < 0 Then
                If left.Count = 1 AndAlso TypeOf left(0) Is Boolean Then Return CBool(left(0))
                Throw New FormatException("Not a comparison")
            End If
            position += 1
            Dim right As List(Of Object) = Operand()
            ' A list (several values or a range) on either side matches when any of its values does.
            For Each leftValue As Object In left
                For Each rightValue As Object In right
                    If Compare(leftValue, comparison, rightValue) Then Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>An operand as a list of values; a range value is kept as a ParameterRangeValue.</summary>
        Private Function Operand() As List(Of Object)
            Dim token As String = Peek()
            position += 1
            If token.StartsWith("{?") Then
                Dim name As String = token.Substring(2, token.Length - 3)
                Dim field As ParameterField = document.OwnParameterFields.Find(Function(candidate) String.Equals(candidate.Name, name, StringComparison.OrdinalIgnoreCase))
                ' A parameter or field that the report lacks raises an error here, and Apply then
                ' returns every row; the real report engine instead rejects a selection formula
                ' that names a field or parameter the report does not have.
                If field Is Nothing Then Throw New FormatException("Unknown parameter " & name)
                Dim values As New List(Of Object)
                For Each value As ParameterValue In field.CurrentValues
                    If TypeOf value Is ParameterRangeValue Then values.Add(value) Else values.Add(DirectCast(value, ParameterDiscreteValue).Value)
                Next
                Return values
            End If
            If token.StartsWith("{") Then
                Dim name As String = token.Trim("{"c, "}"c)
                Dim column As Integer = row.Table.Columns.IndexOf(name)
                If column < 0 Then column = row.Table.Columns.IndexOf(name.Substring(name.LastIndexOf("."c) + 1))
                If column < 0 Then Throw New FormatException("Unknown field " & name)
                Return New List(Of Object) From {row(column)}
            End If
            If token.StartsWith("'") OrElse token.StartsWith("""") Then Return New List(Of Object) From {token.Substring(1, token.Length - 2)}
            If token.StartsWith("#") Then Return New List(Of Object) From {DateTime.Parse(token.Trim("#"c), CultureInfo.InvariantCulture)}
            If token.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse token.Equals("false", StringComparison.OrdinalIgnoreCase) Then
                Return New List(Of Object) From {token.Equals("true", StringComparison.OrdinalIgnoreCase)}
            End If
            If token.Equals("date", StringComparison.OrdinalIgnoreCase) AndAlso Take("(") Then
                Dim parts As New List(Of Integer)
                Do
                    parts.Add(Integer.Parse(Peek(), CultureInfo.InvariantCulture))
                    position += 1
                Loop While Take(",")
                If Not Take(")") OrElse parts.Count <> 3 Then Throw New FormatException("Date(y,m,d) expected")
                Return New List(Of Object) From {New DateTime(parts(0), parts(1), parts(2))}
            End If
            Dim number As Decimal
            If Decimal.TryParse(token, NumberStyles.Number, CultureInfo.InvariantCulture, number) Then Return New List(Of Object) From {number}
            Throw New FormatException("Unknown operand " & token)
        End Function

        Private Shared Function Compare(ByVal left As Object, ByVal comparison As String, ByVal right As Object) As Boolean
            If TypeOf right Is ParameterRangeValue Then
                Dim range As ParameterRangeValue = DirectCast(right, ParameterRangeValue)
                Dim inside As Boolean = Order(left, range.StartValue) >= 0 AndAlso Order(left, range.EndValue) <= 0
                If comparison = "=" Then Return inside
                If comparison = "<>" Then Return Not inside
                Throw New FormatException("A range is compared with = or <> only")
            End If
            If left Is Nothing OrElse TypeOf left Is DBNull OrElse right Is Nothing OrElse TypeOf right Is DBNull Then Return False
            Dim result As Integer = Order(left, right)
            Select Case comparison
                Case "=" : Return result = 0
                Case "<>" : Return result <> 0
                Case "<" : Return result < 0
                Case "<=" : Return result <= 0
                Case ">" : Return result > 0
                Case Else : Return result >= 0
            End Select
        End Function

        ''' <summary>Compares two values as numbers, dates, booleans or text (text without regard to case).</summary>
        Private Shared Function Order(ByVal left As Object, ByVal right As Object) As Integer
            If IsNumeric(left) AndAlso IsNumeric(right) AndAlso Not TypeOf left Is String AndAlso Not TypeOf right Is String Then
                Return Decimal.Compare(Convert.ToDecimal(left, CultureInfo.InvariantCulture), Convert.ToDecimal(right, CultureInfo.InvariantCulture))
            End If
            If TypeOf left Is DateTime OrElse TypeOf right Is DateTime Then
                Return DateTime.Compare(Convert.ToDateTime(left, CultureInfo.InvariantCulture), Convert.ToDateTime(right, CultureInfo.InvariantCulture))
            End If
            Return String.Compare(ParameterText.FormatValue(left), ParameterText.FormatValue(right), StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

End Namespace
