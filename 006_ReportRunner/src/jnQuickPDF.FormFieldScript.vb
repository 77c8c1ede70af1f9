Partial Module jnQuickPDF

    ''' <summary>
    ''' Applies a PDF form fields script to a merged PDF: the same form-field script processing that password protection
    ''' runs (jnQuickPDF_DoPDFFormFieldProcessing), called by the merge under this name.
    ''' </summary>
    Private Function AddPDFAcroformScript(ByVal strPDFFileName As String, ByVal strPassword As String, ByVal strPDFFormFieldsScriptFileName As String) As Boolean
        Return jnQuickPDF_DoPDFFormFieldProcessing(strPDFFileName, strPassword, strPDFFormFieldsScriptFileName)
    End Function

End Module
