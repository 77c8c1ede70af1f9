' The command line of the start (My/MyApplication.vb): the joined arguments are one encrypted text, decrypted with the
' program's own jnDeCryptIt (jnFunctions.vb). The decrypted text holds one KEY=value line a setting, e.g.
'   URL=https://host/sites/Reports
'   LIST=Documents
'   FIELDS=Title|Monthly report;Status|Sent
Module jncService

    Friend Function jnDecrypt(ByVal strCommandLine As String) As String
        Return jnDeCryptIt(strCommandLine)
    End Function

    ' The value of one KEY=value line (the key matched without regard to case), or "" where there is none.
    Friend Function jnGetValue(ByVal strCommandLine As String, ByVal strKey As String) As String
        For Each strLine As String In strCommandLine.Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim iEquals As Integer = strLine.IndexOf("="c)
            If iEquals > 0 AndAlso String.Equals(strLine.Substring(0, iEquals).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then
                Return strLine.Substring(iEquals + 1).Trim()
            End If
        Next
        Return ""
    End Function

    ' The command-line upload of a file into a list (document library): the list is chosen by name and the file goes
    ' to its root under strFileName. True when it is there.
    Friend Function jnSharepoint_CheckFileForDownloadSend(ByVal objSharepoint As ReportRunner_Sharepoint_Utility.kkClassMSALTokenSharepoint, ByVal strList As String, ByVal strFileName As String, ByVal strLocalFile As String) As Boolean
        If Not objSharepoint.jnLogon_SharepointList(strList) Then Return False
        objSharepoint.DestinationFolder = ""
        objSharepoint.UploadFilePath = strLocalFile
        objSharepoint.FileName = strFileName
        Return objSharepoint.UploadFile() = 0
    End Function

End Module
