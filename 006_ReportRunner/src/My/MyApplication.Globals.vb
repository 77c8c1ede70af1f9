' Globals of My.MyApplication that the program reads through its alias holders (g., p_gAppData.,
' gClsJN_GlobalVariables.) and that no other file declares, with the type and start value their callers imply.
Namespace My

    Partial Friend Class MyApplication

        ' The security window (groups and users) opens maximized when set, and offers Active Directory logons to the
        ' Enterprise Viewer only when that is enabled (frmMireNiaAdminGroupsAndUsersList.FormLoad.vb).
        Public gbMaximizeSecurityScreen As Boolean = False
        Public gbSecurityEnableEnterpriseViewer As Boolean = False

        ' The program and its folder, which the desktop shortcuts it makes start (jnNetwork.vb).
        Public gstrExecutable As String = System.Windows.Forms.Application.ExecutablePath
        Public gstrWorkingDirectory As String = System.Windows.Forms.Application.StartupPath

        ' The level the Master console's logon grants (frmMAINMireNiaMaster.LoadAndLogon.vb).
        Public enumAuthorizedLevel As Integer = 0

    End Class

End Namespace
