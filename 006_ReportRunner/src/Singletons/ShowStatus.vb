' ShowStatus(window) shows a progress window; ShowStatus(batch window, text) shows the text in the Batch window's
' status bar.
Partial Module jnFunctions
    Friend Sub ShowStatus(oForm As Form)
        oForm.Show()
    End Sub

    Friend Sub ShowStatus(oForm As frmMAINBatch, strStatus As String)
        Global.Singletons.SharedHolder0992.SetStatus(oForm, strStatus)
    End Sub
End Module
