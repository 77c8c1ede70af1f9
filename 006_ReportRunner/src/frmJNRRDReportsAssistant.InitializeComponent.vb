' The documentor's reports assistant's designer code: the controls its form file declares (frmJNRRDReportsAssistant.vb)
' and its code uses, in a plain layout: the View and Close buttons at the top; the scope (selected, filtered or all
' reports); the four reports (master, database, fields and formulas cross-references) with the sections of the
' master report and the formula options. The designer file (frmJNRRDReportsAssistant.Designer.vb) lays out another
' version's window (tabs, grids and panels that no code of this form uses) and is kept out. Handlers wired at the end.
Partial Public Class frmJNRRDReportsAssistant

    ' The scope choices under the names the documentor window sets their counts by (frmMAINDocumentor.RibbonButtons.vb).
    Friend WithEvents rbReportPassThroughSql As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Not a separate control: InitializeComponent points this name at RadioButtonFilteredReports,
    ''' so both names reach the one filtered-scope button.
    ''' </summary>
    Friend WithEvents rbReportPassThroughSqlFilteredByFilterValuesInListOfPrimaryKeys As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonView = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblScope = New System.Windows.Forms.Label()
        Me.RadioButtonSelectedReport = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFilteredReports = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAllReports = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblReports = New System.Windows.Forms.Label()
        Me.CheckBoxMaster = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowSummary = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowStatistics = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowRecordSelection = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowGroupRecordSelection = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowTables = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowFormulas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowParameters = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowObjects = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseXREF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFieldsXREF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFormulasXREF = New System.Windows.Forms.CheckBox()
        Me.RadioButtonGroupByFormulaName = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupByFormulaText = New System.Windows.Forms.RadioButton()
        Me.CheckBoxShowFormulaText = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowOnlyMultiples = New System.Windows.Forms.CheckBox()
        Me.rbReportPassThroughSql = Me.RadioButtonAllReports
        Me.rbReportPassThroughSqlFilteredByFilterValuesInListOfPrimaryKeys = Me.RadioButtonFilteredReports
        Me.SuspendLayout()

        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 48
        Me.ReflectionImage1.SetBounds(8, 4, 40, 40)
        Me.JnButtonView.Text = "View"
        Me.JnButtonView.SetBounds(300, 10, 90, 28)
        Me.JnButtonClose.Text = "Close"
        Me.JnButtonClose.SetBounds(400, 10, 90, 28)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReflectionImage1, Me.JnButtonView, Me.JnButtonClose})

        Me.Panel2.SetBounds(8, 56, 482, 52)
        Me.lblScope.Text = "Scope"
        Me.lblScope.SetBounds(4, 4, 200, 18)
        Me.RadioButtonSelectedReport.Text = "Selected report"
        Me.RadioButtonSelectedReport.SetBounds(4, 26, 150, 22)
        Me.RadioButtonFilteredReports.Text = "Filtered reports"
        Me.RadioButtonFilteredReports.SetBounds(160, 26, 150, 22)
        Me.RadioButtonAllReports.Text = "All reports"
        Me.RadioButtonAllReports.SetBounds(316, 26, 150, 22)
        Me.RadioButtonAllReports.Checked = True
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblScope, Me.RadioButtonSelectedReport, Me.RadioButtonFilteredReports, Me.RadioButtonAllReports})

        Me.Panel3.SetBounds(8, 112, 482, 262)
        Me.lblReports.Text = "Reports"
        Me.lblReports.SetBounds(4, 4, 200, 18)
        Me.CheckBoxMaster.Text = "Master report"
        Me.CheckBoxMaster.SetBounds(4, 26, 200, 22)
        Me.CheckBoxMaster.Checked = True
        Dim aSections As System.Windows.Forms.CheckBox() = {Me.CheckBoxShowSummary, Me.CheckBoxShowStatistics, Me.CheckBoxShowRecordSelection, Me.CheckBoxShowGroupRecordSelection, Me.CheckBoxShowTables, Me.CheckBoxShowFormulas, Me.CheckBoxShowParameters, Me.CheckBoxShowObjects}
        Dim aSectionText As String() = {"Summary", "Statistics", "Record selection", "Group selection", "Tables", "Formulas", "Parameters", "Objects"}
        For i As Integer = 0 To aSections.Length - 1
            aSections(i).Text = aSectionText(i)
            aSections(i).Checked = True
            aSections(i).SetBounds(24 + (i Mod 4) * 112, 50 + (i \ 4) * 24, 110, 22)
            Me.Panel3.Controls.Add(aSections(i))
        Next
        Me.CheckBoxDatabaseXREF.Text = "Database cross-reference"
        Me.CheckBoxDatabaseXREF.SetBounds(4, 104, 220, 22)
        Me.CheckBoxFieldsXREF.Text = "Fields cross-reference"
        Me.CheckBoxFieldsXREF.SetBounds(4, 130, 220, 22)
        Me.CheckBoxFormulasXREF.Text = "Formulas cross-reference"
        Me.CheckBoxFormulasXREF.SetBounds(4, 156, 220, 22)
        Me.RadioButtonGroupByFormulaName.Text = "Group by formula name"
        Me.RadioButtonGroupByFormulaName.SetBounds(24, 180, 200, 22)
        Me.RadioButtonGroupByFormulaName.Checked = True
        Me.RadioButtonGroupByFormulaText.Text = "Group by formula text"
        Me.RadioButtonGroupByFormulaText.SetBounds(240, 180, 200, 22)
        Me.CheckBoxShowFormulaText.Text = "Show formula text"
        Me.CheckBoxShowFormulaText.SetBounds(24, 206, 200, 22)
        Me.CheckBoxShowOnlyMultiples.Text = "Show only multiples"
        Me.CheckBoxShowOnlyMultiples.SetBounds(240, 206, 200, 22)
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblReports, Me.CheckBoxMaster, Me.CheckBoxDatabaseXREF, Me.CheckBoxFieldsXREF, Me.CheckBoxFormulasXREF, Me.RadioButtonGroupByFormulaName, Me.RadioButtonGroupByFormulaText, Me.CheckBoxShowFormulaText, Me.CheckBoxShowOnlyMultiples})

        Me.ClientSize = New System.Drawing.Size(498, 382)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel2, Me.Panel3})
        Me.Name = "frmJNRRDReportsAssistant"
        Me.Text = "Reports assistant"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

        AddHandler Me.JnButtonView.Click, AddressOf JnButtonView_Click
    End Sub

End Class
