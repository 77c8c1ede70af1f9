Partial Module jnQuickPDF

    ''' <summary>
    ''' Applies a PDF form fields script to a merged PDF. The program does not build the script language's processing
    ''' (jnQuickPDF.FieldsAndPassword.vb), so a merge that names a script file logs that the script was not applied and reports it as
    ''' failed; a merge without one never calls this.
    ''' </summary>
    Private Function AddPDFAcroformScript(ByVal strPDFFileName As String, ByVal strPassword As String, ByVal strPDFFormFieldsScriptFileName As String) As Boolean
        ReportRunner.jnJNRRLogFileUpdate("PDF form fields script not applied (no script processing in this program): " & strPDFFormFieldsScriptFileName)
        Return False
    End Function

End Module
