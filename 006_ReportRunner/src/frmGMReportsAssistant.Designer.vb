<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGMReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonView As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonPast24Hours As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonYesterday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonToday As System.Windows.Forms.RadioButton
    Friend WithEvents lblScope As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxReportsViewed As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBatchesProcessed As System.Windows.Forms.CheckBox
    Friend WithEvents lblReports As System.Windows.Forms.Label
    Friend WithEvents RadioButtonEverything As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLastYear As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonThisYear As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLastMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonThisMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLastWeek As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonThisWeek As System.Windows.Forms.RadioButton
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonReportDate As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReportUser As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDateReport As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDateUser As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUserReport As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUserDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBoxDateFrom As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
    Friend WithEvents MaskedTextBoxDateTo As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv

    Private strStart As String = " 00:00:00"
    Private strEnd As String = " 23:59:59"
    Public strLastButton As String = ""
    Public strSingleReportKey As String = ""
    Public strFilteredReportsKeys As String = ""
End Class
