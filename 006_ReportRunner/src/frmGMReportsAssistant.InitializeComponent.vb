' The monitoring reports assistant's designer code: the controls its designer file declares (frmGMReportsAssistant.Designer.vb)
' and its code uses, in a plain layout: the View and Close buttons at the top; the reports to open (reports viewed,
' batches processed); the date scope with its from/to boxes; the sort order. The other designer file
' (frmGMReportsAssistant.OtherLayout.Designer.vb) lays out another version's controls that no code of this form uses and is kept
' out. The handlers are wired at the end.
Partial Public Class frmGMReportsAssistant

    ' The from/to boxes under the names the form's code reads them by.
    Friend WithEvents MaskedTextBoxAdvStart As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
    ''' <summary>
    ''' InitializeComponent assigns this the same control as MaskedTextBoxDateTo, so reading or
    ''' setting either name affects one box.
    ''' </summary>
    Friend WithEvents MaskedTextBoxAdvEnd As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonView = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblReports = New System.Windows.Forms.Label()
        Me.CheckBoxReportsViewed = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBatchesProcessed = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblScope = New System.Windows.Forms.Label()
        Me.RadioButtonToday = New System.Windows.Forms.RadioButton()
        Me.RadioButtonYesterday = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPast24Hours = New System.Windows.Forms.RadioButton()
        Me.RadioButtonThisWeek = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLastWeek = New System.Windows.Forms.RadioButton()
        Me.RadioButtonThisMonth = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLastMonth = New System.Windows.Forms.RadioButton()
        Me.RadioButtonThisYear = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLastYear = New System.Windows.Forms.RadioButton()
        Me.RadioButtonEverything = New System.Windows.Forms.RadioButton()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.MaskedTextBoxDateFrom = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.MaskedTextBoxDateTo = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonReportDate = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReportUser = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDateReport = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDateUser = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUserReport = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUserDate = New System.Windows.Forms.RadioButton()
        Me.MaskedTextBoxAdvStart = Me.MaskedTextBoxDateFrom
        Me.MaskedTextBoxAdvEnd = Me.MaskedTextBoxDateTo
        Me.SuspendLayout()

        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 48
        Me.ReflectionImage1.SetBounds(8, 4, 40, 40)
        Me.JnButtonView.Text = "View"
        Me.JnButtonView.SetBounds(300, 10, 90, 28)
        Me.JnButtonClose.Text = "Close"
        Me.JnButtonClose.SetBounds(400, 10, 90, 28)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReflectionImage1, Me.JnButtonView, Me.JnButtonClose})

        Me.Panel3.SetBounds(8, 56, 482, 56)
        Me.lblReports.Text = "Reports"
        Me.lblReports.SetBounds(4, 4, 200, 18)
        Me.CheckBoxReportsViewed.Text = "Reports viewed"
        Me.CheckBoxReportsViewed.SetBounds(4, 26, 200, 22)
        Me.CheckBoxBatchesProcessed.Text = "Batches processed"
        Me.CheckBoxBatchesProcessed.SetBounds(220, 26, 200, 22)
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblReports, Me.CheckBoxReportsViewed, Me.CheckBoxBatchesProcessed})

        Me.Panel2.SetBounds(8, 116, 482, 180)
        Me.lblScope.Text = "Scope"
        Me.lblScope.SetBounds(4, 4, 200, 18)
        Dim aScope As System.Windows.Forms.RadioButton() = {Me.RadioButtonToday, Me.RadioButtonYesterday, Me.RadioButtonPast24Hours, Me.RadioButtonThisWeek, Me.RadioButtonLastWeek, Me.RadioButtonThisMonth, Me.RadioButtonLastMonth, Me.RadioButtonThisYear, Me.RadioButtonLastYear, Me.RadioButtonEverything}
        Dim aScopeText As String() = {"Today", "Yesterday", "Past 24 hours", "This week", "Last week", "This month", "Last month", "This year", "Last year", "Everything"}
        For i As Integer = 0 To aScope.Length - 1
            aScope(i).Text = aScopeText(i)
            aScope(i).SetBounds(4 + (i Mod 2) * 160, 26 + (i \ 2) * 24, 150, 22)
            Me.Panel2.Controls.Add(aScope(i))
        Next
        Me.RadioButtonToday.Checked = True
        Me.LabelX1.Text = "From / To"
        Me.LabelX1.SetBounds(330, 26, 140, 20)
        Me.MaskedTextBoxDateFrom.SetBounds(330, 50, 140, 22)
        Me.MaskedTextBoxDateTo.SetBounds(330, 78, 140, 22)
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblScope, Me.LabelX1, Me.MaskedTextBoxDateFrom, Me.MaskedTextBoxDateTo})

        Me.Panel4.SetBounds(8, 300, 482, 104)
        Me.Label1.Text = "Sort by"
        Me.Label1.SetBounds(4, 4, 200, 18)
        Dim aSort As System.Windows.Forms.RadioButton() = {Me.RadioButtonReportDate, Me.RadioButtonReportUser, Me.RadioButtonDateReport, Me.RadioButtonDateUser, Me.RadioButtonUserReport, Me.RadioButtonUserDate}
        Dim aSortText As String() = {"Report, date", "Report, user", "Date, report", "Date, user", "User, report", "User, date"}
        For i As Integer = 0 To aSort.Length - 1
            aSort(i).Text = aSortText(i)
            aSort(i).SetBounds(4 + (i Mod 3) * 156, 26 + (i \ 3) * 24, 150, 22)
            Me.Panel4.Controls.Add(aSort(i))
        Next
        Me.RadioButtonReportDate.Checked = True
        Me.Panel4.Controls.Add(Me.Label1)

        Me.ClientSize = New System.Drawing.Size(498, 412)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel3, Me.Panel2, Me.Panel4})
        Me.Name = "frmGMReportsAssistant"
        Me.Text = "Monitoring reports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

        AddHandler Me.Load, AddressOf frmGMReportsAssistant_Load
        AddHandler Me.JnButtonView.Click, AddressOf JnButtonView_Click
        AddHandler Me.RadioButtonToday.CheckedChanged, AddressOf RadioButtonToday_CheckedChanged
        AddHandler Me.RadioButtonYesterday.CheckedChanged, AddressOf RadioButtonYesterday_CheckedChanged
        AddHandler Me.RadioButtonPast24Hours.CheckedChanged, AddressOf RadioButtonPast24Hours_CheckedChanged
        AddHandler Me.RadioButtonThisWeek.CheckedChanged, AddressOf RadioButtonThisWeek_CheckedChanged
        AddHandler Me.RadioButtonLastWeek.CheckedChanged, AddressOf RadioButtonLastWeek_CheckedChanged
        AddHandler Me.RadioButtonThisMonth.CheckedChanged, AddressOf RadioButtonThisMonth_CheckedChanged
        AddHandler Me.RadioButtonLastMonth.CheckedChanged, AddressOf RadioButtonLastMonth_CheckedChanged
        AddHandler Me.RadioButtonThisYear.CheckedChanged, AddressOf RadioButtonThisYear_CheckedChanged
        AddHandler Me.RadioButtonLastYear.CheckedChanged, AddressOf RadioButtonLastYear_CheckedChanged
        AddHandler Me.RadioButtonEverything.CheckedChanged, AddressOf RadioButtonEverything_CheckedChanged
    End Sub

End Class
