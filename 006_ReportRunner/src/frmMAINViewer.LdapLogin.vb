' Two login helpers check a user ID and password against a directory and build one login string
' from the user's security group names. DoLegacyLDAPLogin uses jnClassActiveDirectoryLDAP, built
' from a filter. DoNewLDAPSLogin uses kkClassActiveDirectoryLDAPS, built from server, base DN,
' port, bind account and UPN domain settings; apart from that, the two follow the same steps. Both
' read gViewerWindowsOptions and, on success, write the user's given name, surname and mail into
' form fields. Both return an empty string when directory use is switched off or the lookup fails.
Option Strict Off
Option Explicit On

Imports SX
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports jnWindowsControlsLibrary
Imports ChilkatDotNet48
Imports System.IO
Imports System.Collections.Generic
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Enterprise
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions
Imports System.Runtime.InteropServices
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Security.Permissions
Imports DevComponents.DotNetBar.Schedule
Imports System.Net.Mail
Imports LogicNP.WinControls
Imports LogicNP.CryptoLib
Imports System.DirectoryServices.Protocols
Imports System.Globalization.CultureInfo
Imports System.Web

Partial Public Class frmMAINViewer
	Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Returns "" without contacting the directory when gbViewerEnterpriseUsesActiveDirectory is
    ''' False, the same result a failed logon gives.
    ''' </summary>
    Private Function DoLegacyLDAPLogin(pstrID As String, pstrPassword As String) As String

        Dim strLoginDomain As String = ""

        '***********************************************
        '***** BEGIN ACTIVE DIRECTORY AUTHENTICATION *****
        '***********************************************
        If gViewerWindowsOptions.gbViewerEnterpriseUsesActiveDirectory = True Then
            Dim objADLDAP As New jnClassActiveDirectoryLDAP(gViewerWindowsOptions.gViewerEnterpriseADFilter)
            Dim listResults As ArrayList = New ArrayList()

            'get list of security groups and authenticate if correct Id & Password
            listResults = objADLDAP.GetListOfSecurityGroupNamesViaLDAP(gViewerWindowsOptions.gViewerEnterpriseADPath, pstrID, pstrPassword)

            'Active Directory search did not find a matching person object ID in the specified search path
            If listResults Is Nothing Then
                ' A Nothing result counts as a failed logon, and the message appends the class's
                ' VBErrorMessage text.
                ShowMessageBox("Logon failed. User does not exist.     " & objADLDAP.VBErrorMessage)
                strLoginDomain = ""
            Else
                Dim i As Integer
                For i = 0 To listResults.Count - 1
                    ' Each group name is rewritten in place as trimmed upper case, so the result
                    ' does not depend on how the directory cased or padded the names.
                    listResults(i) = "" & UCase(Trim(CStr(listResults(i)))) & ""
                Next

                For i = 0 To listResults.Count - 1
                    strLoginDomain = strLoginDomain & CStr(listResults(i)) & ""
                Next

                ' Every successful logon gets the "Program System (SYSTEM)" entry after the
                ' directory groups, so a user with zero groups still gets a non-empty string.
                strLoginDomain = strLoginDomain & "Program System (SYSTEM)"
                strLoginDomain = Replace(strLoginDomain, "", "")

                'Get the person's full name and email address
                strFirstName = objADLDAP.GivenName()
                ' These fields are written only on success; after a failure they keep whatever
                ' values they held before.
                strLastName = objADLDAP.Surname()
                strEmailAddress = objADLDAP.Mail()
            End If
        End If
        Return strLoginDomain
    End Function

    ''' <summary>
    ''' Follows the same flow and return rules as DoLegacyLDAPLogin, but goes through the LDAPS
    ''' class.
    ''' </summary>
    Private Function DoNewLDAPSLogin(pstrID As String, pstrPassword As String) As String

        Dim strLoginDomain As String = ""

        '***********************************************
        '***** BEGIN LDAPS AUTHENTICATION *****
        '***********************************************
        If gViewerWindowsOptions.gbViewerEnterpriseUsesActiveDirectory = True Then
            ' Connection settings come straight from gViewerWindowsOptions, while the group search
            ' below still uses gViewerEnterpriseADPath, as the legacy path does.
            Dim objADLDAPS As New kkClassActiveDirectoryLDAPS(gViewerWindowsOptions.gViewerEnterprise_LSERVER, gViewerWindowsOptions.gViewerEnterprise_LBASE_DN, gViewerWindowsOptions.gViewerEnterprise_LPORT, gViewerWindowsOptions.gViewerEnterprise_LID, gViewerWindowsOptions.gViewerEnterprise_LPW, gViewerWindowsOptions.gViewerEnterprise_LUPN_DOMAIN, "")
            Dim listResults As ArrayList = New ArrayList()

            'get list of security groups and authenticate if correct Id & Password
            listResults = objADLDAPS.GetListOfSecurityGroupNamesViaLDAP(gViewerWindowsOptions.gViewerEnterpriseADPath, pstrID, pstrPassword)

            'Active Directory search did not find a matching person object ID in the specified search path
            If listResults Is Nothing Then
                ShowMessageBox("Logon failed. User does not exist.     " & objADLDAPS.VBErrorMessage)
                strLoginDomain = ""
            Else
                Dim i As Integer
                For i = 0 To listResults.Count - 1
                    listResults(i) = "" & UCase(Trim(CStr(listResults(i)))) & ""
                Next

                For i = 0 To listResults.Count - 1
                    strLoginDomain = strLoginDomain & CStr(listResults(i)) & ""
                Next

                ' As in the legacy path, the system entry is added even when no groups came back.
                strLoginDomain = strLoginDomain & "Program System (SYSTEM)"
                strLoginDomain = Replace(strLoginDomain, "", "")

                'Get the person's full name and email address
                strFirstName = objADLDAPS.GivenName()
                strLastName = objADLDAPS.Surname()
                strEmailAddress = objADLDAPS.Mail()
            End If
        End If
        Return strLoginDomain
    End Function

End Class
