''' <summary>
''' The window helpers that frmDebugTokens.TokenRenewal.vb calls: a small "Please wait..." window over the form while a
''' token job runs, and the form's message list (its ListView named listView_Main).
''' </summary>
Public Module AppGUIDev

    Private kkWaitForm As Form

    Public Sub ShowWaitForm(ByVal frmOwner As Form)
        HideWaitForm(frmOwner)
        kkWaitForm = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False, .ShowInTaskbar = False,
            .Text = frmOwner.Text, .StartPosition = FormStartPosition.Manual, .ClientSize = New Size(240, 60)}
        kkWaitForm.Controls.Add(New Label With {.Text = "Please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        kkWaitForm.Location = New Point(frmOwner.Left + (frmOwner.Width - kkWaitForm.Width) \ 2, frmOwner.Top + (frmOwner.Height - kkWaitForm.Height) \ 2)
        frmOwner.UseWaitCursor = True
        kkWaitForm.Show(frmOwner)
        kkWaitForm.Refresh()
    End Sub

    ''' <summary>
    ''' True where a wait window was open and is closed now.
    ''' </summary>
    Public Function HideWaitForm(ByVal frmOwner As Form) As Boolean
        frmOwner.UseWaitCursor = False
        If kkWaitForm Is Nothing Then Return False
        kkWaitForm.Close()
        kkWaitForm.Dispose()
        kkWaitForm = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Adds a line to the form's message list.
    ''' </summary>
    Public Sub AddTextLV(ByVal frmOwner As Form, ByVal strText As String)
        CType(frmOwner.Controls.Find("listView_Main", True)(0), ListView).Items.Add(strText)
    End Sub

    ''' <summary>
    ''' Scrolls the list to the item at intIndex; an index past the end (such as the item count) shows the last item.
    ''' </summary>
    Public Sub ListView_EnsureVisible(ByVal lvList As ListView, ByVal intIndex As Integer)
        If lvList.Items.Count > 0 Then lvList.EnsureVisible(Math.Min(intIndex, lvList.Items.Count - 1))
    End Sub

    ''' <summary>
    ''' Widens each column to its longest text.
    ''' </summary>
    Public Sub ListView_AutoSize(ByVal lvList As ListView)
        lvList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

End Module
