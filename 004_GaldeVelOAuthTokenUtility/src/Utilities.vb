''' <summary>
''' Called by frmDebugTokens after it has started a browser.
''' </summary>
Public Class Utilities

    ''' <summary>
    ''' Collects the objects that are no longer used and runs their finalizers.
    ''' </summary>
    Public Shared Sub FlushMemory()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

End Class
