Imports Report_Runner.sollaDor
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.Security
Imports Chilkat
Imports System.Runtime.InteropServices
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Management
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports CrystalDecisions.Shared

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Declarations "


#End Region


#Region " Ribbon Bar "

    ''' <summary>
    ''' Returns True when the grouped mail for row i must go out now. That is at the end of the
    ''' table or batch, or when the next row starts a new recipient group. Returns False at once
    ''' when no mail is pending.
    ''' </summary>
    Private Function jnCheckToSeeIfMailNeedsToBeSent(ByVal i As Integer, ByVal bEndOfBatch As Boolean) As Boolean
        jnCheckToSeeIfMailNeedsToBeSent = False

        If ReportRunner.bThereIsMailToSend = False Then Return False

        jnLog("Checking to see if mail must be sent out at this point...")
        'Just in case flag wasn't changed
        If XMLCurrentDataTable.Rows(0)("MailToAddress") = "NO_NEED_FOR_FILTER" And ReportRunner.bThereIsMailToSend = True Then Return True

        Dim bMailWasSent As Boolean = False
        jnLog("Found mail that needs to be sent out...")

        'End of batch -- So this will be TRUE regardless of the ROW - - This is in CASE for some reason even if the batch now doesn't have another TARGET ID SERVICE
        jnLog("Checking Switzerland Of END Of Mail Group")
        ' A last-row index has no following row, so the group must close here. The flag is set
        ' before the row comparison below, which cannot read row i + 1 in that case.
        If i >= XMLCurrentDataTable.Rows.Count - 1 Or bEndOfBatch = True Then
            jnLog("Found end of batch...and SHOULD BE SENDING OUT THE MAIL")
            jnLog("Checking MAIL TO ADDRESS to something AT LEAST a THE PLACE HOLDER before proceeding")
            bMailWasSent = True
        End If

        ' At end of batch the row comparison is skipped and whatever mail is pending is always
        ' reported as due.
        If ReportRunner.bThereIsMailToSend = True And bEndOfBatch = True Then ' Because the current data relates even to HEADER ONLY option you HAVE to SEND THINGS OUT - - WHAT EVER is there
            jnLog("Found generic target mail...THAT WAS SPLIT OFF with end of batch ... so sending out NOW to get rid of it")
            Return True
        End If

        Try
            ' Case is ignored when comparing services. InStr = 0 means the next row's
            ' ParentKeyService does not contain this row's DynamicKey, so it belongs to another
            ' order.
            If UCase(XMLCurrentDataTable.Rows(i)("Target.Service")) <> UCase(XMLCurrentDataTable.Rows(i + 1)("Target.Service")) Or _
                InStr(XMLCurrentDataTable.Rows(i + 1)("ParentKeyService").ToString, XMLCurrentDataTable.Rows(i)("DynamicKey").ToString) = 0 Then
                jnLog("Found change in recipient...filter will reset and we will send the EMAIL As ITS A NEW CONTACT OR A NEW ORDER BTW TRANSACTIONS")
                bMailWasSent = True
            End If
        Catch ex As Exception
            ' Reached when row i + 1 does not exist. If i was the last row, the flag set above
            ' still makes the result True.
            XMLCurrentDataTable.Rows(i)("MailToAddress") = "NO_MAIL_SENT"
            LogProblem()
        End Try


        'Just once more to see if mail was sent...
        If bMailWasSent = True Then
            jnCheckToSeeIfMailNeedsToBeSent = True
            ' At least use WITH FILE set as the location 
            jnLog("Mail was sent. Batch file location reset to WITH_FILE...")
        End If

        'Finally reset the filter..and the SOURCE
        jnLog("Clearing the filter regardless")
    End Function

#End Region


#Region " 'New' Btn "

    Private Sub ButtonItemNew_Click(ByVal sender As Object, ByVal e As EventArgs)
        jnSaveFormSettings(Me)
        jnLog("")
        jnLog("Creating new batch...")

        jnCancelWorker()

        Dim strLastButton As String = jnFormVariable(Me).strLastButton

        'Single batch...some other option was used
        If strLastButton <> "ButtonItemReportBookMark" Then
            jnWarningAllArePresent()
            Exit Sub
        End If

        ' Each Yes overwrites intOption, so the last question answered Yes decides the option.
        ' Example: Yes to burst and to manual review gives ManualReview, burst flag True, PDF
        ' board flag False.
        If jnTriviaYesOrNo("Attention", "Are there any PDF Boards as well in the night batch?") = True Then
            intOption = jnRRBatchOption.SingleBatch
            bThisIsAPDFBoardBatch = True 'FRMBATCH-SINGLE mutually exlusive flags

        End If

        If jnTriviaYesOrNo("Attention", "Are there any burst service reports in the night batch?") = True Then
            intOption = jnRRBatchOption.SingleBatchBut
            bThisIsABurstBatch = True 'FRMBatch-SingleBatBurst
            bThisIsAPDFBoardBatch = True
        End If

        If jnTriviaYesOrNo("Attention", "Are there any book marks with PDF Board services?") = True Then
            intOption = jnRRBatchOption.PDFBoard_Service
            Call jnPDFBoardSelection(Me, True)
            bThisIsAPDFBoardBatch = True 'Frmbatch-PDF board service
        End If

        If jnTriviaYesOrNo("Attention", "Do any of the services in the night batch require manual reviewing?") = True Then
            intOption = jnRRBatchOption.ManualReview
            bThisIsAPDFBoardBatch = False
        End If

        jnWarningAllArePresent()

        Dim strOptionalReportFilter As String = ""

        strOptionalReportFilter = jnSingleCommentBox("New night batch", "Enter optional filter for book marks", jnGetLastCriteria)

        'Initializations...no data at all!
        bNewBatchThatNeedsToBeSaved = True
        bNewBatchStarted = True
        strLastTimeBatchSaved = ""
        XMLCurrentDataTable = New DataTable

        'Reload the current data bu RESET the current day -- This needs to be disabled
        XMLCurrentDataTable = jnGetLimitedDataSet(strOptionalReportFilter)

        'THIS WILL LOAD THE DATA AND COMPUTE THE IMPORTANT UPON REASONS AS WELL
        Call jnApplyDataGridActivefilter()

        'Make sure you are a column of HITS INSTEAD and not something just added 
        Call jnChangeDataTableColumn(XMLCurrentDataTable, "UI_Hits")


        Call jnEnableAddHTMLMail(Me, strOptionalReportFilter)

        'Unlock setting
        Call jnUpdateLockSetting(Me, False)
    End Sub


#End Region

#Region " Datagrid "

    Private Sub jnDataGridViewX1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataGridViewRow = jnDataGridViewX1.CurrentRow
        If row Is Nothing Then Exit Sub
        ' The first cell holds the record GUID. It is stored before the mail and report reloads
        ' that are keyed on it.
        strCurrentRecordGUID = CStr(jnDataGridViewX1.Rows(row.Index).Cells(0).Value)
        Call jnAddMailForSelectedRow(Me, strCurrentRecordGUID)
        Call jnReloadReports(Me, strCurrentRecordGUID)
    End Sub

#End Region

End Class
