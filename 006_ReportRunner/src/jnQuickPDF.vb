Imports System.Data.OleDb
Imports System.Web.UI.WebControls
Imports BugReportExecutor
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module jnQuickPDF

#Region "QuickPDF Global Variables"

    Dim strQuickPDF_DLL_Location As String = "" 'This will need to get reset each time based on whether the system is 64 bit or not

    Dim strQuickPDFUnlockKey As String = "YOUR-QUICKPDF-UNLOCK-KEY"
#End Region

#Region "QuickPDF Setting the DLL Location"

    ''' <summary>
    ''' Resolves the library path only while it is still empty, so later calls change nothing. The
    ''' process bitness (IntPtr.Size) picks the copy, because a native DLL can load only into a
    ''' process of matching bitness.
    ''' </summary>
    Private Sub jnSetPDFDLLLocation()
        'If the PDFDLLs have not been loaded yet....
        If strQuickPDF_DLL_Location = "" Then
            'This should determine if this is 32 or 64 bit and load from the correct location
            If IntPtr.Size = 4 Then
                'Then this is a 32 bit process
                strQuickPDF_DLL_Location = System.IO.Path.GetDirectoryName(Application.UserAppDataPath) & "\QuickPDF Library\6.4\Win32\lib\QuickPDF-ENU7.dll"
            Else
                'Then this is a 64 bit process
                strQuickPDF_DLL_Location = System.IO.Path.GetDirectoryName(Application.UserAppDataPath) & "\QuickPDF Library\6.4\Win64\lib\QuickPDF-x64-ENU7.dll"
            End If

            ' Registers the DLL's folder rather than the file, and only on the first call.
            SystemEnvironmentPath.Add(System.IO.Path.GetDirectoryName(strQuickPDF_DLL_Location))
        End If
    End Sub

#End Region

End Module
