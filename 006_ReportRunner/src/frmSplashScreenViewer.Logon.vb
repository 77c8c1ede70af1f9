Imports System.IO

' The helpers that the viewer's splash and Enterprise logon (frmSplashScreenViewer.vb) call: messages, closing the
' window, the cached password file and the users file.
Partial Class frmSplashScreenViewer

    Private Sub jnShowMessage(ByVal strMessage As String)
        jnFunctions.jnMsgBoxOKInformation(strMessage)
    End Sub

    Private Sub jnShowErrorMessage(ByVal strMessage As String)
        jnFunctions.jnMsgBoxOKWarningExclamation(strMessage)
    End Sub

    ''' <summary>Ends the splash or logon: the window closes (a dialog returns to the viewer, which reads gbAuthenticated).</summary>
    Private Sub jnEndSplashScreen(ByVal frmSplash As Form)
        If Not bClosed Then frmSplash.Close()
    End Sub

    Private Sub jnCloseSplashScreen(ByVal frmSplash As Form, ByVal sender As Object, ByVal e As EventArgs)
        jnEndSplashScreen(frmSplash)
    End Sub

    Private Function jnReadTextFile(ByVal strFileName As String) As String
        If Not File.Exists(strFileName) Then Return ""
        Return File.ReadAllText(strFileName)
    End Function

    Private Function jnWriteTextFile(ByVal strFileName As String, ByVal strText As String, ByVal bAppend As Boolean) As Boolean
        Try
            If bAppend Then File.AppendAllText(strFileName, strText) Else File.WriteAllText(strFileName, strText)
            Return True
        Catch ex As Exception
            jnFunctions.jnWriteToLog(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>The account name of a logon name: the part after the domain separator, without any part after the
    ''' user-principal separator (DOMAIN\user or user@domain give user).</summary>
    Private Function ConvertWindowsLoginNameToSAMAccountName(ByVal strLoginName As String, ByVal strDomainSeparator As String, ByVal strPrincipalSeparator As String) As String
        Dim strName As String = strLoginName
        If strDomainSeparator <> "" AndAlso strName.Contains(strDomainSeparator) Then strName = strName.Substring(strName.LastIndexOf(strDomainSeparator) + strDomainSeparator.Length)
        If strPrincipalSeparator <> "" AndAlso strName.Contains(strPrincipalSeparator) Then strName = strName.Substring(0, strName.IndexOf(strPrincipalSeparator))
        Return strName
    End Function

    ''' <summary>The Enterprise users file (gViewerEnterpriseUsersFile) as a table.</summary>
    Private Function ReturnEnterpriseUsersDataTable() As DataTable
        Return LoadEnterpriseUsersDataTable(GlobalDataClass.GetGlobalDataClassPtr.gViewerEnterpriseUsersFile, False, False)
    End Function

    ''' <summary>A users file (the XML a DataTable writes) as a table; an empty table when the file is missing.</summary>
    Private Function LoadEnterpriseUsersDataTable(ByVal strUsersFile As String, ByVal bDecrypt As Boolean, ByVal bShowErrors As Boolean) As DataTable
        Dim dsUsers As New DataSet
        If File.Exists(strUsersFile) Then dsUsers.ReadXml(strUsersFile)
        If dsUsers.Tables.Count = 0 Then Return New DataTable
        Return dsUsers.Tables(0)
    End Function

    ''' <summary>The file the users data of the Enterprise database is copied into while a password is changed.</summary>
    Private Function GetEnterpriseViewerFileSpec() As String
        Return Path.Combine(GlobalDataClass.GetGlobalDataClassPtr.gTempFolder, Path.GetFileName(GlobalDataClass.GetGlobalDataClassPtr.gViewerEnterpriseUsersFile))
    End Function

End Class
