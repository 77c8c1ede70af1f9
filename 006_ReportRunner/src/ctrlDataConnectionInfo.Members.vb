' The members the data connection control calls. The program keeps its reports in no Oracle database, so the DSN
' list is not read from the Oracle repository keys at construction; it is filled from the machine's ODBC data
' sources when it drops down (jnRegistry's DSN list).
Partial Public Class ctrlDataConnectionInfo

    Private Const ReportsDatabaseUseOracle As Boolean = False
    Private Const IsNativeBackend As Boolean = False
    Private Const IsPrimaryBackend As Boolean = False

    ''' <summary>Adds the value names of the key (the data source names) to the list; a missing key adds none.</summary>
    Private Shared Sub FillDsnList(ByVal oCombo As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal oKey As Microsoft.Win32.RegistryKey)
        If oKey Is Nothing Then Return
        For Each strName As String In oKey.GetValueNames()
            If Not oCombo.Items.Contains(strName) Then oCombo.Items.Add(strName)
        Next
    End Sub

    Private Shared Sub WriteErrorLog(ByVal strWhere As String)
        ReportRunner.jnJNRRLogFileUpdate("ctrlDataConnectionInfo." & strWhere & ": " & Err.Description)
    End Sub

    ''' <summary>Offers the machine's ODBC data source names when the list drops down.</summary>
    Private Sub cboDSN_DropDown(ByVal sender As Object, ByVal e As EventArgs)
        jnRegistry.jnRefreshDSNsInDSNArrayOnly()
        For Each oDSN As Object In gArrayListDSNLookUp
            If Not cboDSN.Items.Contains(oDSN) Then cboDSN.Items.Add(oDSN)
        Next
    End Sub

    ''' <summary>True when the user signed on to a domain, not to this machine alone.</summary>
    Private Shared Function RunningInsideLAN() As Boolean
        Return Not String.Equals(Environment.UserDomainName, Environment.MachineName, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
