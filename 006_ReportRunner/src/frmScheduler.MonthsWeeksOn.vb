' Three helpers reset whole groups of scheduling check boxes on a form: month choices,
' week-of-month choices and weekday-in-week choices. Whenever its guard lets it run, each helper
' first unticks every box in its group and then sets each box's Enabled to the passed flag, so the
' group ends up empty whether it is being switched on or off. Each guard tests one box of its
' group to decide whether the work can be skipped. The helpers share only the form's controls, and
' no call order between them is needed.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared


Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Overrides"

    Private Sub MonthsOn(ByVal bShow As Boolean)
        ' In VB, "=" binds tighter than And, so this reads Checked And (Enabled = bShow): it skips
        ' the reset only when List All is ticked and already has the requested Enabled state. For
        ' example, if it is ticked and enabled, MonthsOn(True) keeps the selection, while
        ' MonthsOn(False) goes on to clear and disable.
        If chk_List_All.Checked And chk_List_All.Enabled = bShow Then Exit Sub
        ' All the month boxes are cleared before any Enabled change, and this includes the Other
        ' box.
        chk_Frequency_Months.Checked = False
        chk_List_All.Checked = False
        chk_Frequency_Months_Other.Checked = False
        chk_Frequency_Jan.Checked = False
        chk_Frequency_Feb.Checked = False
        chk_Frequency_Mar.Checked = False
        chk_Frequency_Apr.Checked = False
        chk_Frequency_May.Checked = False
        chk_Frequency_Jun.Checked = False
        chk_Frequency_Jul.Checked = False
        chk_Frequency_Aug.Checked = False
        chk_Frequency_Sep.Checked = False
        chk_Frequency_Oct.Checked = False
        chk_Frequency_Nov.Checked = False
        chk_Frequency_Dec.Checked = False
        chk_Frequency_Months.Enabled = bShow
        chk_List_All.Enabled = bShow
        chk_Frequency_Jan.Enabled = bShow
        chk_Frequency_Feb.Enabled = bShow
        chk_Frequency_Mar.Enabled = bShow
        chk_Frequency_Apr.Enabled = bShow
        chk_Frequency_May.Enabled = bShow
        chk_Frequency_Jun.Enabled = bShow
        chk_Frequency_Jul.Enabled = bShow
        chk_Frequency_Aug.Enabled = bShow
        chk_Frequency_Sep.Enabled = bShow
        chk_Frequency_Oct.Enabled = bShow
        chk_Frequency_Nov.Enabled = bShow
        chk_Frequency_Dec.Enabled = bShow
        chk_Frequency_Months_Other.Enabled = bShow
        ' The button has no ticked state, so it is only enabled or disabled along with the boxes.
        btn_Frequency_Months.Enabled = bShow
    End Sub

    Private Sub WeeksOn(ByVal bShow As Boolean)
        ' Same guard shape as in MonthsOn, keyed on the last-week box. A ticked last-week box that
        ' already matches bShow leaves the week selection untouched.
        If chk_Frequency_Week_Last.Checked And chk_Frequency_Week_Last.Enabled = bShow Then Exit Sub
        chk_Frequency_Week_Last.Checked = False
        chk_Frequency_Week_First.Checked = False
        chk_Frequency_Week_Second.Checked = False
        chk_Frequency_Week_Third.Checked = False
        chk_Frequency_Week_Fourth.Checked = False
        chk_Frequency_Week_Fifth.Checked = False
        chk_Frequency_Week_Sixth.Checked = False
        chk_Frequency_Week_Last.Enabled = bShow
        chk_Frequency_Week_First.Enabled = bShow
        chk_Frequency_Week_Second.Enabled = bShow
        chk_Frequency_Week_Third.Enabled = bShow
        chk_Frequency_Week_Fourth.Enabled = bShow
        chk_Frequency_Week_Fifth.Enabled = bShow
        chk_Frequency_Week_Sixth.Enabled = bShow
    End Sub

    Private Sub OthersOff(ByVal bShow As Boolean)
        ' Unlike the other two guards, this one skips when the first-Monday box is unticked and
        ' already matches bShow. A ticked first-Monday box always forces the reset.
        If chk_first_monday.Checked = False And chk_first_monday.Enabled = bShow Then Exit Sub
        ' Covers the first and second weeks from Monday to Sunday and the third week from Monday
        ' to Friday, 19 boxes in all, each cleared and then toggled.
        chk_first_monday.Checked = False
        chk_first_tuesday.Checked = False
        chk_first_wednesday.Checked = False
        chk_first_thursday.Checked = False
        chk_first_friday.Checked = False
        chk_first_saturday.Checked = False
        chk_first_sunday.Checked = False
        chk_second_monday.Checked = False
        chk_second_tuesday.Checked = False
        chk_second_wednesday.Checked = False
        chk_second_thursday.Checked = False
        chk_second_friday.Checked = False
        chk_second_saturday.Checked = False
        chk_second_sunday.Checked = False
        chk_third_monday.Checked = False
        chk_third_tuesday.Checked = False
        chk_third_wednesday.Checked = False
        chk_third_thursday.Checked = False
        chk_third_friday.Checked = False
        chk_first_monday.Enabled = bShow
        chk_first_tuesday.Enabled = bShow
        chk_first_wednesday.Enabled = bShow
        chk_first_thursday.Enabled = bShow
        chk_first_friday.Enabled = bShow
        chk_first_saturday.Enabled = bShow
        chk_first_sunday.Enabled = bShow
        chk_second_monday.Enabled = bShow
        chk_second_tuesday.Enabled = bShow
        chk_second_wednesday.Enabled = bShow
        chk_second_thursday.Enabled = bShow
        chk_second_friday.Enabled = bShow
        chk_second_saturday.Enabled = bShow
        chk_second_sunday.Enabled = bShow
        chk_third_monday.Enabled = bShow
        chk_third_tuesday.Enabled = bShow
        chk_third_wednesday.Enabled = bShow
        chk_third_thursday.Enabled = bShow
        chk_third_friday.Enabled = bShow
    End Sub

#End Region 'Overrides

End Class
