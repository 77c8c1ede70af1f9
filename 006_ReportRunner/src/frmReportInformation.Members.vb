' The helpers of the report information window: the copy of the report it reads, and the step that ends each of its
' attempts.
Imports System.IO

Partial Class frmReportInformation

    Private Shared Function funcCopyFile(ByVal strFrom As String, ByVal strTo As String, ByVal bOverwrite As Boolean) As Boolean
        File.Copy(strFrom, strTo, bOverwrite)
        Return True
    End Function

    Private Shared Function funcGetFileNameAndExtension(ByVal strFileName As String) As String
        Return Path.GetFileName(strFileName)
    End Function

    ''' <summary>Ends an attempt the same way whether it worked or not: the wait cursor goes back to the default one.</summary>
    Private NotInheritable Class FormHelper
        Friend Shared Sub StandardCatch()
            Cursor.Current = Cursors.Default
        End Sub
    End Class

End Class
