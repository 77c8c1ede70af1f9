''' <summary>
''' The helpers that frmDebugTokens_Load and kkVerifyFields call: the log line and the window's place,
''' size, tool tips and scroll bars.
''' </summary>
Partial Public Class frmDebugTokens

    Private Sub LogIt(ByVal strMessage As String)
        kkutil.ConfigAddToLogFile(Me.strLogFileName, strMessage)
    End Sub

    ''' <summary>
    ''' Brings a window that lies outside every screen back to the middle of the screen it is nearest to.
    ''' </summary>
    Private Sub CorrectFormLocation(ByVal frm As Form)
        Dim kkArea As Rectangle = Screen.GetWorkingArea(frm)
        If Not kkArea.IntersectsWith(frm.Bounds) Then
            frm.Location = New Point(kkArea.Left + (kkArea.Width - frm.Width) \ 2, kkArea.Top + (kkArea.Height - frm.Height) \ 2)
        End If
    End Sub

    ''' <summary>
    ''' Shrinks a window that is larger than the working area of its screen, and keeps it on that screen.
    ''' </summary>
    Private Sub CorrectFormSize(ByVal frm As Form)
        Dim kkArea As Rectangle = Screen.GetWorkingArea(frm)
        frm.Size = New Size(Math.Min(frm.Width, kkArea.Width), Math.Min(frm.Height, kkArea.Height))
        frm.Location = New Point(Math.Max(kkArea.Left, Math.Min(frm.Left, kkArea.Right - frm.Width)), Math.Max(kkArea.Top, Math.Min(frm.Top, kkArea.Bottom - frm.Height)))
    End Sub

    ''' <summary>
    ''' Shows each control's AccessibleDescription as its tool tip; a new ToolTip where none is given.
    ''' </summary>
    Private Sub SetupToolTips(ByVal frm As Form, ByVal ctlParent As Control, ByVal kkToolTip As ToolTip)
        If kkToolTip Is Nothing Then kkToolTip = New ToolTip(Me.components)
        For Each ctl As Control In ctlParent.Controls
            If Not String.IsNullOrEmpty(ctl.AccessibleDescription) Then kkToolTip.SetToolTip(ctl, ctl.AccessibleDescription)
            If ctl.HasChildren Then Me.SetupToolTips(frm, ctl, kkToolTip)
        Next
    End Sub

    ''' <summary>
    ''' Lets the window and its panels scroll where the screen is too small for them; ctlSkip keeps its
    ''' own setting.
    ''' </summary>
    Private Sub SetScrollBars(ByVal frm As Form, ByVal ctlParent As Control, ByVal ctlSkip As Control)
        If TypeOf ctlParent Is ScrollableControl AndAlso ctlParent IsNot ctlSkip Then CType(ctlParent, ScrollableControl).AutoScroll = True
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is Panel Then Me.SetScrollBars(frm, ctl, ctlSkip)
        Next
    End Sub

End Class
