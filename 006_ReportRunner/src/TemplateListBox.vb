' The window the Documentor shows while it documents a report (jnClassReportRunnerDocumentor.jnLoopReportGatherObjectsAndStatsToXML):
' it lists the report's parameters, each with the value it is documented with (its current value, else its first
' default), and puts them into jnCrystal.myParameterArrayList in the program's parameter entry form
' (index;parameter field name;name;type;Use Current Value;value;), which the documentation reads back. OK closes it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class TemplateListBox
    Inherits Form

    Friend strParameterPassedReportName As String = ""

    Friend WithEvents ListBoxParameters As ListBox
    Friend WithEvents ButtonOK As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListBoxParameters = New ListBox()
        Me.ButtonOK = New Button()
        Me.SuspendLayout()
        Me.ListBoxParameters.Dock = DockStyle.Fill
        Me.ListBoxParameters.Name = "ListBoxParameters"
        Me.ButtonOK.Dock = DockStyle.Bottom
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.DialogResult = DialogResult.OK
        Me.Controls.Add(Me.ListBoxParameters)
        Me.Controls.Add(Me.ButtonOK)
        Me.AcceptButton = Me.ButtonOK
        Me.ClientSize = New Size(420, 260)
        Me.Name = "TemplateListBox"
        Me.Text = "Report Parameters"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub TemplateListBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = IO.Path.GetFileName(strParameterPassedReportName)
        Dim rpt As New ReportDocument()
        Try
            rpt.Load(strParameterPassedReportName, OpenReportMethod.OpenReportByDefault)
            Dim intParameter As Integer = 0
            For Each oField As ParameterFieldDefinition In rpt.DataDefinition.ParameterFields
                Dim oValues As ParameterValues = If(oField.HasCurrentValue, oField.CurrentValues, oField.DefaultValues)
                Dim strValue As String = ""
                If oValues.Count > 0 AndAlso TypeOf oValues(0) Is ParameterDiscreteValue Then strValue = Convert.ToString(CType(oValues(0), ParameterDiscreteValue).Value)
                Dim sep As String = ReportRunner.gSeparator
                jnCrystal.myParameterArrayList.Add(CStr(intParameter) & sep & oField.ParameterFieldName & sep & oField.Name & sep & oField.ParameterValueKind.ToString() & sep & "Use Current Value" & sep & strValue & sep)
                ListBoxParameters.Items.Add(oField.Name & " = " & strValue)
                intParameter += 1
            Next
        Finally
            rpt.Close()
            rpt.Dispose()
        End Try
    End Sub

End Class
