' Fills the viewer's directory tree either with the machine's drives or with a flat list of report
' types, and handles the close-and-exit button. LoadAllDrives clears the drive combo box and the
' tree. It then adds one node per drive, with a text cell, a description cell and, when tracing is
' on, creation and last-write times. Before startup completes, it reselects the drive saved in
' settings. LoadEnterpriseReports builds one leaf node per entry in aArrayListTypes, with an icon
' found through a chain of fallback files. Both loaders finish by rebuilding
' _RightAlignFileSizeStyle as a right-aligned style.
Option Compare Text

Imports System.Math
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices

Partial Public Class frmMAINViewer
    Inherits Office2007RibbonForm

    '   ================================================================
Private Function CreateChildNode(ByVal nodeText As String, ByVal subText As String, ByVal image As Image, ByVal subItemStyle As ElementStyle) As Node
    Dim bDebugThis As Boolean = Common.ConsoleOutput("DEBUG_mstrModuleName" & nodeText.ToString)

    ' The node's own text becomes its first cell, subText goes into a second cell drawn with the
    ' given style, and the image sits on the node itself.
    Dim node As New Node(nodeText)
    node.Image = image
    node.Cells.Add(New Cell(subText, subItemStyle))

    Return node
End Function

Private Sub LoadAllDrives()
    Dim bDebugThis As Boolean = Common.Load_Table_Color(Common.SlimFind("DEBUG_mstrModuleName"))

    Dim strPreviousSelectedDrive As String = Common.SlimGetSetting(Common.RegistrySection_TASK_MANAGER, Common.RegistryKey_PREVIOUS_SELECTED_DRIVE, Common.RegistryValue_PREVIOUS_SELECTED_DRIVE)

    ' A saved value that has an extension but is not an existing directory is blanked so it cannot
    ' match any drive node, e.g. "C:\a.xml" becomes "", while a root such as "C:\" has no
    ' extension and is kept.
    If (System.IO.Path.HasExtension(strPreviousSelectedDrive) AndAlso Not Directory.Exists(strPreviousSelectedDrive)) Then strPreviousSelectedDrive = ""

    Dim allDrives() As DriveInfo = System.IO.DriveInfo.GetDrives
    Dim strFullPathToSelectSubDirectory As String = System.IO.Path.Combine(strTreeStartingDirectory, cmbDirectoryList.Text)
    Dim selectedNode As Node = Nothing

    cmbDirectoryList.Items.Clear()
    tvDirectoryTree.SelectedNodes.Clear()
    tvDirectoryTree.Nodes.Clear()
    ' The combo box holds the DriveInfo objects themselves, not strings.
    cmbDirectoryList.Items.AddRange(allDrives)

    For Each drive In allDrives
        Dim aNode As Node = New Node
        aNode.Tag = drive
        ' Combining with an empty string returns the drive name unchanged, e.g. "C:\".
        aNode.Cells.Add(New Cell(System.IO.Path.Combine(drive.Name, "")))

        ' No drive image is made when thumbs.db exists at the root or when the root cannot be
        ' found as a directory.
        If Not File.Exists(Path.Combine(drive.Name, "thumbs.db")) Then
            If Directory.Exists(Path.Combine(aNode.Cells.Item(0).Text)) Then
                Dim eDriveType As IO.DriveType = drive.DriveType

                ' With a non-empty high-path setting, a drive whose root text appears in it gets
                ' "GR", e.g. "D:\Data" contains "D:\"; every other drive, and every drive when the
                ' setting is empty, gets "OR".
                If Common.SlimGetSetting(Common.RegistrySection_CPU_TEMP, Common.RegistryKey_HIGH_PATH, Common.RegistryValue_HIGH_PATH) <> "" Then
                    If Not Common.SlimGetSetting(Common.RegistrySection_CPU_TEMP, Common.RegistryKey_HIGH_PATH, Common.RegistryValue_HIGH_PATH).Contains(aNode.Cells.Item(0).Text) Then
                        CreateDriveImage(drive.Name, eDriveType, "", "OR", "Directory: " & aNode.Cells.Item(0).Text & " Drive Type: " & eDriveType.ToString & "")
                    Else
                        CreateDriveImage(drive.Name, eDriveType, "", "GR", "Directory: " & aNode.Cells.Item(0).Text & " Drive Type: " & eDriveType.ToString & "")
                    End If
                Else
                    CreateDriveImage(drive.Name, eDriveType, "", "OR", "Directory: " & aNode.Cells.Item(0).Text & " Drive Type: " & eDriveType.ToString & "")
                End If
            End If
        End If
        ' DriveInfo.ToString returns the drive name, so this cell repeats the root text.
        aNode.Cells.Add(New Cell(drive.ToString, "SubItemStyle"))

        ' The two date cells exist only while tracing is enabled, so the column count per node
        ' varies with that switch.
        If Common.IsTraceEnabled() Then aNode.Cells.Add(New Cell(Common.PROPER_DATE_AND_TIME(IO.Directory.GetCreationTime(drive.Name).ToString), "SubItemStyle"))
        If Common.IsTraceEnabled() Then aNode.Cells.Add(New Cell(Common.PROPER_DATE_AND_TIME(IO.Directory.GetLastWriteTime(drive.Name).ToString), "SubItemStyle"))

        ' Option Compare Text makes this comparison case-insensitive, so a saved "c:\" still
        ' selects the "C:\" node.
        If Path.Combine(aNode.Cells.Item(0).Text) = strPreviousSelectedDrive Then
            selectedNode = aNode
        End If

        tvDirectoryTree.Nodes.Add(aNode)

        '  Check for the current drive - tack it onto the end of the path
        '   ================================================================
        If (strHighPath = "") <> True Then
            ' A match is only logged; the node and the high path are left unchanged.
            If strHighPath.ToUpper.Contains(aNode.Cells.Item(0).Text.ToUpper) Then
                Common.ConsoleOutput("adding: " & aNode.Cells.Item(0).Text & ": to high path")
            End If
        End If
    Next

    ' The saved drive is restored only before viewer startup is complete; DoEvents lets the tree
    ' handle the selection before focus moves to the combo box.
    If Not bViewerStartupComplete AndAlso selectedNode IsNot Nothing Then
        tvDirectoryTree.SelectNode(selectedNode, eTreeAction.Code)
        Application.DoEvents()
        cmbDirectoryList.Focus()
    End If

    Common.DisableUnrequiredMenus(Me)

    '  Adjust all formatting here for the date column.
    '   ================================================================
    _RightAlignFileSizeStyle = New ElementStyle
    _RightAlignFileSizeStyle.TextAlignment = eStyleTextAlignment.Far
