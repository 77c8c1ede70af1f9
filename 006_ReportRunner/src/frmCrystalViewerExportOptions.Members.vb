' The members of the export options window that its export code (DoTheExport) calls: the window's boxes under the
' names that code reads them by, the export settings row, the format options of the character-separated formats, the
' copy of the finished file, the log, and the text of a speech export.
Imports System.IO
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared

Partial Public Class frmCrystalViewerExportOptions

    ' The boxes under the names the export code reads them by.
    Private ReadOnly Property cboOutputFileName As DevComponents.DotNetBar.Controls.TextBoxX
        Get
            Return TextBoxDestinationWhere
        End Get
    End Property

    Private ReadOnly Property cboFileType As DevComponents.DotNetBar.Controls.ComboBoxEx
        Get
            Return ComboBoxOutputFormat
        End Get
    End Property

    Private ReadOnly Property txtDelimiter As DevComponents.DotNetBar.Controls.TextBoxX
        Get
            Return TextBoxCharDelimiter
        End Get
    End Property

    Private ReadOnly Property txtSeparator As DevComponents.DotNetBar.Controls.TextBoxX
        Get
            Return TextBoxFieldDelimiter
        End Get
    End Property

    Private Const gTrue As Boolean = True
    Private Const gFalse As Boolean = False

    Private Function gbWriteToLog(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ''' <summary>The settings of one export: one row with the file, the delimiters and the format code.</summary>
    Private Function CrystalReportToDataTable() As DataTable
        Dim dtExport As New DataTable("Export")
        For Each strColumn As String In {"FileName", "Delimiter", "Separator", "FormatCode"}
            dtExport.Columns.Add(strColumn, GetType(String))
        Next
        dtExport.Rows.Add(dtExport.NewRow())
        Return dtExport
    End Function

    ''' <summary>The format options of an export: the separator and delimiter of the character-separated formats.</summary>
    Private NotInheritable Class jnExport
        Friend Shared Sub ExportOptionsFormatSet(ByVal drExport As DataRow, ByVal oOptions As ExportOptions, ByVal strPrefix As String)
            Select Case UCase(Convert.ToString(drExport("FormatCode")))
                Case "CSV", "TSV", "TTX"
                    Dim oCharacter As New CharacterSeparatedValuesFormatOptions()
                    If Convert.ToString(drExport("Separator")) <> "" Then oCharacter.SeparatorText = Convert.ToString(drExport("Separator"))
                    oCharacter.Delimiter = Convert.ToString(drExport("Delimiter"))
                    oOptions.FormatOptions = oCharacter
            End Select
        End Sub
    End Class

    ''' <summary>The last step of a text export: the engine writes these formats complete, so only the result is logged.</summary>
    Private Function gbFinishExportFormat(ByVal strFileName As String, ByVal strFormatCode As String) As Boolean
        Return gbWriteToLog("EXPORT - " & strFormatCode & " - " & strFileName)
    End Function

    ''' <summary>The text of an export as it is spoken: markup removed and white space folded.</summary>
    Private Function gStripForSpeech(ByVal strText As String) As String
        Return Regex.Replace(Regex.Replace(strText, "<[^>]*>", " "), "\s+", " ").Trim()
    End Function

    Private Function gbCopyFile(ByVal strFrom As String, ByVal strTo As String, ByVal bOverwrite As Boolean) As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(strTo)))
            File.Copy(strFrom, strTo, bOverwrite)
            Return True
        Catch ex As Exception
            gbWriteToLog("EXPORT - COPY - " & ex.Message)
            Return False
        End Try
    End Function

    Private NotInheritable Class jnMsg
        Friend Shared Sub gCancelFormClosing(ByVal e As FormClosingEventArgs, ByVal bCancel As Boolean)
            e.Cancel = bCancel
        End Sub
    End Class

End Class
