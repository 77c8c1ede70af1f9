' Handles the form's appearance settings, its help and documentation links, and the loading of the
' documentor grid. The style slider and colour picker both change styleManager1, save their values
' through jnXMLSetNode, and then refresh the form's controls. The help buttons each pass a path
' constant and the same settings flag to jnSystemOpenFile. jnLoadDocumentor shows a progress form
' and calls jnLoadDocumentorSQL, which fills oCurrentDataTable and the grid. It then closes the
' progress form and, only for authenticated users, loads permissions and ribbon access.
Imports Report_Runner.modReportRunnerDatabase
Imports Report_Runner.modUI
Imports DevComponents.WinForms.Drawing
Imports DevComponents.DotNetBar
Imports System.EventArgs
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports DevComponents.DotNetBar.Metro

Partial Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Does nothing while gbInitialStartup is True, so the style is neither changed nor saved then.
    ''' Otherwise it subtracts an IntConstants value from the slider value and uses the result to
    ''' pick one of thirteen style constants. Any result outside 0 to 12 falls to Case Else.
    ''' Example: if the slider is 3 above that constant, Case 3 applies its style.
    ''' </summary>
    Private Sub SliderItem1_ValueChanged(sender As Object, e As EventArgs)
        If gbInitialStartup = True Then
            Exit Sub
        End If
        Try
            Dim bSet As Boolean = jnDisplayMessage(Singletons.StringResources.GetString(203858) & SliderItem1.Value.ToString())
            Select Case SliderItem1.Value - Singletons.IntConstants.GetFlag(36516)
                Case 0
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36520), eStyle)
                Case 1
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36524), eStyle)
                Case 2
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36528), eStyle)
                Case 3
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36532), eStyle)
                Case 4
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36536), eStyle)
                Case 5
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36540), eStyle)
                Case 6
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36544), eStyle)
                Case 7
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36548), eStyle)
                Case 8
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36552), eStyle)
                Case 9
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36556), eStyle)
                Case 10
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36560), eStyle)
                Case 11
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36564), eStyle)
                Case 12
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36568), eStyle)
                Case Else
                    styleManager1.ManagerStyle = CType(Singletons.IntConstants.GetFlag(36572), eStyle)
            End Select
            Dim bSetHighGraphics As Boolean = jnDisplayMessage(Singletons.StringResources.GetString(203891))
        Catch ex As Exception
            jnLogException(ex)
            Dim bError As Boolean = jnDisplayMessage("Error in slidersetcolorscheme: " & ex.Message)
        End Try
        ' This runs after the Try block, so the slider value is saved even when applying the style
        ' threw.
        jnXMLSetNode(Singletons.StringResources.GetString(203772), Singletons.StringResources.GetString(203795), CStr(SliderItem1.Value))
        'Refresh the controls in the interface
        jnRefreshControls(Me)
    End Sub
    ''' <summary>
    ''' Seeds the picker with the current tint, so the dropdown opens on the colour already in use.
    ''' </summary>
    Private Sub ColorPickerDropDown1_PopupOpen(sender As Object, e As PopupOpenEventArgs)
        Me.bSelectPrimaryColor.SelectedColor = Me.styleManager1.ManagerColorTint
    End Sub
    ''' <summary>
    ''' Applies the chosen tint, then stores the R, G, B and A channels as four separate string
    ''' nodes under one parent key.
    ''' </summary>
    Private Sub ColorPickerDropDown1_SelectedColorChanged(sender As Object, e As EventArgs)
        Me.styleManager1.ManagerColorTint = Me.bSelectPrimaryColor.SelectedColor

        jnXMLSetNode(Singletons.StringResources.GetString(203772), Singletons.StringResources.GetString(203806), CStr(styleManager1.ManagerColorTint.R))
        jnXMLSetNode(Singletons.StringResources.GetString(203772), Singletons.StringResources.GetString(203819), CStr(styleManager1.ManagerColorTint.G))
        jnXMLSetNode(Singletons.StringResources.GetString(203772), Singletons.StringResources.GetString(203832), CStr(styleManager1.ManagerColorTint.B))
        jnXMLSetNode(Singletons.StringResources.GetString(203772), Singletons.StringResources.GetString(203845), CStr(styleManager1.ManagerColorTint.A))

        jnRefreshControls(Me)
    End Sub
    ''' <summary>
    ''' Of the link handlers, only this one catches errors, logging the exception and showing a
    ''' message.
    ''' </summary>
    Private Sub ButtonItemDocumentation_Click(sender As Object, e As EventArgs)
        Try
            jnSystemOpenFile(gc_strPathToAPDFViewer, My.Settings.bDocumentationonServer)
        Catch ex As Exception
            jnLogException(ex)
            jnDisplayMessage("Help Document appears to not be on the machine")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The link handlers from here down differ only in which path constant they pass to
    ''' jnSystemOpenFile.
    ''' </summary>
    Private Sub ButtonItemMyReportWontRun_Click(sender As Object, e As EventArgs)
        jnSystemOpenFile(gc_strPathToMyReportWotRunTrouble, My.Settings.bDocumentationonServer)
    End Sub

    Private Sub ButtonItemMicrosoftODBCError_Click(sender As Object, e As EventArgs)
        jnSystemOpenFile(gc_strPathToODBCInstaller, My.Settings.bDocumentationonServer)
    End Sub
    ''' <summary>
    ''' Steps run in order: a block check, then the progress form is shown as owned by this form,
    ''' then a wait of a float interval taken from IntConstants. A failure in the shown steps is
    ''' logged and reported, but loading still goes on.
    ''' </summary>
    Private Sub jnLoadDocumentor()
        jnBlockCheck(Me)
        Try
            My.Forms.frmProgress.LabelXProgress.Text = Singletons.StringResources.GetString(204597)
            My.Forms.frmProgress.Show(Me)
            jnWait(Singletons.IntConstants.GetFloat(36588))
        Catch ex As Exception
            jnLogException(ex)
            Dim bError As Boolean = jnDisplayMessage("Error loading documentor")
        End Try
        jnLoadDocumentorSQL()
        ' After Dispose, the next access through My.Forms creates a fresh progress form, so a
        ' later load gets a new one.
        My.Forms.frmProgress.Close()
        My.Forms.frmProgress.Dispose()
        If gbAuthenticated = True Then
            jnLoadUserPermissions()
            ' Permissions and ribbon access are refreshed only when gbAuthenticated is True.
            jnSetRibbonAccess(Nothing)
        End If
    End Sub
    Private Sub jnLoadDocumentorSQL()
        jnClearCurrentUser()
        oCurrentDataTable = jnGetCurrentDataTable()
        jnClearCurrentUser()

        ' Passes "BEGIN", CRLF, the default execute-report text and CRLF plus "END;" to
        ' jnCombinePath to build the statement run below under the name "AppsCommands".
        Dim strSQLExecuteReportMacro As String = jnCombinePath("BEGIN", Chr(13) & Chr(10), gc_strDefaultSQLExecuteReport, Chr(13) & Chr(10) & "END;")
        Dim strPLSQLColumnList As String = jnCombinePath(gc_strDefaultSQLExecuteReport, gc_strFromClause)

        oCurrentDataTable = dataclass.jnGetDataTable(strSQLExecuteReportMacro, "AppsCommands", strPLSQLColumnList)
        ' The documentation icon is set to green first and switches to red when dataclass reports
        ' an error value greater than gc_lngNull.
        ButtonItemDocumentation.Image = My.Resources.green_Documentation_24x24

        If dataclass.jnErrorRunningReport > gc_lngNull Then
            ButtonItemDocumentation.Image = My.Resources.red_Documentation_24x24
        End If
        ' The grid is loaded even when an error was reported; in that case jnLoadPanel is also
        ' called with the table and True.
        jnLoadDataGridView(oCurrentDataTable, CType(jnGetControl("dataGridViewX1", Me), DevComponents.DotNetBar.Controls.DataGridViewX))
        If dataclass.jnErrorRunningReport() > gc_lngNull Then
            jnLoadPanel(Me, oCurrentDataTable, True)
        End If
    End Sub

    Private Sub ButtonItemAllKBs_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        jnSystemOpenFile(gc_strPathToAllKBs, My.Settings.bDocumentationonServer)
    End Sub
    Private Sub ButtonItemHelpDesk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        jnSystemOpenFile(gc_strPathToHelpDesk, My.Settings.bDocumentationonServer)
    End Sub

    Private Sub ButtonItemTwitterUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        jnSystemOpenFile(gc_strPathToTwitterFeed, My.Settings.bDocumentationonServer)
    End Sub
    Private Sub ButtonItemDownloads_Click(sender As Object, e As EventArgs)
        jnSystemOpenFile(gc_strPathToDownloads, My.Settings.bDocumentationonServer)
    End Sub
    ''' <summary>
    ''' Runs only once, guarded by bGridLayoutLoaded. It checks columns 8, 12, 16 and so on, hiding
    ''' any whose header reads "view" in any letter case. Example: with 14 columns, only columns 8
    ''' and 12 are checked.
    ''' </summary>
    Private Sub jnDataGridViewX1Format()
        If bGridLayoutLoaded = True Then
            Exit Sub
        End If
        For iCol As Integer = 8 To dataGridViewX1.Columns.Count - 1 Step 4
            If LCase(dataGridViewX1.Columns(iCol).HeaderText) = "view" Then
                dataGridViewX1.Columns(iCol).Visible = False
            End If
        Next
        ' The flag is set even when no column matched, so later calls exit at once.
        bGridLayoutLoaded = True
    End Sub
End Class
