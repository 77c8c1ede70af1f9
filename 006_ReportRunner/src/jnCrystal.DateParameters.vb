' Builds Crystal report parameter editors for date-time and date values and places them on
' pnlCurrentParameters. Each builder takes the parameter's description from strStringIn and its
' current value from strCurrentParameterValue, using the same fnLeft/fnRight field extraction. It
' then fills a new control's identity, copy flag and initial picker value, and adds it to the
' panel at the given vertical offset. Option Compare Text makes the module's string comparisons
' case-insensitive, including the panel-name and cReportNull checks.
Option Compare Text

Imports System

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.Controllers

Partial Module jnCrystal
#Region "Public Functions"
#Region "Build The Parameter"
    ''' <summary>
    ''' Creates a ctrlParmDateTime for one parameter. Unlike the date-only builder, it also shows
    ''' the current value as button text and chooses the picker's date through a Try block.
    ''' </summary>
    Private Sub BuildParmTypeDATETIME(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer, ByVal strCurrentParameterValue As String, ByVal bCurrentParameterSelected As Boolean)
        Dim intparameterid As Integer = fNumberOnly(fnLeft(strStringIn, gSeparator))
        ' The Tag joins the same extracted field to itself, so the Tag differs from strName.
        Dim strName As String = fnLeft(fnRight(strStringIn, gSeparator), gSeparator) & vbNullString & fnLeft(fnRight(strStringIn, gSeparator), gSeparator)

        Dim ctrlDATETIME As ctrlParmDateTime = New ctrlParmDateTime

        ctrlDATETIME.Location = New Point(0, intLocation)
        ctrlDATETIME.strName = fnLeft(fnRight(strStringIn, gSeparator), gSeparator)
        ctrlDATETIME.intParameterID = intparameterid
        ctrlDATETIME.Tag = strName

        ctrlDATETIME.strParameterType = fnCStr(ctrlParameterType.PT_DATETIME)

        If bCurrentParameterSelected Then
            ' The copy flag reuses the same extracted field read as a number: Val turns
            ' non-numeric text into 0 before jnIntegerToBoolean. The flag is only set when the
            ' caller marks this parameter as selected.
            ctrlDATETIME.chkCopyParameter.Checked = jnIntegerToBoolean(Val(fnLeft(fnRight(strStringIn, gSeparator), gSeparator)))
        End If

        ' The button shows the stored value, or the cReportNull marker when no value was saved.
        If fnCStr(fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator)) <> cReportNull Then
            ctrlDATETIME.btnDateTime.Text = fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator)
        Else
            ctrlDATETIME.btnDateTime.Text = cReportNull
        End If

        Dim strDate As String = ""
        Try
            strDate = fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator)
        Catch ex As Exception
            ' Runs only if the first extraction threw. It repeats the extraction and then checks
            ' whether the text before "/" names a month in any of the listed forms.
            strDate = fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator)

            Dim TmpMonth As String = fnLeft(strDate, "/")
            If fnIsEQ(TmpMonth, "01", "1", "JAN", "January") = False AndAlso
               fnIsEQ(TmpMonth, "02", "2", "FEB", "February") = False AndAlso
               fnIsEQ(TmpMonth, "03", "3", "MAR", "March") = False AndAlso
               fnIsEQ(TmpMonth, "04", "4", "APR", "April") = False AndAlso
               fnIsEQ(TmpMonth, "05", "5", "MAY", "May") = False AndAlso
               fnIsEQ(TmpMonth, "06", "6", "JUN", "June") = False AndAlso
               fnIsEQ(TmpMonth, "07", "7", "JUL", "July") = False AndAlso
               fnIsEQ(TmpMonth, "08", "8", "AUG", "August") = False AndAlso
               fnIsEQ(TmpMonth, "09", "9", "SEP", "September") = False AndAlso
               fnIsEQ(TmpMonth, "10", "10", "OCT", "October") = False AndAlso
               fnIsEQ(TmpMonth, "11", "11", "NOV", "November") = False AndAlso
               fnIsEQ(TmpMonth, "12", "12", "DEC", "December") = False Then
                ' A leading part that matches no month, such as 13, is dropped and the text after
                ' "/" is kept.
                strDate = fnRight(strDate, "/")
            Else
                strDate = fnLeft(strDate, gSeparator)
            End If
        Finally
            ' Finally always runs, so the picker is set whether or not the Catch path reshaped
            ' strDate.
            If strDate <> "" Then
                ctrlDATETIME.dateTimePicker.Value = fnCDate(strDate)
            Else
                ctrlDATETIME.dateTimePicker.Value = fnCDate(fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator))
            End If
        End Try

        ' The dynamic-parameter option is hidden on the send-report panel, but the control is
        ' still added to the same pnlCurrentParameters.
        If strPanelName = cParmPanelSendReport Then ctrlDATETIME.chkDynamicParameter.Visible = False

        pnlCurrentParameters.Controls.Add(ctrlDATETIME)

        ' Only the local reference is cleared; the panel's Controls collection still holds the
        ' control.
        ctrlDATETIME = Nothing
    End Sub

    ''' <summary>
    ''' Date-only counterpart of the builder above. It has no button text and no Try fallback: the
    ''' extracted value goes straight through fnCDate into the picker.
    ''' </summary>
    Private Sub BuildParmTypeDATE(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer, ByVal strCurrentParameterValue As String, ByVal bCurrentParameterSelected As Boolean)
        Dim intparameterid As Integer = fNumberOnly(fnLeft(strStringIn, gSeparator))
        Dim strName As String = fnLeft(fnRight(strStringIn, gSeparator), gSeparator) & vbNullString & fnLeft(fnRight(strStringIn, gSeparator), gSeparator)

        Dim ctrlDATETIME As ctrlParmDate = New ctrlParmDate

        ctrlDATETIME.Location = New Point(0, intLocation)
        ctrlDATETIME.strName = fnLeft(fnRight(strStringIn, gSeparator), gSeparator)
        ctrlDATETIME.intParameterID = intparameterid
        ctrlDATETIME.Tag = strName

        ctrlDATETIME.strParameterType = fnCStr(ctrlParameterType.PT_DATE)

        If bCurrentParameterSelected Then
            ctrlDATETIME.chkCopyParameter.Checked = jnIntegerToBoolean(Val(fnLeft(fnRight(strStringIn, gSeparator), gSeparator)))
        End If
        ctrlDATETIME.dateTimePicker.Value = fnCDate(fnLeft(fnRight(strCurrentParameterValue, gSeparator), gSeparator))

        If strPanelName = cParmPanelSendReport Then ctrlDATETIME.chkDynamicParameter.Visible = False

        pnlCurrentParameters.Controls.Add(ctrlDATETIME)

        ctrlDATETIME = Nothing
    End Sub
#End Region
#End Region
End Module
