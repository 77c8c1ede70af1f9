' Call proxy: two calls of the program's own under one name. Process and Run (the mail rules) write a field of a job
' (record 1 is the first job) in the rule's copy of the batch file, read and written as the batch window does, and
' answer True when the value was written. Invoke (the licence-session revoke of the start)
' sends the user's SID, user name, computer name and revoke-all switch to the licensing server through the licensing
' manager's server call, and answers True only when the server answers OK (the stand-in licensing server refuses).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder09515
        Public Shared Function Process(strXMLBatchFileName As String, strRecordNumber As String, strField As String, strValue As String) As Boolean
            Try
                Dim dtJobs As DataTable = Global.Report_Runner.ReportRunner.jnReadBatchFile(strXMLBatchFileName)
                dtJobs.Rows(CInt(strRecordNumber) - 1)(strField) = strValue
                dtJobs.WriteXml(strXMLBatchFileName)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Shared Function Run(strXMLBatchFileName As String, strRecordNumber As String, strField As String, strValue As String) As Boolean
            Return Process(strXMLBatchFileName, strRecordNumber, strField, strValue)
        End Function
        Public Shared Function Invoke(strUserSID As String, strUserName As String, strComputerName As String, strRevokeAll As String) As Boolean
            Dim objLicenseManager As New Global.Report_Runner.jnClassKKLicensingManager2030()
            objLicenseManager._Parm1 = strUserSID
            objLicenseManager._Parm2 = strUserName
            objLicenseManager._Parm3 = strComputerName
            objLicenseManager._Parm4 = strRevokeAll
            objLicenseManager.CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
            Return objLicenseManager.oRRResponseCode = Net.HttpStatusCode.OK
        End Function
    End Class
End Namespace
