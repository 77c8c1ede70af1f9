' Applies OLE DB connection settings to one named table of a Crystal Reports document and collects
' login messages in the shared module string strjnLoginMessages. A second helper turns pipe
' characters in a parameter value into commas. The login routine finds the matching table, fills
' its connection info, applies it and calls jnSetLocation. Its Finally block then sets the final
' result.
Option Compare Text
Option Strict On
Imports CrystalDecisions.CrystalReports.Engine

Partial Module jnCrystal

#Region "Security"
	Public Function jnLoginOLEDB(ByRef cryRpt_ByRef As CrystalDecisions.CrystalReports.Engine.ReportDocument, strTableName As String, ByVal strUserID As String, ByVal strPassword As String, ByVal strServer As String, ByVal strDatabase As String) As Boolean
		Dim bDebug As Boolean = jnIsDebugging()
		Dim bLoginFailedTryAgian As Boolean = (cnTrue = cnFalse)
		' When both user and password equal strjnDefault, the report is left untouched and the
		' failure flag is returned.
		If strUserID = strjnDefault And strPassword = strjnDefault Then Return bLoginFailedTryAgian
		Dim cTables As CrystalDecisions.CrystalReports.Engine.Tables = cryRpt_ByRef.Database.Tables
		Dim cTable As CrystalDecisions.CrystalReports.Engine.Table = Nothing
		Dim infLogon As CrystalDecisions.Shared.TableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo
		Dim conInfo As CrystalDecisions.Shared.ConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo

		Try
			If bDebug Then jnOutputDebug("jnLoginOLEDB")

			cTables = cryRpt_ByRef.Database.Tables
			For Each cTable In cTables
				' Option Compare Text makes this match case-insensitive, and both names are
				' trimmed first.
				If cTable.Name.Trim = strTableName.Trim Then
					infLogon = cTable.LogOnInfo
					conInfo = infLogon.ConnectionInfo
					Select Case strUserID.Trim
						' A blank or default-valued field is cleared to Nothing rather than
						' copied.
						Case "", strjnDefault
							conInfo.UserID = Nothing
						Case Else
							conInfo.UserID = strUserID
					End Select
					Select Case strPassword.Trim
						Case "", strjnDefault
							conInfo.Password = Nothing
						Case Else
							conInfo.Password = strPassword
					End Select
					Select Case strServer.Trim
						Case "", strjnDefault
							conInfo.ServerName = Nothing
						Case Else
							conInfo.ServerName = strServer
					End Select
					Select Case strDatabase.Trim
						Case "", strjnDefault
							conInfo.DatabaseName = Nothing
						Case Else
							conInfo.DatabaseName = strDatabase
					End Select
					infLogon.ConnectionInfo = conInfo
					cTable.ApplyLogOnInfo(infLogon)
					jnSetLocation(cryRpt_ByRef, cTable, cTables, strTableName)
				End If
			Next cTable
			' Success here is provisional, because the Finally block can still replace it.
			jnLoginOLEDB = True
		Catch ex As Exception
			' Any exception appends its error text, forces the failure flag and calls
			' jnSetCrystalSet.
			strjnLoginMessages &= "OLE Error:" & jnLoginError(ex)
			bLoginFailedTryAgian = (cnTrue = cnFalse)
			jnLoginOLEDB = bLoginFailedTryAgian
			crReportRunnerEncrypt.jnSetCrystalSet()
		Finally
			' After the loop, cTable holds the last table enumerated, or Nothing if there were
			' none.
			If cTable IsNot Nothing AndAlso jnLoginError(cTable.Name) = strAll Then
				strjnLoginMessages = ""
			Else
				strjnLoginMessages &= " NO  Table Name of:" & If(cTable Is Nothing, strTableName, cTable.Name) & " in " & vbCrLf
				jnLoginOLEDB = bLoginFailedTryAgian
			End If
		End Try
	End Function

	Private Function jnReplaceParameterSlashesToCommas(ByVal strParameterValueIn As String) As String
		If IsNothing(strParameterValueIn) Then
			jnPauseForDebug("jnReplaceParameterSlashesToCommas but MESSAGE BOX")
			Return strParameterValueIn
		Else
			jnPauseForDebug("jnReplaceParameterSlashesToCommas BUT BEFORE MESSAGE BOX")
			' Chr(124) is the pipe and Chr(44) is the comma. Input that is Nothing is returned
			' unchanged.
			Return Replace(strParameterValueIn, Chr(124), Chr(44))
		End If
	End Function
#End Region
End Module