End Sub

Private Sub LoadEnterpriseReports()
    Dim bDebugThis As Boolean = Common.ConsoleOutput("DEBUG_mstrModuleName")

    Dim aNode As Node
    Dim strThisStyleSheetFullName As String = ""

    ' Repainting is suspended until the matching EndUpdate below, so the cleared tree is not drawn
    ' node by node.
    tvDirectoryTree.BeginUpdate()
    tvDirectoryTree.Nodes.Clear()

    For I As Integer = 0 To aArrayListTypes.Count - 1
        aNode = New Node

        '  The report type is both the tag and the text of the node
        '   ================================================================
        aNode.Tag = aArrayListTypes.Item(I).ToString
        aNode.Text = aArrayListTypes.Item(I).ToString

        Dim bTrace As Boolean = Common.ConsoleOutput("Minimize Header File: " & aNode.Text.ToString)
        ' The icon path tries a file named after the report type first, then GENERAL.XML, then the
        ' settings folder joined directly to IMAGE_TYPE; if that last path is not a loadable
        ' image, Image.FromFile throws.
        strThisStyleSheetFullName = Path.Combine(Common.slimsettings.gAppSettingsFolder, MINIMIZEXML, Path.Combine(IMAGE_TYPE, aNode.Text))

        If Not System.IO.File.Exists(strThisStyleSheetFullName) Then
            '  ================================================================
            strThisStyleSheetFullName = Path.Combine(Common.slimsettings.gAppSettingsFolder, MINIMIZEXML, Path.Combine(IMAGE_TYPE, "GENERAL.XML"))
            If Not System.IO.File.Exists(strThisStyleSheetFullName) Then
                '  ================================================================
                strThisStyleSheetFullName = Common.slimsettings.gAppSettingsFolder & IMAGE_TYPE
            End If
        End If

        '  Attach the icons to the nodes.
        '   ================================================================
        aNode.Image = Image.FromFile(strThisStyleSheetFullName)
        ' Two cells follow the node's text cell, a fixed label and an empty cell, to fill the
        ' tree's columns.
        aNode.Cells.Add(New Cell("Enterprise Report"))
        aNode.Cells.Add(New Cell)
        tvDirectoryTree.Nodes.Add(aNode)
        ' These nodes never get children, so the expand button is hidden.
        aNode.ExpandVisibility = eNodeExpandVisibility.Hidden
    Next

    tvDirectoryTree.EndUpdate()

    '  Adjust all formatting here for the date column.
    '   ================================================================
    _RightAlignFileSizeStyle = New ElementStyle
    _RightAlignFileSizeStyle.TextAlignment = eStyleTextAlignment.Far
    Common.ConsoleOutput("Enterprise reports loaded")
End Sub

Private Sub ButtonItemCloseAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' While work is in progress, OK kills temporary processes and closes, and Cancel leaves the
    ' form open; otherwise the form closes without asking.
    If Common.isSomethingBeingProcessed() Then
        If MessageBox.Show("Be sure to stop any reports running first!" & vbCrLf & "Just click on the report and press the stop button." & vbCrLf & vbCrLf & "Are you ready to exit?", Me.Text, Windows.Forms.MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
            Common.killAllTempProcesses()
            ClosingProgram()
            Return
        End If
    Else
        ClosingProgram()
    End If
End Sub

End Class
