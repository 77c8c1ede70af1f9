' The suite's own control library (jnWindowsControlsLibrary): its tools (jTools).
Imports System.IO

Namespace jnWindowsControlsLibrary

    Public Module jTools

        ''' <summary>The log that jnWriteLog appends to: one a program, in the temporary folder.</summary>
        Private ReadOnly Property jnLogFile As String
            Get
                Return Path.Combine(Path.GetTempPath(), Process.GetCurrentProcess().ProcessName & ".jnTools.log")
            End Get
        End Property

        ''' <summary>Appends a time-stamped line to the log; False when it can't be written.</summary>
        Public Function jnWriteLog(message As String) As Boolean
            Try
                File.AppendAllText(jnLogFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & message & Environment.NewLine)
                Return True
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try
        End Function

        ''' <summary>A tag's value as text: "" for nothing.</summary>
        Public Function jnRetrieveTagString(tag As Object) As String
            If tag Is Nothing OrElse TypeOf tag Is DBNull Then Return ""
            Return tag.ToString()
        End Function

        ''' <summary>
        ''' Colours each cell of the grid by its value: cells with the same value share a light colour, empty
        ''' cells take the grid's own colour. Returns True.
        ''' </summary>
        Public Function ChangeDataGridViewCellColorByKeyValue(grid As DataGridView) As Boolean
            Dim palette As Color() = {Color.FromArgb(220, 237, 200), Color.FromArgb(200, 225, 245), Color.FromArgb(255, 236, 179),
                                      Color.FromArgb(248, 215, 218), Color.FromArgb(225, 213, 240), Color.FromArgb(200, 240, 235)}
            Dim colours As New Dictionary(Of String, Color)
            For Each row As DataGridViewRow In grid.Rows
                For Each cell As DataGridViewCell In row.Cells
                    Dim key As String = If(cell.Value Is Nothing OrElse TypeOf cell.Value Is DBNull, "", cell.Value.ToString().Trim())
                    If key = "" Then
                        cell.Style.BackColor = Color.Empty
                    Else
                        If Not colours.ContainsKey(key) Then colours(key) = palette(colours.Count Mod palette.Length)
                        cell.Style.BackColor = colours(key)
                    End If
                Next
            Next
            Return True
        End Function

    End Module

End Namespace
