' The rest of jnClassSmartXLS: the helpers jnClassSmartXLS.vb calls (its log, its INI settings, the cell index of a
' cell reference).
Partial Public Class jnClassSmartXLS

    ''' <summary>A line of the Excel post-processing log (the product log).</summary>
    Private Sub jnPrintLine(strMessage As String)
        jnLog("jnClassSmartXLS: " & strMessage)
    End Sub

    ''' <summary>A value of the given INI file; the default when the file or the entry is missing.</summary>
    Private Function jnJustGetEntryValueFromINIFile(strINIFile As String, strSection As String, strKey As String, strDefault As String) As String
        Return IniFileAccess.ReadValue(strINIFile, strSection, strKey, strDefault)
    End Function

    ''' <summary>A setting of the program's own settings file (ReportRunner.jnGetJNRRSetting).</summary>
    Private Function jnGetProgramINIEntry(strSection As String, strKey As String) As String
        Return ReportRunner.jnGetJNRRSetting(strSection, strKey)
    End Function

    ''' <summary>A cell's 0-based row and column (A1 is row 0, column 0).</summary>
    Private Class CellIndex
        Private ReadOnly _row As Integer
        Private ReadOnly _column As Integer
        Friend Sub New(intRow As Integer, intColumn As Integer)
            _row = intRow
            _column = intColumn
        End Sub
        Friend Function getRow() As Integer
            Return _row
        End Function
        Friend Function getCol() As Integer
            Return _column
        End Function
    End Class

End Class
