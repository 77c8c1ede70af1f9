' Applies syntax coloring to the text box of the text editor form, and handles the few events
' around it. kkColorFormatTheSyntaxNow walks the ordered word pieces of the text. It colors and
' bolds each piece by the current scheme in strSyntaxScheme, then lets comment and hex markers
' take over. SliderItem1 changes that shared scheme, stores it through SetSetting and recolors at
' once. SaveSyntaxColorScheme writes the scheme to the INI only when it differs. Option Compare
' Text makes the string comparisons on scheme names case-insensitive.
Option Compare Text

Imports Report_Runner.Common_Database_Operations
Imports Report_Runner.Semantic_Highlighting
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports LogicNP.FileView
Imports Report_Runner.Academic_Server_OAS_Integration
Imports System.Text
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Schedule


Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs only when HighlightSyntax says the box should be colored. A seek position moves through
    ''' the text in step with the ordered pieces. Each piece is selected by start and length, given
    ''' the scheme color and made bold, then checked for comment or hex markers, which take
    ''' priority.
    ''' </summary>
    Private Sub kkColorFormatTheSyntaxNow()
        If HighlightSyntax(TextBoxFileContents) Then
            'awkwardly declared array
            Dim asSplitCodeWordByWord = SplitCodeWordByWordOrdered(TextBoxFileContents)

            '* contains array of strings, where each string is like "ClearPage to IIf(" and each of those individual strings are in order.
            '* But their index values will not work because CR/LF is actually 2 characters and doesn't show up in the index value, you have to add the extra offset for that.

            Dim intSeekLocation As Integer = 0 'important because zero start not 1 start
            ' Detaches TextBoxFileContents_TextChanged while selections and formats are changed,
            ' so that handler doesn't react to this pass; the Finally below attaches it again even
            ' if an exception is thrown.
            RemoveHandler TextBoxFileContents.TextChanged, AddressOf TextBoxFileContents_TextChanged
            Try
            For Each strTextWord In asSplitCodeWordByWord
                ' The exclusive end of the current piece: a piece of length 3 at seek 0 ends at 3.
                Dim intIndexOf = intSeekLocation + Len(strTextWord)
                TextBoxFileContents.SelectionStart = intSeekLocation
                TextBoxFileContents.SelectionLength = Len(strTextWord)
                ' There is no Case Else, so a scheme name that matches none of these leaves the
                ' selection's existing color. Some schemes reuse another scheme's color here.
                Select Case strSyntaxScheme
                    Case CurSyn_Ax01_GreyScale8
                        TextBoxFileContents.SelectionColor = Syntax_Ax01_GreyScale8 'NOTE: would be a problem if the style chnage to something different after being overriden with .SelectionCOlor above
                    Case CurSyn_Ax02_VB
                        TextBoxFileContents.SelectionColor = Syntax_Ax02_VB
                    Case CurSyn_Ax03_VS2008
                        TextBoxFileContents.SelectionColor = Syntax_Ax03_VS2008
                    Case CurSyn_Ax04_Twilight
                        TextBoxFileContents.SelectionColor = Syntax_Ax04_Twilight
                    Case CurSyn_Ax05_VS2013_Dark
                        TextBoxFileContents.SelectionColor = Syntax_Ax01_GreyScale8
                    Case CurSyn_Ax06_NotepadPlusPlus
                        TextBoxFileContents.SelectionColor = Syntax_Ax01_GreyScale8
                    Case CurSyn_Ax07_Monokai2
                        TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                End Select
                ' Every piece is made bold, built from whatever font the selection already has.
                TextBoxFileContents.SelectionFont = New Drawing.Font(TextBoxFileContents.SelectionFont, FontStyle.Bold) 'it's impromptu so overriding the ini settings, if only I could have the change of font styles too
                ' Any apostrophe, or "Rem" between whitespace, gives the whole piece the comment
                ' color. The Regex match stays case-sensitive under Option Compare Text, so "rem"
                ' in lower case does not match.
                If System.Text.RegularExpressions.Regex.IsMatch(strTextWord, "\sRem\s") OrElse System.Text.RegularExpressions.Regex.IsMatch(strTextWord, "'") Then
                    TextBoxFileContents.SelectionColor = Syntax_Ax02_VB_Comment  'priority
                ElseIf System.Text.RegularExpressions.Regex.IsMatch(strTextWord, "&H") AndAlso strTextWord.Contains("H") Then
                    TextBoxFileContents.SelectionColor = Syntax_Ax01_GreyScale8  'priority
                    TextBoxFileContents.SelectionFont = New Drawing.Font(TextBoxFileContents.SelectionFont, FontStyle.Bold) '// can set font's properties here
                Else
                    ' Recolors from the piece start up to and including the apostrophe. For "x 'y"
                    ' the index is 2, so 3 characters are selected, with the color chosen by
                    ' scheme below.
                    Dim intCommentPosition As Integer = strTextWord.IndexOf("'")
                    If intCommentPosition > -1 Then
                        TextBoxFileContents.SelectionStart = intSeekLocation
                        TextBoxFileContents.SelectionLength = intCommentPosition + 1
                        Select Case strSyntaxScheme
                            Case CurSyn_Ax01_GreyScale8
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                            Case CurSyn_Ax02_VB
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                            Case CurSyn_Ax03_VS2008
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                            Case CurSyn_Ax04_Twilight
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                            Case CurSyn_Ax05_VS2013_Dark
                                TextBoxFileContents.SelectionColor = Syntax_Ax02_VB
                            Case CurSyn_Ax06_NotepadPlusPlus
                                TextBoxFileContents.SelectionColor = Syntax_Ax03_VS2008
                            Case CurSyn_Ax07_Monokai2
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                            Case Else
                                TextBoxFileContents.SelectionColor = Syntax_Ax07_Monokai
                        End Select
                    End If
                End If
                ' The next piece starts one character past this one's end, skipping one separator.
                ' Pieces "Dim" then "x" are selected at 0 and then 4.
                intSeekLocation = intIndexOf + 1

            Next
            ' Collapses the selection to the start and sets black, so text typed afterwards
            ' doesn't take the last piece's color.
            TextBoxFileContents.SelectionLength = 0
            TextBoxFileContents.SelectionStart = 0
            TextBoxFileContents.SelectionColor = Color.Black
            Finally
            AddHandler TextBoxFileContents.TextChanged, AddressOf TextBoxFileContents_TextChanged
            End Try

        End If

    End Sub

    ''' <summary>
    ''' If the selection holds only whitespace, it is replaced by nothing, which removes those
    ''' whitespace characters when focus arrives.
    ''' </summary>
    Private Sub TextBoxFileContents_GotFocus(sender As Object, e As EventArgs)
        If Trim(TextBoxFileContents.SelectedText) = "" Then
            TextBoxFileContents.SelectedText = ""
        End If
    End Sub

    Private Sub JnButtonRefreshSyntaxColoring_Click(sender As Object, e As EventArgs)
        kkColorFormatTheSyntaxNow()
    End Sub

    ''' <summary>
    ''' Rebuilds the INI settings menu each time it opens, so it reflects the current settings.
    ''' </summary>
    Private Sub ContextMenuStripINISettings_Opening(sender As Object, e As CancelEventArgs)
        SetupContextMenuINISettings(Me, Me, Nothing)
    End Sub

    ''' <summary>
    ''' Slider positions 0 to 6 pick a scheme. Any other value keeps the current strSyntaxScheme. It
    ''' then stores the scheme name, then the scheme's color, and recolors the text at once.
    ''' </summary>
    Private Sub SliderItem1_ValueChanged(sender As Object, e As EventArgs)
        Select Case SliderItem1.Value
            Case 0
                strSyntaxScheme = CurSyn_Ax01_GreyScale8
            Case 1
                strSyntaxScheme = CurSyn_Ax02_VB
            Case 2
                strSyntaxScheme = CurSyn_Ax03_VS2008
            Case 3
                strSyntaxScheme = CurSyn_Ax04_Twilight
            Case 4
                strSyntaxScheme = CurSyn_Ax05_VS2013_Dark
            Case 5
                strSyntaxScheme = CurSyn_Ax06_NotepadPlusPlus
            Case 6
                strSyntaxScheme = CurSyn_Ax07_Monokai2
        End Select

        SetSetting(SliderItem1, strSyntaxScheme)
        Select Case strSyntaxScheme
            Case CurSyn_Ax01_GreyScale8
                SetSetting(SliderItem1, Syntax_Ax01_GreyScale8)
            Case CurSyn_Ax02_VB
                SetSetting(SliderItem1, Syntax_Ax02_VB)
            Case CurSyn_Ax03_VS2008
                SetSetting(SliderItem1, Syntax_Ax03_VS2008)
            Case CurSyn_Ax04_Twilight
                SetSetting(SliderItem1, Syntax_Ax04_Twilight)
            Case CurSyn_Ax05_VS2013_Dark
                SetSetting(SliderItem1, Syntax_Ax01_GreyScale8)
            Case CurSyn_Ax06_NotepadPlusPlus
                SetSetting(SliderItem1, Syntax_Ax01_GreyScale8)
            Case CurSyn_Ax07_Monokai2
                SetSetting(SliderItem1, Syntax_Ax07_Monokai)
            Case Else
                SetSetting(SliderItem1, Syntax_Ax01_GreyScale8)

        End Select
        kkColorFormatTheSyntaxNow()

    End Sub

    Private Sub SaveSyntaxColorScheme()
        ' The compare is case-insensitive, so a stored name that differs only by case is not
        ' rewritten.
        If GetSetting(AppName_OnlyForSpecificININame, "CurrentScheme") <> strSyntaxScheme Then
            SaveSetting(AppName_OnlyForSpecificININame, "CurrentScheme", strSyntaxScheme)
        End If
    End Sub

    ''' <summary>
    ''' Each of these three menu handlers passes the clicked item's text plus a line break to
    ''' CenterMsgBoxReportRunnerComplete, together with the text box.
    ''' </summary>
    Private Sub PDFReportBookmarkIDsYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        CenterMsgBoxReportRunnerComplete(TextBoxFileContents, sender.ToString() & vbCrLf)
    End Sub

    Private Sub ToolStripMenuItemPDF1_Click(sender As Object, e As EventArgs)
        CenterMsgBoxReportRunnerComplete(TextBoxFileContents, sender.ToString() & vbCrLf)
    End Sub

    Private Sub ToolStripMenuItemPDF2_Click(sender As Object, e As EventArgs)
        CenterMsgBoxReportRunnerComplete(TextBoxFileContents, sender.ToString() & vbCrLf)
    End Sub


End Class
