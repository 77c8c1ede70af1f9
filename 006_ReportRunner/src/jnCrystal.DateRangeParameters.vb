Option Compare Text

Imports System.Net.Mail
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Module jnCrystal


#Region "APIs"


    'this sub builds a date range parameter & fills in the current value if it applies
    Private Sub BuildParmTypeDATERANGE(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer,
                                       ByVal strCurrentParameterValue As String,
                                       ByVal bCurrentParameterSelected As Boolean)

        'Pipe Delimited array containing the parameter information
        Dim astrParameterInfo() As String = strStringIn.Split(gSeparator)

        ' Throws if the ID field is not a whole number, or if the split yields too few fields for
        ' the indexes used here.
        Dim intParmID As Integer = Convert.ToInt32(astrParameterInfo(ReportParameter.piReportParameterID))

        Dim strParmFormatString As String

        ' Five separator-joined fields with the value format string at positions two and four;
        ' both pickers get this same Tag.
        strParmFormatString = "8566" & gSeparator _
            & astrParameterInfo(ReportParameter.piValueFormatString) & gSeparator _
            & "203754" & gSeparator _
            & astrParameterInfo(ReportParameter.piValueFormatString) & gSeparator _
            & "8566"

        Dim ctlParmDateRange As ctrlParmDateRange = New ctrlParmDateRange

        ' 8 + 94 * 0 = 8, so every range control starts at x = 8 and only the vertical position
        ' varies.
        ctlParmDateRange.Location = New Point(8 + (94 * 0), intLocation)
        ctlParmDateRange.lblParameterName.Text = astrParameterInfo(ReportParameter.piParameterName)
        ctlParmDateRange.intParameterID = intParmID

        ctlParmDateRange.dtPickStartDate.Tag = strParmFormatString
        ctlParmDateRange.dtpickEndDate.Tag = strParmFormatString
        ' Placeholder text until the text boxes are filled elsewhere.
        ctlParmDateRange.txtStartDateValue.Text = "LOADING..."
        ctlParmDateRange.txtEndDateValue.Text = "LOADING..."

        'If this is the current parameter, select it
        If bCurrentParameterSelected Then ctlParmDateRange.chkUseThis.Checked = gbUseCurrentParameter

        'get the current parameter value if we have one
        If Not ReportRunner.IsNullOrEmptyDate(cbuildreportparameters.ExtractStartDate(strCurrentParameterValue, DEFAULTSTARTDATE, CURRENTDATE)) Then
            ctlParmDateRange.dtPickStartDate.Value = cbuildreportparameters.ExtractStartDate(strCurrentParameterValue, DEFAULTSTARTDATE, CURRENTDATE)
        Else
            ' An empty saved start is shown as EMPTY_NULL_DATE rather than a default date.
            ctlParmDateRange.dtPickStartDate.Value = EMPTY_NULL_DATE
        End If

        If Not ReportRunner.IsNullOrEmptyDate(cbuildreportparameters.ExtractEndDate(strCurrentParameterValue, DEFAULTENDDATE, CURRENTDATE)) Then
            ctlParmDateRange.dtpickEndDate.Value = cbuildreportparameters.ExtractEndDate(strCurrentParameterValue, DEFAULTENDDATE, CURRENTDATE)
        Else
            ctlParmDateRange.dtpickEndDate.Value = EMPTY_NULL_DATE
        End If

        'populate dropdown box for commonly used date ranges

        Dim strDropdown As String = "5540" & gSeparator _
            & "Week" & gSeparator _
            & "9074" & gSeparator _
            & "Month" & gSeparator _
            & "9430" & gSeparator _
            & "Quarter" & gSeparator _
            & "9431" & gSeparator _
            & "Year" & gSeparator _
            & "5540" & gSeparator _
            & ""

        ' The list alternates a number and a label; the last pair has an empty label.
        ComboSetItems(ctlParmDateRange.cbDateRanges, strDropdown, gSeparator)

        ' A Nothing style string converts to 0; non-numeric text throws, and an index outside the
        ' list's items throws too.
        ctlParmDateRange.cbxDateTimeInclusion.SelectedIndex = Convert.ToInt32(cbuildreportparameters.ExtractStyleInfo(strCurrentParameterValue))

        ' All values are filled in before the control is placed on the panel.
        panel_setup.AddControlToPanel(getPanelObject(strPanelName, "ParametersPanel"), ctlParmDateRange)

        ' This clears only the local reference; the control is not disposed here.
        ctlParmDateRange = Nothing

    End Sub

    'this sub builds a date time range parameter & fills in the current value if it applies
    Private Sub BuildParmTypeDATETIMERANGE(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer,
                                           ByVal strCurrentParameterValue As String,
                                           ByVal bCurrentParameterSelected As Boolean)

        'Pipe Delimited array containing the parameter information
        Dim astrParameterInfo() As String
        Dim intParmID As Integer
        Dim strParmFormatString As String
        astrParameterInfo = strStringIn.Split(gSeparator)
        Dim dt As DateTime

        ' Throws if the ID field is not a whole number, or if the split yields too few fields.
        intParmID = Convert.ToInt32(astrParameterInfo(ReportParameter.piReportParameterID))
        strParmFormatString = "8566" & gSeparator _
            & astrParameterInfo(ReportParameter.piValueFormatString) & gSeparator _
            & "203754" & gSeparator _
            & astrParameterInfo(ReportParameter.piValueFormatString) & gSeparator _
            & "8566"

        Dim ctlParmDateTimeRange As ctrlParmDateTimeRange = New ctrlParmDateTimeRange

        ctlParmDateTimeRange.Location = New Point(8 + (94 * 0), intLocation)
        ctlParmDateTimeRange.lblParameterName.Text = astrParameterInfo(ReportParameter.piParameterName)
        ctlParmDateTimeRange.intParameterID = intParmID
        ctlParmDateTimeRange.dtPickStartDate.Tag = strParmFormatString
        ctlParmDateTimeRange.dtpickEndDate.Tag = strParmFormatString
        ctlParmDateTimeRange.txtStartDateValue.Text = "LOADING..."
        ctlParmDateTimeRange.txtEndDateValue.Text = "LOADING..."

        'If this is the current parameter, select it
        If bCurrentParameterSelected Then ctlParmDateTimeRange.chkUseThis.Checked = gbUseCurrentParameter

        'If we have a valid value for this parameter then update it
        If cbuildreportparameters.ExtractStartDate(strCurrentParameterValue, Nothing, PRESERVENOTHING) <> Nothing Then

            'Try to populate the startdate which will be a datetime value
            'check to see if this value is an empty date
            If ReportRunner.IsNullOrEmptyDate(cbuildreportparameters.ExtractStartDate(strCurrentParameterValue, "", CURRENTDATE)) = True Then
                ' An empty start is shown as EMPTY_NULL_DATE instead of a parsed value.
                ctlParmDateTimeRange.dtPickStartDate.Value = EMPTY_NULL_DATE
            Else
                dt = cbuildreportparameters.ExtractStartDate(strCurrentParameterValue, "", CURRENTDATE)

                If ReportRunner.IsNullOrEmptyDate(dt) = True Then
                    ctlParmDateTimeRange.dtPickStartDate.Value = EMPTY_NULL_DATE
                Else
                    ' The start keeps its time of day.
                    ctlParmDateTimeRange.dtPickStartDate.Value = dt
                End If
            End If

            'check to see if this value is an empty date
            If ReportRunner.IsNullOrEmptyDate(cbuildreportparameters.ExtractEndDate(strCurrentParameterValue, "", CURRENTDATE)) = True Then
                ctlParmDateTimeRange.dtpickEndDate.Value = EMPTY_NULL_DATE
            Else
                dt = cbuildreportparameters.ExtractEndDate(strCurrentParameterValue, "", CURRENTDATE)

                If ReportRunner.IsNullOrEmptyDate(dt) = True Then
                    ctlParmDateTimeRange.dtpickEndDate.Value = EMPTY_NULL_DATE
                Else
                    ' Like the start, the end keeps its time of day.
                    ctlParmDateTimeRange.dtpickEndDate.Value = dt
                End If
            End If

        End If

        'populate dropdown box for commonly used date ranges
        Dim strDropdown As String = "5540" & gSeparator _
            & "Week" & gSeparator _
            & "9074" & gSeparator _
            & "Month" & gSeparator _
            & "9430" & gSeparator _
            & "Quarter" & gSeparator _
            & "9431" & gSeparator _
            & "Year" & gSeparator _
            & "5540" & gSeparator _
            & ""

        ComboSetItems(ctlParmDateTimeRange.cbDateRanges, strDropdown, gSeparator)

        ' Same rule as the date-only version: Nothing gives index 0, and non-numeric text throws.
        ctlParmDateTimeRange.cbxDateInclusion.SelectedIndex = Convert.ToInt32(cbuildreportparameters.ExtractStyleInfo(strCurrentParameterValue))
        panel_setup.AddControlToPanel(getPanelObject(strPanelName, "ParametersPanel"), ctlParmDateTimeRange)

        ctlParmDateTimeRange = Nothing

    End Sub

#End Region

End Module
