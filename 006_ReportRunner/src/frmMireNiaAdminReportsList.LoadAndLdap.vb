' On load, the form reads its options from the database, fills three version combo boxes, sets the
' delete permission, and then loads Active Directory groups through one of two directory clients.
' Both load routines follow the same steps. They fill the shared aArrayListADGroups list and
' rewrite each entry from the ADGroups registry text. When no list comes back, they instead show
' busy progress with the user's membership and run the AD and LDAP option checks. Either way they
' then fill customer managers and report owners.
Option Compare Text

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32.TaskScheduler
Imports Twilio
Imports System.ServiceProcess

Partial Public Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmMireNiaAdminReportsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetOptionsFromDB(clsMarsData.DataItem.CreateOptionsString(Me))

        FillEconnectComboBox(Me.cmbVersion)
        FillEssentialsComboBox(Me.cmbEssentials)
        FillSPSyncComboBox(Me.cmbSPSync)

        ' For example, LMODE 400000 with ADFilter 0 fails this test and then meets the 310504
        ' threshold, so deletion is denied. LMODE 5000 grants deletion whatever the filter is.
        If gViewerEnterprise_LMODE >= 7739 And gViewerEnterprise_ADFilter <> 0 Then
            UserCanDelete = True
        Else
            If gViewerEnterprise_LMODE >= 310504 Then
                UserCanDelete = False
            Else
                UserCanDelete = True
            End If
        End If

        'populate the ad groups if applicable

        Select Case True
            ' This is the same test as the first delete-permission branch, so any caller who gets
            ' deletion through it also gets the newer client.
            Case gViewerEnterprise_LMODE >= 7739 And gViewerEnterprise_ADFilter <> 0
                DoNewLDAPSLoad()
            Case Else
                DoLegacyLDAPLoad()
        End Select
    End Sub

    Private Sub DoLegacyLDAPLoad()

        ' The legacy client is built from the filter alone, and the path, id and password are
        ' passed on the group lookup itself.
        Dim ldap As jnClassActiveDirectoryLDAP = New jnClassActiveDirectoryLDAP(gViewerEnterpriseADFilter)

        If gbViewerEnterpriseUsesActiveDirectory = True Then

            'get an array list of groups and gather them.

            aArrayListADGroups = ldap.GetADGroups(gViewerEnterpriseADPath, gViewerEnterprise_ADID,
                                                  gViewerEnterprise_ADPW)

            ' Each group name is cleaned for registry use and then used with the [OP] and [CP]
            ' markers to pull text out of the ADGroups registry string. The result replaces the
            ' entry in place.
            If aArrayListADGroups IsNot Nothing Then
                For X As Integer = 0 To aArrayListADGroups.Count - 1 Step 1

                    aArrayListADGroups(X) = ExtractEnclosedText(clsMarsUI.MainUI.ReadRegistry("ADGroups", ""),
                                                                CleanStringForRegistry(CType(aArrayListADGroups(X), String)),
                                                                "[OP]", "[CP]")
                Next
            Else
                ' When no group list comes back, the wait dialog is closed and reopened with a new
                ' caption before the membership lookup.
                wait.Close()
                clsMarsUI.BusyProgress(wait, _Name:="Retrieving global AD Options. Please wait...")

                clsMarsUI.BusyProgress(wait)

                If ldap.GetUserMembershipLDAP((gUser).Replace(gDomain & "\", ""), "").Length > 0 Then

                    clsMarsUI.BusyProgress(95, "Retrieving group membership for " &
                                   ldap.GetUserMembershipLDAP((gUser).Replace(gDomain & "\", ""), ""))

                Else
                    clsMarsUI.BusyProgress(95,
                                           "Please be patient. This may take a few seconds.")
                End If

                clsMarsUI.BusyProgress(wait)

                Me.Show()
                Me.BringToFront()
                ValidateADOptions()
                ValidateLDAPOptions()
            End If
        End If

        ldap = Nothing
        ' Both lists are filled whether or not Active Directory is in use.
        PopulateCustomerManagers()
        PopulateReportOwners()

        clsMarsUI.BusyProgress(wait)
    End Sub

    Private Sub DoNewLDAPSLoad()
        ' The newer client takes its server, base DN, port, id, password and UPN domain up front,
        ' so its group lookup needs only the path.
        Dim ldaps As New kkClassActiveDirectoryLDAPS(gViewerEnterprise_LSERVER, gViewerEnterprise_LBASE_DN,
                                                       gViewerEnterprise_LPORT, gViewerEnterprise_LID,
                                                       gViewerEnterprise_LPW, gViewerEnterprise_LUPN_DOMAIN, "")

        If gbViewerEnterpriseUsesActiveDirectory = True Then

            'get an array list of groups and gather them.

            aArrayListADGroups = ldaps.GetADGroupsWithoutCreds(gViewerEnterpriseADPath)

            ' The steps from here mirror the legacy routine, using this client's membership call
            ' instead.
            If aArrayListADGroups IsNot Nothing Then
                For X As Integer = 0 To aArrayListADGroups.Count - 1 Step 1

                    aArrayListADGroups(X) = ExtractEnclosedText(clsMarsUI.MainUI.ReadRegistry("ADGroups", ""),
                                                                CleanStringForRegistry(CType(aArrayListADGroups(X), String)),
                                                                "[OP]", "[CP]")
                Next
            Else
                wait.Close()
                clsMarsUI.BusyProgress(wait, _Name:="Retrieving global AD Options. Please wait...")

                clsMarsUI.BusyProgress(wait)

                ' The same domain-prefix stripping applies here as in the legacy membership
                ' lookup.
                If ldaps.GetUserMembership((gUser).Replace(gDomain & "\", ""), "").Length > 0 Then

                    clsMarsUI.BusyProgress(95, "Retrieving group membership for " &
                                   ldaps.GetUserMembership((gUser).Replace(gDomain & "\", ""), ""))

                Else
                    clsMarsUI.BusyProgress(95,
                                           "Please be patient. This may take a few seconds.")
                End If

                clsMarsUI.BusyProgress(wait)

                Me.Show()
                Me.BringToFront()
                ValidateADOptions()
                ValidateLDAPOptions()
            End If
        End If

        ldaps = Nothing

        ' These lists are filled regardless of the AD setting, exactly as in the legacy routine.
        PopulateCustomerManagers()
        PopulateReportOwners()

        clsMarsUI.BusyProgress(wait)
    End Sub
End Class
