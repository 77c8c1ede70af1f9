Imports System.IO
Imports Singletons

' The members of the licensing history window that its code (frmLicensing2030History.2/.3.vb) calls and the
' window lacks, written from those calls.
Partial Public Class frmLicensing2030History

    Private Const LicensingHISTORY_TITLE As String = "Licensing history"

    Friend Enum LicensingHistoryExportFormat
        CrystalReportExportFormatPDF
        CrystalReportExportFormatREPORTVIEW
    End Enum

    ''' <summary>The licensing window whose history request filled the list shown here (frmLicensing2030.8.vb:56).</summary>
    Private Function goGetLicensingHistoryDataTable() As frmLicensing2030
        Return My.Forms.frmLicensing2030
    End Function

    Private Function gsCamelCaseStringToDataTable(ByVal frmHistory As frmLicensing2030History, ByVal list As List(Of jnClassKKLicensingManager2030.RRGetAllActivationsResponseToApp)) As DataTable
        Return frmHistory.kkConvertToDataTable(list)
    End Function

    ''' <summary>
    ''' Writes the activations shown (the grid's rows, as filtered) to a text file, one row a line, fields delimited
    ''' by "|", and opens it.
    ''' </summary>
    Private Sub LicensingHistory_DownloadBindingSourceButtons(ByVal frmHistory As frmLicensing2030History, ByVal exportFormat As LicensingHistoryExportFormat)
        Dim strFileName As String = Path.Combine(Path.GetTempPath(), "LicensingHistory.txt")
        Dim lines As New List(Of String)
        lines.Add(String.Join("|", oTempDataTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each drvRow As DataRowView In oTempDataTable.DefaultView
            lines.Add(String.Join("|", drvRow.Row.ItemArray.Select(Function(v) Convert.ToString(v))))
        Next
        File.WriteAllLines(strFileName, lines)
        jnStartProcess(strFileName, True)
    End Sub

    Private Sub jnStartProcess(ByVal strFileName As String, ByVal bShellExecute As Boolean)
        Try
            Process.Start(New ProcessStartInfo(strFileName) With {.UseShellExecute = bShellExecute})
        Catch ex As Exception
            jnFunctions.jnMsgBoxOKWarningExclamation(strFileName & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>Sends the deactivation to the licensing server with the wait cursor on.</summary>
    Private Sub jnProcessMessagesWait(ByVal objLicense As jnClassKKLicensingManager2030, ByVal strTitle As String)
        Me.UseWaitCursor = True
        Try
            objLicense.DoTask()
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

End Class

' The globals of the history window's title (frmLicensing2030History.2.vb:13-16): the account's activation key and
' counts come with a licence; the development prefix marks a development title.
Friend Module LicensingHistoryGlobals
    Friend gsFrmTitle As String = ""
    Friend gTitle_PrefixForDEV As String = "DEV"
    Friend gControlPanel_ActivationKey As String = ""
    Friend gControlPanel_ActivationLicensesAvailable As String = ""
    Friend gControlPanel_ActivationLicensesMax As String = ""
    Friend gControlPanel_ActivationMachinesAvailable As String = ""
End Module

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ' The licensing window, as the history window names it (frmLicensing2030History.3.vb:60,104,111).
            Public ReadOnly Property jnReportRunnerBase As frmLicensing2030
                Get
                    Return Me.frmLicensing2030
                End Get
            End Property
        End Class
    End Module
End Namespace
