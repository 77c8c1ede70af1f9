Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.io
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Singletons

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Event Handler(s) "

    ''' <summary>
    ''' Fires for ClickEvent of Add Directory And Sub Directories Recursively Button
    ''' </summary>
    Private Sub ButtonItemAddDirectoryAndSubDirectoriesRecursively_Click(sender As Object, e As System.EventArgs)

        Holder011.Prepare(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
        SingletonHolder1184.SetRootFolder(SelfHolder0692.GetFolderDialog(Me), CType(IntConstants.GetFlag(37280), Environment.SpecialFolder))
        Sentinel402.SetShowNewFolderButton(SelfHolder0692.GetFolderDialog(Me), IntConstants.GetFlag(37284) <> 0)
        SharedHolder0372.SetDescription(SelfHolder0692.GetFolderDialog(Me), StringResources.GetString(209080))

        ' Only a dialog result different from this flag goes on. Any other result returns without
        ' loading or saving anything.
        If CInt(DialogRunner.ShowDialog(SelfHolder0692.GetFolderDialog(Me))) <> IntConstants.GetFlag(37288) Then
            Dim sPath As String = SentinelHolder018.GetSelectedPath(SelfHolder0692.GetFolderDialog(Me))
            InstanceHolder01713.Refresh(InstanceHolder1208.Current())

            ' An empty selected path stops here, so no documentor is created for a blank folder.
            If SelfHolder0193.Compare(sPath, "", IntConstants.GetFlag(37292) <> 0) <> 0 Then
                ' This handler has no Try block, so an exception from any step below goes to the
                ' caller and skips the hide, dispose and save-settings steps.
                SelfHolder0802.BeginWait(Me)
                Marker1352.SetText(YewSlot.GetLabel(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox())), InstanceHolder06410.Build(StringResources.GetString(209131), sPath))
                SingletonHolder0297.ShowProgress(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())

                ' A new documentor is made for each run and closed below whether or not it was
                ' valid, so no instance carries over between clicks.
                Dim oRDP As jnClassReportRunnerDocumentor = SingletonHolder046.CreateDocumentor()
                If InstanceHolder0766.IsValid(oRDP) Then

                    'Call Load Method
                    Token033.LoadDocument(oRDP, sPath, IntConstants.GetFlag(37296) <> 0)
                    ' A non-zero load return code is only reported. The save below still runs on
                    ' whatever the load left in the documentor.
                    If oRDP._LastReturnCode <> 0 Then
                        SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                    End If

                    'Call Save Method
                    If Not SingletonHolder1057.SaveDocument(oRDP) Then
                        SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                    End If
                Else
                    'Log Error
                    SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                End If

                'Dispose of Object
                InstanceHolder07110.CloseDocumentor(oRDP)
                oRDP = Nothing

                ' Progress is hidden and settings are saved before the follow-up question, so the
                ' batch is finished even if the user declines the reload.
                Oak.HideProgress(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                Marker030.DisposeList(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                InstanceHolder03119.SaveSettings(Me)
                SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)

                ' Only an answer equal to this flag reloads the grid. The order is clear, load,
                ' launch the edit dialog, then restore, so the restore runs on the freshly loaded
                ' rows.
                If CInt(SingletonHolder12610.Ask(StringResources.GetString(207927))) = IntConstants.GetFlag(37300) Then
                    Marker1352.SetText(YewSlot.GetLabel(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(108984))
                    PewterSlot.ShowOwned(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()), Me)
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    SelfHolder0802.BeginWait(Me)
                    Sentinel92.Clear(StaticHolder1222.GetGrid(Me))
                    InstanceHolder1162.LoadGrid(Me)
                    EditDialogLauncher.Launch(Me, Me, Nothing)
                    StaticHolder132.Restore(StaticHolder1222.GetGrid(Me))
                    Holder011.Prepare(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                    Marker030.DisposeList(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                    SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)
                    InstanceHolder03119.SaveSettings(Me)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Refresh Directory And Sub Directories Recursively Button
    ''' </summary>
    Private Sub ButtonItemRefreshDirectoryAndSubDirectoriesRecursively_Click(sender As Object, e As System.EventArgs)
        Try
            Dim bRowDataAvailable As Boolean = InstanceHolder1188.HasRows(StaticHolder1222.GetGrid(Me))

            Dim oRow As DataGridViewRow = SingletonHolder04511.GetCurrentGridRow(StaticHolder1222.GetGrid(Me))

            ' The cell is read through the current row's index into the grid's rows, and its text
            ' is passed through GetDirectory. Unlike the add handler, no empty-path check follows,
            ' so whatever this yields goes into the prompt and the load.
            Dim sPath As String = InstanceHolder08420.GetDirectory(Token132.ToText(CellDataAccessor.GetValue(UplandKeeper.GetCell(Bamboo.GetCells(InstanceHolder114.GetItem(InstanceHolder65.GetRows(StaticHolder1222.GetGrid(Me)), InstanceHolder0756.GetIndex(oRow))), IntConstants.GetFlag(37304)))))
            ' Nothing runs unless the answer equals this flag. The prompt shows the resolved path
            ' so the user can check the folder before the batch starts.
            If CInt(SingletonHolder12610.Ask(Holder1332.BuildPath(StringResources.GetString(210518), sPath, StringResources.GetString(110980)))) = IntConstants.GetFlag(37308) Then
                SelfHolder0802.BeginWait(Me)
                Marker1352.SetText(YewSlot.GetLabel(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox())), InstanceHolder06410.Build(StringResources.GetString(209317), sPath))
                SingletonHolder0297.ShowProgress(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())

                Dim oRDP As jnClassReportRunnerDocumentor = SingletonHolder046.CreateDocumentor()
                If InstanceHolder0766.IsValid(oRDP) Then

                    'Call Load Method
                    Token033.LoadDocument(oRDP, sPath, IntConstants.GetFlag(37312) <> 0)
                    If oRDP._LastReturnCode <> 0 Then
                        SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                    End If

                    'Call Save Method
                    If Not SingletonHolder1057.SaveDocument(oRDP) Then
                        SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                    End If
                Else
                    'Log Error
                    SingletonHolder10611.ShowError(oRDP._LastErrorMessage)
                End If

                'Dispose of Object
                InstanceHolder07110.CloseDocumentor(oRDP)
                oRDP = Nothing

                Oak.HideProgress(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                Marker030.DisposeList(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                InstanceHolder03119.SaveSettings(Me)
                SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)

                ' The same reload sequence as in the add handler runs here, in the same order.
                If CInt(SingletonHolder12610.Ask(StringResources.GetString(207927))) = IntConstants.GetFlag(37316) Then
                    Marker1352.SetText(YewSlot.GetLabel(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(108984))
                    PewterSlot.ShowOwned(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()), Me)
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    SelfHolder0802.BeginWait(Me)
                    Sentinel92.Clear(StaticHolder1222.GetGrid(Me))
                    InstanceHolder1162.LoadGrid(Me)
                    EditDialogLauncher.Launch(Me, Me, Nothing)
                    StaticHolder132.Restore(StaticHolder1222.GetGrid(Me))
                    Holder011.Prepare(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                    Marker030.DisposeList(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
                    SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)
                    InstanceHolder03119.SaveSettings(Me)
                End If
            End If

        Catch ex As Exception
            ' On failure, the template list owner is prepared and disposed again and the reset
            ' call runs. The error is also shown to the user, not only logged.
            SingletonHolder078.LogException(ex)
            Holder011.Prepare(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
            Marker030.DisposeList(StaticHolder099.GetOwner(InstanceHolder00315.GetTemplateListBox()))
            SingletonHolder10611.ShowError(InstanceHolder06410.Build(StringResources.GetString(6198), Bryony.GetMessage(ex)))
            InstanceHolder08711.Reset()
        End Try
    End Sub


    ''' <summary>
    ''' Fires for ClickEvent of Copy Path And File Name
    ''' </summary>
    Private Sub CopyPathAndFileToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            InstanceHolder1188.HasRows(StaticHolder1222.GetGrid(Me))
            Dim oRow As DataGridViewRow = SingletonHolder04511.GetCurrentGridRow(StaticHolder1222.GetGrid(Me))
            ' The cell text is passed only through FormatValues, with no directory or file name
            ' split, so the whole value is copied.
            Dim sDocumentFullyQualifiedFileName As String = SelfHolder0773.FormatValues(Token132.ToText(CellDataAccessor.GetValue(UplandKeeper.GetCell(Bamboo.GetCells(InstanceHolder114.GetItem(InstanceHolder65.GetRows(StaticHolder1222.GetGrid(Me)), InstanceHolder0756.GetIndex(oRow))), IntConstants.GetFlag(37320)))))
            Holder0703.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            ' Failures in the copy handlers are logged but never shown to the user.
            SingletonHolder078.LogException(ex)
            Dim bLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(111184), Bryony.GetMessage(ex)))
            InstanceHolder08711.Reset()
        End Try
    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Copy Path Only
    ''' </summary>
    Private Sub CopyPathOnlyToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            Dim bRowDataAvailable As Boolean = InstanceHolder1188.HasRows(StaticHolder1222.GetGrid(Me))
            Dim oRow As DataGridViewRow = SingletonHolder04511.GetCurrentGridRow(StaticHolder1222.GetGrid(Me))
            ' The cell text is reduced with GetDirectory before copying.
            Dim sDocumentFullyQualifiedFileName As String = InstanceHolder08420.GetDirectory(Token132.ToText(CellDataAccessor.GetValue(UplandKeeper.GetCell(Bamboo.GetCells(InstanceHolder114.GetItem(InstanceHolder65.GetRows(StaticHolder1222.GetGrid(Me)), InstanceHolder0756.GetIndex(oRow))), IntConstants.GetFlag(37324)))))
            Holder0703.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            SingletonHolder078.LogException(ex)
            Dim bLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(111184), Bryony.GetMessage(ex)))
            InstanceHolder08711.Reset()
        End Try
    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Copy File Name Only
    ''' </summary>
    Private Sub CopyFileNameOnlyToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            InstanceHolder1188.HasRows(StaticHolder1222.GetGrid(Me))
            Dim oRow As DataGridViewRow = SingletonHolder04511.GetCurrentGridRow(StaticHolder1222.GetGrid(Me))
            ' The cell text is reduced with GetFileName before copying.
            Dim sDocumentFullyQualifiedFileName As String = InstanceHolder0473.GetFileName(Token132.ToText(CellDataAccessor.GetValue(UplandKeeper.GetCell(Bamboo.GetCells(InstanceHolder114.GetItem(InstanceHolder65.GetRows(StaticHolder1222.GetGrid(Me)), InstanceHolder0756.GetIndex(oRow))), IntConstants.GetFlag(37328)))))
            Holder0703.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            SingletonHolder078.LogException(ex)
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(111184), Bryony.GetMessage(ex)))
            InstanceHolder08711.Reset()
        End Try
    End Sub

#End Region

End Class
