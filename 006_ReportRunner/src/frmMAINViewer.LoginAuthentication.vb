#Region "Imports"

Imports System.IO
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports System.ServiceProcess
Imports System.Net.Mail
Imports System.Data.Sql
Imports DevComponents
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http
Imports System.Web
Imports Newtonsoft
Imports Chilkat
Imports System.DirectoryServices.AccountManagement
Imports System.Security.Cryptography

#End Region

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    Friend Function jnViewerLoginAuthenticateAndReturnReportTags(ByVal pstrID As String, ByVal pstrPassword As String) As String
        Dim lstrReportTags As String = ""
        Dim blnOK As Boolean = jnTrace(errmsg(sSourceFormAndMethodName, 335275))
        Dim okToContinue As Boolean = True
        ' Every enterprise global is cleared before authentication, so a failed or partial login
        ' leaves no ID, password or hide settings from an earlier user.
        strEnterpriseID = ""
        strEnterprisePassword = ""
        strEnterpriseHideLeft = ""
        strEnterpriseHideRight = ""
        strEnterpriseHideBottom = ""
        ' The first lookup goes to the file-based or the SQL-based check. Its result decides
        ' whether the user row is read at all.
        If goGlobalOptions.gViewerEnterprise_LMODE Then
            lstrReportTags = fsViewerLoginReturnAuthenticateFileVersion(Me, pstrID, pstrPassword)
        Else
            lstrReportTags = fsViewerLoginReturnAuthenticateSQLVersion(Me, pstrID, pstrPassword)
        End If
        ' A blank or whitespace-only result skips the user lookup and is returned unchanged.
        If Trim(lstrReportTags) <> "" Then
            Dim xmlFile As DataTable
            Dim lstrXMLFilePath As String = goGlobalOptions.gViewerEnterpriseUsersFile
            Try
                xmlFile = New DataTable()
                Dim ldvLooker As DataView
                ' In this mode the configured users file is read directly. Otherwise its XML is
                ' fetched from the database into a temporary file first.
                If goGlobalOptions.gViewerEnterprise_LMODE Then
                Else
                    Dim lstrTempXMLFilePath As String
                    Dim lobjReportListDBRead As jnClassReportRunnerEVToSQL
                    blnOK = jnTrace(errmsg(sSourceFormAndMethodName, 144501))
                    okToContinue = True
                    ' GetTempFileName creates an empty file with a unique name. The fetched XML is
                    ' written into it next.
                    lstrTempXMLFilePath = IO.Path.GetTempFileName()
                    lobjReportListDBRead = New jnClassReportRunnerEVToSQL
                    lobjReportListDBRead._ConnectionString = goGlobalOptions.gEnterpriseViewerConnectionString
                    lobjReportListDBRead._DatabaseOwner = goGlobalOptions.gEnterpriseViewerSchema
                    blnOK = lobjReportListDBRead.ConnectToServer()
                    ' Both checks must pass, a live connection and a zero return code, before the
                    ' XML is fetched.
                    If lobjReportListDBRead._IsConnected And lobjReportListDBRead._LastReturnCode = 0 Then
                        blnOK = jnTrace(errmsg(sSourceFormAndMethodName, 318525))
                        jnRtfSaveStringToRTF(lstrTempXMLFilePath, lobjReportListDBRead.FetchReportRunnerEnterpriseViewerXML(".xml"), True)
                        ' The return code is checked again after the fetch, because the connection
                        ' can succeed while the fetch fails.
                        If lobjReportListDBRead._LastReturnCode = 0 Then
                            blnOK = jnTrace(errmsg(sSourceFormAndMethodName, 318652))
                        Else
                            blnOK = jnTrace("MAINViewer.fxmlGetReportRunnerXMLData_ReportListing: " & lobjReportListDBRead._LastErrorMessage)
                            jnLogError("MAINViewer.fxmlGetReportRunnerXMLData_ReportListing: " & lobjReportListDBRead._LastErrorMessage)
                            okToContinue = False
                        End If
                        blnOK = lobjReportListDBRead.DisconnectFromServer()
                    Else
                        blnOK = jnTrace("MAINViewer.jnClassReportRunnerEVToSQL: " & lobjReportListDBRead._LastErrorMessage)
                        jnLogError("MAINViewer.jnClassReportRunnerEVToSQL: " & lobjReportListDBRead._LastErrorMessage)
                        okToContinue = False
                    End If
                    lobjReportListDBRead = Nothing
                    ' A failed connection or fetch clears the tags. Exit Try then skips the XML
                    ' read, so the function returns an empty string.
                    If Not okToContinue Then
                        lstrReportTags = ""
                        Exit Try
                    End If

                    ' From here on the code reads the temporary copy instead of the configured
                    ' users file.
                    lstrXMLFilePath = lstrTempXMLFilePath

                End If

                xmlFile = frmMAINViewer.fdtReadReportDefinitionsFromXMLv3(lstrXMLFilePath)
                ' Only a temporary copy is deleted, never the configured users file, and only when
                ' it still exists.
                If lstrXMLFilePath <> goGlobalOptions.gViewerEnterpriseUsersFile And IO.File.Exists(lstrXMLFilePath) = True Then
                    blnOK = jnDeleteFile(lstrXMLFilePath)
                End If

                ldvLooker = New DataView(xmlFile)
                ' Single quotes are doubled so the ID stays one literal in the filter expression.
                ' For example, O'Neil becomes UserID = 'O''Neil'.
                ldvLooker.RowFilter = "UserID = '" & Replace(pstrID, "'", "''") & "'"
                If ldvLooker.Count > 0 Then
                    ' Surrounding spaces are ignored on both sides, but the comparison is
                    ' case-sensitive. This branch runs only when Active Directory is off.
                    If Trim(CStr(ldvLooker(0)("Password"))) = Trim(pstrPassword) And Not goGlobalOptions.gbViewerEnterpriseUsesActiveDirectory Then
                        ' The tags from the first lookup are replaced by the AccessReportTags
                        ' column of the matched row.
                        lstrReportTags = CStr(ldvLooker(0)("AccessReportTags"))
                        strEnterpriseHideLeft = CStr(ldvLooker(0)("EnterpriseHideLeft"))
                        strEnterpriseHideRight = CStr(ldvLooker(0)("EnterpriseHideRight"))
                        strEnterpriseHideBottom = CStr(ldvLooker(0)("EnterpriseHideBottom"))
                        'If it is a password based login, then set the ENterpriseID and Password so you can do ranging in the report list above
                        Dim lstrAuthenticationType As String = UCase(CStr(ldvLooker(0)("EnterpriseReportParameters")))
                        ' The value was upper-cased, so "yes" and "Azure" also match. "YES" keeps
                        ' the typed credentials, and "AZURE" takes them from the row. Any other
                        ' value leaves them empty from the reset above.
                        If lstrAuthenticationType <> "" Then
                            If lstrAuthenticationType = "YES" Then
                                strEnterpriseID = Trim(pstrID)
                                strEnterprisePassword = Trim(pstrPassword)
                            ElseIf lstrAuthenticationType = "AZURE" Then
                                strEnterpriseID = Trim(CStr(ldvLooker(0)("EnterpriseID")))
                                strEnterprisePassword = Trim(CStr(ldvLooker(0)("EnterprisePassword")))
                            End If
                        End If
                    ElseIf goGlobalOptions.gbViewerEnterpriseUsesActiveDirectory Then
                        ' Under Active Directory the Password column is not compared. The tags
                        ' from the first lookup are kept, and only the hide settings and
                        ' credentials come from the row.
                        strEnterpriseHideLeft = CStr(ldvLooker(0)("EnterpriseHideLeft"))
                        strEnterpriseHideRight = CStr(ldvLooker(0)("EnterpriseHideRight"))
                        strEnterpriseHideBottom = CStr(ldvLooker(0)("EnterpriseHideBottom"))

                        'If it is a password based login, then set the ENterpriseID and Password so you can do ranging in the report list above
                        Dim lstrADAuthenticationType As String = UCase(CStr(ldvLooker(0)("EnterpriseReportParameters")))
                        If lstrADAuthenticationType <> "" Then
                            If lstrADAuthenticationType = "YES" Then
                                strEnterpriseID = Trim(pstrID)
                                strEnterprisePassword = Trim(pstrPassword)
                            ElseIf lstrADAuthenticationType = "AZURE" Then
                                strEnterpriseID = Trim(CStr(ldvLooker(0)("EnterpriseID")))
                                strEnterprisePassword = Trim(CStr(ldvLooker(0)("EnterprisePassword")))
                            End If
                        End If
                    Else
                        ' A wrong password without Active Directory clears the tags, so the login
                        ' fails.
                        lstrReportTags = ""
                    End If
                Else
                    '1b) LOGIN FAILED
                    'CHECK IF THIS ENTERPRISE USES ACTIVE DIRECTORY LOGIN AND IF IT DOES CREATE A LOGIN EVENT TO THAT EFFECT
                    If goGlobalOptions.gbViewerEnterpriseUsesActiveDirectory Then
                        ' The track file is placed in the folder of the enterprise reports file,
                        ' not the users file. Its name ends with the upper-cased result of
                        ' fstrMakeValidFileName for the ID.
                        Dim lstrLoginTrackFile As String = IO.Path.GetDirectoryName(goGlobalOptions.gViewerEnterpriseReportsFile) & "\ActiveDirectoryLogin_" & UCase(fstrMakeValidFileName(pstrID, True)) & ".txt"
                        ' The record is one pipe-separated line. It holds the ID, the tags from
                        ' the first lookup, and the current first name, last name and email
                        ' values.
                        blnOK = jnRtfSaveStringToRTF(lstrLoginTrackFile, "ActiveDirectoryLogin|" & pstrID & "|" & lstrReportTags & "|" & strFirstName & "|" & strLastName & "|" & strEmailAddress, True)
                    Else
                        ' With no matching user row and no Active Directory, the tags are cleared.
                        lstrReportTags = ""
                    End If
                End If
            Catch ex As Exception
                jnTrace(errmsg(sSourceFormAndMethodName, 335509) & ex.Message)
                ' Any exception during the read or lookup makes the login fail by returning an
                ' empty string.
                lstrReportTags = ""
            End Try
        End If

        blnOK = jnTrace(errmsg(sSourceFormAndMethodName, 335582))
        ' A non-blank result means the login succeeded, and the caller uses it as the user's
        ' report tags.
        Return lstrReportTags
    End Function

End Class
