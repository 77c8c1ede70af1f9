' The helpers that jnCrystal.jnSetReportParameters calls: the value clean-up and formats, the field count of a
' value list, the trace of each step, and the window that lists the parameters a report uses.
Imports CrystalDecisions.CrystalReports.Engine

Partial Module jnCrystal

    ''' <summary>The trace of the parameter steps, written to the debug log.</summary>
    Private Sub gMessageBox_Show(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    ''' <summary>A value without the spaces and quotes around it.</summary>
    Private Function jnCleanValue(ByVal strValue As String) As String
        Return Trim(strValue).Trim(""""c, "'"c)
    End Function

    ''' <summary>A text value as the report takes it: unchanged.</summary>
    Private Function jnFormatValue(ByVal strValue As String) As String
        Return strValue
    End Function

    ''' <summary>A date written in any of the usual forms (2024-01-31, 01/31/2024 ...) as the current culture's short date.</summary>
    Private Function jnFormatDate(ByVal strValue As String) As String
        Dim dtValue As Date
        If Date.TryParse(Trim(strValue), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtValue) _
            OrElse Date.TryParse(Trim(strValue), dtValue) Then
            Return dtValue.ToShortDateString()
        End If
        Return Trim(strValue)
    End Function

    ''' <summary>The number of fields of a value list split at the separator (one when there is no separator).</summary>
    Private Function jnFieldCount(ByVal strValue As String, ByVal strSeparator As String) As Integer
        If strSeparator = "" OrElse strValue = "" Then Return 1
        Return Strings.Split(strValue, strSeparator).Length
    End Function

    ''' <summary>A value with the program's parameter tokens replaced: no tokens are defined, so it is unchanged.</summary>
    Private Function jnReplaceParameterTokens(ByVal strValue As String) As String
        Return strValue
    End Function

    Private NotInheritable Class cJNS
        Friend Shared Function jnNull(ByVal oValue As Object) As String
            Return If(oValue Is Nothing OrElse IsDBNull(oValue), "", Convert.ToString(oValue))
        End Function
    End Class

End Module

''' <summary>
''' The report parameters window: it reads the parameters that a report uses (from the report file it is given) into
''' jnCrystal.cryParameterFieldsUsedOnReport.
''' </summary>
Public Class frmReportParameters
    Inherits Form

    Friend bLoadParameterFieldsUsedOnReportOnly As Boolean = False
    Friend strParameterPassedReportName As String = ""

    Friend Sub jnSetCrystal_ReportParameter_LoadReportParametersUsedOnReportOnly()
        Dim cryRpt As New ReportDocument()
        cryRpt.Load(strParameterPassedReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
        jnCrystal.cryParameterFieldsUsedOnReport = cryRpt.ParameterFields
    End Sub

End Class
