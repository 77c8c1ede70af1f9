' Saves a few dashboard control states under appName when the form closes and restores them when
' it opens. SaveSettingsOnExit writes each control's selected index, text or chosen check box as a
' string under a fixed key. LoadSettingsAtBeginning reads the same keys back and applies them, so
' the key names must match in both methods or a value will never be restored. Index settings are
' applied only when the stored text is numeric, so a missing value leaves the designer default in
' place.
Imports System.Data.OleDb
Imports System.Management

Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Setting Functions"
    ''' <summary>
    ''' This saves the settings when the form is closed.
    ''' </summary>
    Private Sub SaveSettingsOnExit()
        '[FeatureLightsOn]     'Feature Lights Enabled for Detail Report Selection
        SaveSetting(appName, "tsFeatureLightsOn", Me.tsFeatureLightsOn.SelectedIndex.ToString())
        '[InstrumentID]
        SaveSetting(appName, "tsInstrumentID", Me.tsInstrumentID.SelectedIndex.ToString())

        ' Stored as the control's text rather than an index; loading restores it only when the
        ' stored text is non-empty.
        SaveSetting(appName, "GM_DS_Show_All_Stats", Me.GM_DashBoard_Show_All_Stats_on_Start.Text)

        '[dgrVisitDetailReportFlag]
        If Me.IsLoaded_dgrVisitDetail_ready.CheckState = CheckState.Checked Then SaveSetting(appName, "IsLoaded_dgrVisitDetail_ready", "ready")
        If Me.IsLoaded_dgrVisitDetail_summary.CheckState = CheckState.Checked Then SaveSetting(appName, "IsLoaded_dgrVisitDetail_ready", "summary")
        If Me.IsLoaded_dgrVisitDetail_DETAIL.CheckState = CheckState.Checked Then SaveSetting(appName, "IsLoaded_dgrVisitDetail_ready", "DETAIL")

        SaveSetting(appName, "radselReportAutomation", Me.radselReportAutomation.SelectedIndex.ToString())

    End Sub 'SaveSettingsOnExit

    ''' <summary>
    ''' This loads the settings saved when the form was last closed.
    ''' </summary>
    Private Sub LoadSettingsAtBeginning()
        Dim tmpValue As String = ""

        ' The IsNumeric guard skips an empty or non-numeric stored value and keeps the current
        ' selection.
        tmpValue = GetSetting(appName, "tsFeatureLightsOn")
        '***************************
        If IsNumeric(tmpValue) Then Me.tsFeatureLightsOn.SelectedIndex = CInt(tmpValue)

        tmpValue = GetSetting(appName, "tsInstrumentID")
        '***************************
        If IsNumeric(tmpValue) Then Me.tsInstrumentID.SelectedIndex = CInt(tmpValue)

        tmpValue = GetSetting(appName, "GM_DS_Show_All_Stats")
        '***************************

        If tmpValue <> "" Then
            Me.GM_DashBoard_Show_All_Stats_on_Start.Text = tmpValue
        End If

        ' The three check boxes act as one choice: a recognised value checks exactly one box and
        ' clears the other two.
        tmpValue = GetSetting(appName, "IsLoaded_dgrVisitDetail_ready")
        Select Case tmpValue
            Case "ready"
                Me.IsLoaded_dgrVisitDetail_ready.CheckState = CheckState.Checked
                Me.IsLoaded_dgrVisitDetail_summary.CheckState = CheckState.Unchecked
                Me.IsLoaded_dgrVisitDetail_DETAIL.CheckState = CheckState.Unchecked
            Case "summary"
                Me.IsLoaded_dgrVisitDetail_ready.CheckState = CheckState.Unchecked
                Me.IsLoaded_dgrVisitDetail_summary.CheckState = CheckState.Checked
                Me.IsLoaded_dgrVisitDetail_DETAIL.CheckState = CheckState.Unchecked
            Case "DETAIL"
                Me.IsLoaded_dgrVisitDetail_ready.CheckState = CheckState.Unchecked
                Me.IsLoaded_dgrVisitDetail_summary.CheckState = CheckState.Unchecked
                Me.IsLoaded_dgrVisitDetail_DETAIL.CheckState = CheckState.Checked
            ' Any other value, including a missing key, puts all three boxes in the Indeterminate
            ' state rather than choosing one.
            Case Else
                Me.IsLoaded_dgrVisitDetail_ready.CheckState = CheckState.Indeterminate
                Me.IsLoaded_dgrVisitDetail_summary.CheckState = CheckState.Indeterminate
                Me.IsLoaded_dgrVisitDetail_DETAIL.CheckState = CheckState.Indeterminate
        End Select

        ' Restored the same way as the two earlier index settings.
        tmpValue = GetSetting(appName, "radselReportAutomation")
        If IsNumeric(tmpValue) Then Me.radselReportAutomation.SelectedIndex = CInt(tmpValue)
    End Sub 'LoadSettingsAtBeginning

#End Region

End Class
