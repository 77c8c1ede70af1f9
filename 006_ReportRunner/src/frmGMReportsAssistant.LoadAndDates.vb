' Fills the form's start and end masked text boxes with a date range for the report. On load, both
' boxes get today's date with the start and end suffixes, and then the start-over routine runs.
' Each date radio button's CheckedChanged handler passes the form to AdjustDateRadioButtonLogic.
' CheckDateRadioButtons turns whichever range button is checked into start and end text, mostly by
' formatting a computed date with a resource-supplied pattern.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports jn.Win
Imports LogicNP.ShellObjects
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.DirectoryServices.AccountManagement
Imports Twilio
Imports System.DirectoryServices
Imports Microsoft.Win32
Imports Report_Runner.DBFuncLib
Imports Singletons

Partial Public Class frmGMReportsAssistant
    Inherits Office2007Form

    Private Sub CheckBoxMaster_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub CheckBoxFormulasXREF_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The boxes are given today's start and end text before ButtonStartOver_Click runs, so that
    ''' routine sees a populated range.
    ''' </summary>
    Private Sub frmGMReportsAssistant_Load(ByVal sender As Object, ByVal e As EventArgs)
        MaskedTextBoxAdvStart.Text = Date.Today.ToString(StringResources.GetString(141978) & strStart)
        MaskedTextBoxAdvEnd.Text = Date.Today.ToString(StringResources.GetString(141978) & strEnd)

        ButtonStartOver_Click()
    End Sub

    ''' <summary>
    ''' Every range button's handler is the same single call, so a button's date behaviour lives in
    ''' AdjustDateRadioButtonLogic rather than in its own handler.
    ''' </summary>
    Private Sub RadioButtonToday_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    ''' <summary>
    ''' The ElseIf chain means only the first checked button in this order sets the boxes. If no
    ''' button is checked, both boxes keep their current text.
    ''' </summary>
    Private Sub CheckDateRadioButtons()
        If RadioButtonToday.Checked = True Then
            ' Today uses Date.Today, while the later branches start from Date.Now. In the ToString
            ' branches the time of day in the text comes from the strStart or strEnd part of the
            ' pattern.
            MaskedTextBoxAdvStart.Text = Date.Today.ToString(StringResources.GetString(141978) & strStart)
            MaskedTextBoxAdvEnd.Text = Date.Today.ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonYesterday.Checked = True Then
            MaskedTextBoxAdvStart.Text = Date.Now.AddDays(IntConstants.GetIntFactor(15840)).ToString(StringResources.GetString(141978) & strStart)
            MaskedTextBoxAdvEnd.Text = Date.Now.AddDays(IntConstants.GetIntFactor(15848)).ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonPast24Hours.Checked = True Then
            ' This branch uses a different pattern with no strStart or strEnd suffix, so both ends
            ' keep the current clock time instead of a fixed start or end of day.
            MaskedTextBoxAdvStart.Text = Date.Now.AddDays(IntConstants.GetIntFactor(15856)).ToString(StringResources.GetString(141999))
            MaskedTextBoxAdvEnd.Text = Date.Now.ToString(StringResources.GetString(141999))

        ElseIf RadioButtonThisWeek.Checked = True Then
            ' DayOfWeek counts from Sunday as 0. On a Wednesday (3), AddDays(-3) lands on the
            ' preceding Sunday, and on a Sunday it stays on the same day.
            MaskedTextBoxAdvStart.Text = Date.Now.AddDays(-(Now.DayOfWeek)).ToString(StringResources.GetString(141978) & strStart)
            MaskedTextBoxAdvEnd.Text = Date.Now.AddDays(IntConstants.GetFlag(15864) - Now.DayOfWeek).ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonLastWeek.Checked = True Then
            MaskedTextBoxAdvStart.Text = Date.Now.AddDays(-(Now.DayOfWeek + IntConstants.GetFlag(15868))).ToString(StringResources.GetString(141978) & strStart)
            MaskedTextBoxAdvEnd.Text = Date.Now.AddDays(-(Now.DayOfWeek + IntConstants.GetFlag(15872))).ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonThisMonth.Checked = True Then
            MaskedTextBoxAdvStart.Text = Date.Now.AddDays(-(Now.Day - IntConstants.GetFlag(15876))).ToString(StringResources.GetString(141978) & strStart)
            MaskedTextBoxAdvEnd.Text = Date.Now.AddDays(-(Now.Day - IntConstants.GetFlag(15880))).AddMonths(IntConstants.GetFlag(15884)).AddDays(IntConstants.GetIntFactor(15888)).ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonLastMonth.Checked = True Then
            ' Unlike most branches, the start text is assembled by joining strings: a month part,
            ' a resource separator, the year taken from the shifted date, and strStart. So
            ' strStart is added as literal text here, not as part of a format pattern.
            MaskedTextBoxAdvStart.Text = Strings.Right((IntConstants.GetFlag(15896) + Month(Date.Now.AddMonths(IntConstants.GetFlag(15900)))).ToString(), IntConstants.GetFlag(15904)) & StringResources.GetString(142038) & Date.Now.AddMonths(IntConstants.GetFlag(15908)).Year.ToString() & strStart
            ' Subtracting the day-of-month gives the last day of the previous month. On the 15th,
            ' AddDays(-15) lands on the final day of the prior month.
            MaskedTextBoxAdvEnd.Text = Date.Now.AddDays(-(Now.Day)).ToString(StringResources.GetString(141978) & strEnd)

        ElseIf RadioButtonThisYear.Checked = True Then
            ' The year branches add fixed resource text in front of the year number, so the month
            ' and day come from those resources rather than from date arithmetic.
            MaskedTextBoxAdvStart.Text = StringResources.GetString(142047) & Now.Year & strStart
            MaskedTextBoxAdvEnd.Text = StringResources.GetString(142060) & Now.Year & strEnd

        ElseIf RadioButtonLastYear.Checked = True Then
            MaskedTextBoxAdvStart.Text = StringResources.GetString(142047) & (Year(Now) - IntConstants.GetFlag(15912)).ToString() & strStart
            MaskedTextBoxAdvEnd.Text = StringResources.GetString(142060) & (Year(Now) - IntConstants.GetFlag(15916)).ToString() & strEnd

        ElseIf RadioButtonEverything.Checked = True Then
            ' The start is a fixed resource string plus strStart, independent of the clock. The
            ' end is today formatted with strEnd.
            MaskedTextBoxAdvStart.Text = StringResources.GetString(142073) & strStart
            MaskedTextBoxAdvEnd.Text = Date.Now.ToString(StringResources.GetString(141978) & strEnd)

        End If

    End Sub

    Private Sub RadioButtonYesterday_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonPast24Hours_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonThisWeek_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonLastWeek_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonThisMonth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonLastMonth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonThisYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonLastYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

    Private Sub RadioButtonEverything_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDateRadioButtonLogic(Me)
    End Sub

End Class
