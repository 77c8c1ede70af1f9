' Appends a description of a failed PDF burst-merge step to the module-level vBurstExceptions
' text, so failures accumulate rather than stop the run.
Partial Module ReportRunner

    ''' <summary>
    ''' Each entry is wrapped in CRLFs and includes the current vBurstValue, which must already be
    ''' set by the caller.
    ''' </summary>
    Private Sub jnDoPDFBurstMergeException(ByVal strPDFBurstMergeDirectory As String, ByVal strPDFBurstMergeFileNamePrefix As String, ByVal strExceptionMessage As String)
        vBurstExceptions = vBurstExceptions & vbCrLf & "The following exception occured while attempting to directory: " & vBurstValue & " Directory: " & strPDFBurstMergeDirectory & " FileName: " & strPDFBurstMergeFileNamePrefix & " Exception Message: " & strExceptionMessage & vbCrLf
    End Sub

End Module
