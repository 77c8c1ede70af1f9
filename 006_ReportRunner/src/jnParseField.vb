' The project's small string helpers.
Partial Module jnFunctions

    ''' <summary>The fieldNumber-th (1-based) field of text split at delimiter; "" when there is none.</summary>
    Friend Function jnParseField(text As String, fieldNumber As Integer, delimiter As String) As String
        If text Is Nothing OrElse fieldNumber < 1 Then Return ""
        Dim fields As String() = Strings.Split(text, delimiter)
        If fieldNumber > fields.Length Then Return ""
        Return fields(fieldNumber - 1)
    End Function

    Friend Function jnTrim(value As Object) As String
        Return Strings.Trim(Convert.ToString(value))
    End Function

    Friend Function jnStr(value As Object) As String
        Return Convert.ToString(value)
    End Function

    ''' <summary>Used as jnStr.ConvertToUpperUS(text): upper case by the en-US rules.</summary>
    Friend Function jnStr() As jnStringConverter
        Return New jnStringConverter()
    End Function

    Friend Class jnStringConverter
        Public Function ConvertToUpperUS(value As String) As String
            Return value.ToUpper(New System.Globalization.CultureInfo("en-US"))
        End Function
    End Class

    Friend Function jnToString(value As Object) As String
        Return Convert.ToString(value)
    End Function

    Friend Function jnMid(value As String, start As Integer, Optional length As Integer = -1) As String
        If length < 0 Then Return Strings.Mid(value, start)
        Return Strings.Mid(value, start, length)
    End Function

    Friend Function jnLeft(value As String, length As Integer) As String
        Return Strings.Left(value, Math.Max(length, 0))
    End Function

    Friend Function jnLen(value As String) As Integer
        Return Strings.Len(value)
    End Function

    ''' <summary>How many times part occurs in text.</summary>
    Friend Function CountOccurrences(text As String, part As String) As Integer
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(part) Then Return 0
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    ''' <summary>getCount(text, part): how many times part occurs; getCount(number): the number itself.</summary>
    Friend Function getCount(text As String, Optional part As String = Nothing) As Integer
        If part Is Nothing Then Return CInt(Val(text))
        Return CountOccurrences(text, part)
    End Function

End Module
