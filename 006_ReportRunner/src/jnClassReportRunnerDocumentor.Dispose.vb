' Reports any collected report exceptions to the user and the log, then drops the report
' collections.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management

Partial Public Class jnClassReportRunnerDocumentor

	Friend Sub Dispose()
		' A settings flag picks text or binary comparison, and a non-blank trimmed exception list
		' triggers the warning.
		If CompilerServices.Operators.CompareString(Trim(_ReportExceptionList), "", ComponentRegistry.SettingsReader.GetFlag(157556) <> 0) <> 0 Then
			jnFunctions.jnMsgBoxOKWarningExclamation(ComponentRegistry.ResourceStrings.GetString(698498))
			Dim v As Boolean = ReportRunner.jnJNRRLogFileUpdate(ComponentRegistry.ResourceStrings.GetString(699050) & _ReportExceptionList & ComponentRegistry.ResourceStrings.GetString(179623))
		End If

		' This only clears references, and nothing here disposes these objects.
		oReportMaster = Nothing
		oReportTables = Nothing
		oReportFormulas = Nothing
		oReportParameters = Nothing
		oReportSortFields = Nothing
		oReportLinks = Nothing
		oReportObjects = Nothing

	End Sub

End Class
