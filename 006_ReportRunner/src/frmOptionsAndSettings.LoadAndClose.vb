' Drives the options dialog in two modes chosen by bIsForViewer: viewer settings or global
' settings. Load fills the controls for the active mode, and the OK and browse handlers edit them.
' OK never saves global settings itself; it stores a marker in strLastButton and calls Close.
' FormClosing reads that marker to pick a path: close at once, confirm a reset to defaults, or
' require the admin password and then save. Option Compare Text makes every "=" string test here
' case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.IO
Imports CrystalDecisions.Windows.Forms
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Utilities
Imports System.ServiceProcess

Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs)

        ' Viewer mode checks the general form, saves, and marks "Ok" so FormClosing lets the form
        ' close without the password check.
        If bIsForViewer Then
            If CheckGeneralForm() = False Then Return
            SaveViewerSettings()
            strLastButton = "Ok"
            Me.Close()
            Return
        End If

        ' Both sides are trimmed and compared without case, so "C:\Out " matches "c:\out". A match
        ' rejects the entry and keeps the form open.
        If Trim(JnTextBoxX4.Text) = Trim(JnTextBoxIO33.Text) Or Trim(JnTextBoxX1.Text) = Trim(JnTextBoxIO33.Text) Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(497647))
            Return
        End If

        If Trim(JnTextBoxX4.Text) = Trim(JnTextBoxX2.Text) Or Trim(JnTextBoxX1.Text) = Trim(JnTextBoxX2.Text) Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(497783))
            Return
        End If

        ' A blank value is replaced with a default text from the resource strings before the other
        ' checks.
        If Trim(JnTextBoxX3.Text) = "" Or IsNothing(JnTextBoxX3.Text) Then JnTextBoxX3.Text = ComponentRegistry.ResourceStrings.GetString(7461)

        ' Each of these four checks compares the whole trimmed path with one application folder
        ' and shows the same message. A path that differs only by a trailing backslash does not
        ' match.
        If Trim(JnTextBoxX2.Text) = gMireNiaFolder Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(498025))
            Return
        End If
        If Trim(JnTextBoxX2.Text) = gAppFolder Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(498025))
            Return
        End If
        If Trim(JnTextBoxX2.Text) = gAppDataFolder Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(498025))
            Return
        End If
        If Trim(JnTextBoxX2.Text) = gAppSettingsFolder Then
            JnMessageBox(ComponentRegistry.ResourceStrings.GetString(498025))
            Return
        End If

        ' This marker sends FormClosing into the admin password branch, where the global options
        ' are saved.
        strLastButton = "JnButtonAdminPassword"
        Me.Close()
    End Sub

    Private Sub JnButtonBrowseReport_Click(sender As Object, e As EventArgs)
        Dim ReportFolderLocaltion As String

        ' The dialog opens on the current text. The text box changes only if the chosen path
        ' exists on disk.
        ReportFolderLocaltion = JnTextBoxX1.Text
        JnFolderBrowserDialogX1.RootFolder = System.Environment.SpecialFolder.DesktopDirectory
        JnFolderBrowserDialogX1.SelectedPath = ReportFolderLocaltion
        JnFolderBrowserDialogX1.ShowNewFolderButton = True
        Dim result As DialogResult = JnFolderBrowserDialogX1.ShowDialog()
        If Directory.Exists(JnFolderBrowserDialogX1.SelectedPath) Then JnTextBoxX1.Text = JnFolderBrowserDialogX1.SelectedPath

    End Sub

    Private Sub JnButtonBrowseDest_Click(sender As Object, e As EventArgs)
        Dim OutputFolderLocation As String

        ' Same pattern as the report folder browser, but for the folder that the OK handler
        ' compares against the others.
        OutputFolderLocation = JnTextBoxX4.Text
        JnFolderBrowserDialogX1.RootFolder = System.Environment.SpecialFolder.DesktopDirectory
        JnFolderBrowserDialogX1.SelectedPath = OutputFolderLocation
        JnFolderBrowserDialogX1.ShowNewFolderButton = True
        JnFolderBrowserDialogX1.ShowDialog()
        If Directory.Exists(JnFolderBrowserDialogX1.SelectedPath) Then JnTextBoxX4.Text = JnFolderBrowserDialogX1.SelectedPath
    End Sub

    Private Sub JnButtonControl1_Click(sender As Object, e As EventArgs)
        Dim FolderLocation As String

        ' Same browse pattern for the folder that must differ from the report and output folders.
        FolderLocation = JnTextBoxIO33.Text
        JnFolderBrowserDialogX1.RootFolder = System.Environment.SpecialFolder.DesktopDirectory
        JnFolderBrowserDialogX1.SelectedPath = FolderLocation
        JnFolderBrowserDialogX1.ShowNewFolderButton = True
        Dim result As DialogResult = JnFolderBrowserDialogX1.ShowDialog()
        If Directory.Exists(JnFolderBrowserDialogX1.SelectedPath) Then JnTextBoxIO33.Text = JnFolderBrowserDialogX1.SelectedPath
    End Sub

    Private Sub frmGlobalOptions_FormClosing(sender As Object, e As FormClosingEventArgs)

        ' Viewer mode closes with no further checks, whichever button started the close.
        If strLastButton = "Ok" Or bIsForViewer Then
            e.Cancel = False
            Return
        End If

        ' Choosing No cancels the close. The next test cannot match because strLastButton holds
        ' only one value.
        If strLastButton = "JnButtonSetAllToDefaults" Then
            If MsgBox("Are you sure you want to revert to the " & My.Application.Info.AssemblyName & " defaults?  Selecting ""Yes"" will mean that all of your current global settings will revert to " & My.Application.Info.AssemblyName & " defaults, and " & My.Application.Info.AssemblyName & " will restart.", MsgBoxStyle.YesNo) = vbYes Then e.Cancel = False Else e.Cancel = True
        End If

        ' A failed password check keeps the form open and saves nothing. Only a passed check
        ' reaches SaveGlobalOptions.
        If strLastButton = "JnButtonAdminPassword" Then
            If CheckAdminPassword(Me) = False Then
                e.Cancel = True
                Return
            End If
            SaveGlobalOptions()
            e.Cancel = False
        End If

    End Sub

    Private Sub frmGlobalOptions_Load(sender As Object, e As EventArgs)

        ' Viewer mode shows its own labels and buttons, applies colours and layout from settings
        ' flags, then loads viewer options. It returns early so the global loaders below never
        ' run.
        If bIsForViewer Then
            LabelX24.Visible = True
            LabelX16.Visible = True
            LabelX26.Visible = True

            JnButtonOK.Visible = True
            JnButtonGlobalOptions.Visible = True
            btnHelp.Visible = True
            JnButtonAdminPassword.Visible = True
            JnButtonSetAllToDefaults.Visible = True
            JnButtonControl1.Visible = True

            ' Color.FromArgb takes three values as red, green and blue. Each must be 0 to 255, or
            ' it throws ArgumentException.
            PanelEx1.Style.BackColor1.Color = Color.FromArgb(ComponentRegistry.SettingsReader.GetFlag(124608), ComponentRegistry.SettingsReader.GetFlag(124612), ComponentRegistry.SettingsReader.GetFlag(124616))
            PanelEx1.Style.BackColor2.Color = Color.FromArgb(ComponentRegistry.SettingsReader.GetFlag(124620), ComponentRegistry.SettingsReader.GetFlag(124624), ComponentRegistry.SettingsReader.GetFlag(124628))
            GroupPanel8.Left = ComponentRegistry.SettingsReader.GetFlag(124632)
            GroupPanel8.Top = ComponentRegistry.SettingsReader.GetFlag(124636)

            JnCheckBoxX1.Visible = True
            JnCheckBoxX2.Visible = True
            JnCheckBoxX3.Visible = True
            JnCheckBoxX4.Visible = True
            JnTextBoxX5.Visible = True
            JnCheckBoxX5.Visible = True
            JnCheckBoxX6.Visible = True

            SetFormTitleForViewer(Me, ComponentRegistry.ResourceStrings.GetString(498757))
            LoadViewerOptions()
            SetFormSizeAndPosForViewer(Me)
            Return
        End If

        ' Global mode relabels OK, then fills the global, folder and service sections in that
        ' order.
        JnButtonOK.Text = ComponentRegistry.ResourceStrings.GetString(498830)
        LoadGlobalOptions()
        LoadFolderOptions()
        LoadServiceOptions()
    End Sub

End Class
