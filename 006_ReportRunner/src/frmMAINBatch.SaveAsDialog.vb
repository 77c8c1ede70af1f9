' Shows a Save As dialog for a batch file and saves the batch under the chosen name. The dialog's
' extension filter and the allowed extensions depend on the licence edition in
' frmMAIN.gBatchLicenseEdition. After a successful save, it records the name's format setting and
' moves the form into editing the new batch. With Option Compare Text, every string comparison
' here ignores case.
Option Compare Text

Imports System.Security.AccessControl
Imports System.IO
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Class Properties"

#End Region

#Region "Class Methods"

    ''' <summary>
    ''' Returns gb_False when a name is rejected, the user stops retrying a failed save, or the
    ''' post-save steps throw. A cancelled Save As returns bSuccess's starting value, gb_True.
    ''' </summary>
    Private Function jnSaveAsDialog(ByVal bIsSaveAsButton As Boolean) As Boolean

        Dim sNewName As String = ""
        ' Stays at gb_True unless the Catch block runs.
        Dim bSuccess As Boolean = gb_True

        ' When bIsSaveAsButton is False and no name was chosen, each pass ends by asking
        ' ConfirmBox(cNO_BATCH_FILE_NAME); a Yes answer shows the dialog again.
        Do

            Select Case frmMAIN.gBatchLicenseEdition

                Case gc_LIC_EDITION_STANDARD

                    qo_FileDialog.DefaultExt = gc_BATCH_EXT
                    qo_FileDialog.Filter = gc_BATCH_FILTER_STANDARD

                Case gc_LIC_EDITION_PROFESSIONAL

                    qo_FileDialog.DefaultExt = gc_BATCH_EXT
                    qo_FileDialog.Filter = gc_BATCH_FILTER_PROFESSIONAL

                Case gc_LIC_EDITION_TRIAL

                    qo_FileDialog.DefaultExt = gc_BATCH_EXT
                    qo_FileDialog.Filter = gc_BATCH_FILTER_TRIAL

                Case gc_LIC_EDITION_ULTIMATE

                    qo_FileDialog.DefaultExt = gc_BATCH_EXT_ULTIMATE
                    qo_FileDialog.Filter = gc_BATCH_FILTER_ULTIMATE

                Case Else

                    ' An unmatched edition gets no default extension and the all-files filter, and
                    ' no extension check is made later.
                    qo_FileDialog.DefaultExt = ""
                    qo_FileDialog.Filter = gc_BATCH_FILTER_ALL

            End Select

            ''initialize the file dialog
            qo_FileDialog.AddExtension = gb_True
            ' The file name is reset on every pass, so a repeated prompt does not keep the
            ' previous choice.
            qo_FileDialog.FileName = gc_BATCH_DEFAULT_FILE_NAME
            qo_FileDialog.OverwritePrompt = gb_True
            qo_FileDialog.Title = cSAVE_BATCH_AS_TITLE
            qo_FileDialog.InitialDirectory = frmMAIN.gAppDataBatchesFolder

            ''display the dialog
            bSaveDialogOKPressed = gb_False
            ' ShowDialog's return value is ignored; the OK state is read from
            ' bSaveDialogOKPressed, which is cleared just before so an earlier display cannot
            ' count.
            qo_FileDialog.ShowDialog()

            ''see if the ok button was pressed
            If Not bSaveDialogOKPressed Then
                ' Clearing FileName on cancel makes the next check treat the dialog as giving no
                ' name.
                qo_FileDialog.DefaultExt = ""
                qo_FileDialog.FileName = ""
            End If

            ''get the file name
            If Trim(qo_FileDialog.FileName) <> "" Then

                sNewName = qo_FileDialog.FileName

                ' A name equal to the new-item placeholder is refused, and the method returns at
                ' once without prompting again.
                If IsStringsEqual(sNewName, gc_CB_NEW_ITEM) Then

                    AlertBox(cNEW_NAME_NOTALLOWED)
                    sNewName = ""
                    Return gb_False

                End If

                Select Case frmMAIN.gBatchLicenseEdition

                    Case gc_LIC_EDITION_STANDARD

                        ' Standard, Professional and Trial accept only gc_BATCH_EXT; Ultimate also
                        ' accepts the extensions 2 to 5.
                        If UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT Then

                            AlertBox(cONLY_BATCH_EXT_ALLOWED)
                            sNewName = ""
                            Return gb_False

                        End If

                    Case gc_LIC_EDITION_PROFESSIONAL

                        If UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT Then

                            AlertBox(cONLY_BATCH_EXT_ALLOWED)
                            sNewName = ""
                            Return gb_False

                        End If

                    Case gc_LIC_EDITION_TRIAL

                        If UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT Then

                            AlertBox(cONLY_BATCH_EXT_ALLOWED)
                            sNewName = ""
                            Return gb_False

                        End If

                    Case gc_LIC_EDITION_ULTIMATE

                        If UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT And
                           UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT_2 And
                           UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT_3 And
                           UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT_4 And
                           UCase(Path.GetExtension(sNewName)) <> gc_BATCH_EXT_5 Then

                            AlertBox(cONLY_BATCH_EXTS_ALLOWED)
                            sNewName = ""
                            Return gb_False

                        End If

                End Select

                ' The text box holds the new name before z_SaveBatch runs.
                txtBatchFileName.Text = sNewName

                ' The save is repeated while it fails and the user picks Retry; any other answer
                ' abandons Save As with gb_False.
                Do Until z_SaveBatch(gb_True)
                    If ConfirmBox(cSAVE_BATCH_FAILED_RETRY) <> MsgBoxResult.Retry Then Return gb_False
                Loop

                Try

                    Select Case frmMAIN.gBatchLicenseEdition

                        Case gc_LIC_EDITION_STANDARD, gc_LIC_EDITION_PROFESSIONAL, gc_LIC_EDITION_TRIAL, gc_LIC_EDITION_ULTIMATE

                            ' Only one of the five batch extensions records a format setting, and
                            ' the Case list skips unmatched editions. Example:
                            ' "D:\Work\Daily.<ext>" writes the value "DAILY" with the directory
                            ' "D:\Work".
                            If UCase(Path.GetExtension(sNewName)) = gc_BATCH_EXT Or
                               UCase(Path.GetExtension(sNewName)) = gc_BATCH_EXT_2 Or
                               UCase(Path.GetExtension(sNewName)) = gc_BATCH_EXT_3 Or
                               UCase(Path.GetExtension(sNewName)) = gc_BATCH_EXT_4 Or
                               UCase(Path.GetExtension(sNewName)) = gc_BATCH_EXT_5 Then

                                WriteBatchSetting(cBATCH_FORMAT_KEY,
                                                  UCase(Path.GetFileNameWithoutExtension(sNewName)),
                                                  Path.GetDirectoryName(sNewName))

                            End If

                    End Select

                    ''set the batch edit active variable
                    bBatchEditActive = gb_True

                    ''set the new batch variable
                    bNewBatchThatNeedsToBeSaved = gb_True

                    ''initialize the create new batch subroutine
                    Call z_ToolStripButtonCreateNewBatch_Click(Me, Nothing)

                    ''set the form text
                    Call SetFormText(Me, sNewName, gb_True)

                    ' The batch panel gets focus before z_tpBatchArrive rebuilds the batch tab.
                    SuperTabControlPanel_Batch.Focus()

                    ''reset the batch tab - number, objects, property pages
                    Call z_tpBatchArrive(Me, Nothing)

                    ''return success
                    bSuccess = gb_True

                Catch ex As Exception

                    ' By this point the file is already saved; only the follow-up steps failed.
                    ErrorBox(cSAVE_BATCH_AS_ERROR)
                    bSuccess = gb_False

                End Try

                ' A chosen name always ends the loop, whatever the outcome of the steps after the
                ' save.
                Exit Do

            End If

            ' The Save As button path never asks for a name again after a cancel.
            If bIsSaveAsButton Then Exit Do

        Loop While ConfirmBox(cNO_BATCH_FILE_NAME) = MsgBoxResult.Yes

        Return bSuccess

    End Function

#End Region

End Class
