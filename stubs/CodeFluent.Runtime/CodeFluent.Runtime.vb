' Stand-in for CodeFluent.Runtime: the members the suite calls (the string helpers of CodeFluent.Runtime.Utilities).
Imports System.Runtime.CompilerServices

Namespace CodeFluent.Runtime.Utilities

    Public Module StringExtensions
        ''' <summary>The element at the 0-based index of the text split at the separator; "" when there is none.</summary>
        <Extension>
        Public Function GetElement(text As String, index As Integer, separator As String) As String
            If text Is Nothing OrElse index < 0 Then Return ""
            Dim elements As String() = text.Split({separator}, StringSplitOptions.None)
            Return If(index < elements.Length, elements(index), "")
        End Function
    End Module

End Namespace
