' Declares the designer half of a form that lists groups and users in a grid, with new, edit,
' delete, close and listing buttons and a filter text box. Disposal releases the designer's
' component container before the base form cleans up. Besides the controls, the class holds a data
' table, a file path string and a data view, and public fields that expose one record's user and
' report settings outside the class.
Imports DevComponents.DotNetBar

Imports System.IO.Compression
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Win32 'For registry stuff

Imports System.Security.Cryptography
Imports Chilkat
Imports System.Collections

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            If disposing Then
                ' The container can be Nothing, so this check avoids a null reference during
                ' disposal.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCloseGroupsAndUsers As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewGroupsAndUsers As System.Windows.Forms.DataGridView
    Friend WithEvents JnButtonEdit As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNew As jnWindowsControlsLibrary.jnButtonControl

    Friend WithEvents JnButtonDelete As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelBottomLeftYellowMessageBox As Label
    Friend WithEvents TextBoxXFilterFindValue As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonItemNewCopyCurrent As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelRecordTotal As Label
    Friend WithEvents JnButtonQuickListByTag As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonListAll As jnWindowsControlsLibrary.jnButtonControl


    Dim XMLGroupsAndUsersDataTable As System.Data.DataTable
    Dim XMLGroupsAndUsersDataFile As String = ""


    Dim jnDataView As System.Data.DataView


    ''' <summary>
    ''' This is evaluated once per instance as a field initializer, so any nonzero flag value gives
    ''' True and later flag changes are not seen by this form.
    ''' </summary>
    Dim bIsSQLViewer As Boolean = Global.Singletons.IntConstants.GetFlag(70072) <> 0


    Public strID As String = ""
    Public strFirstName As String = ""
    Public strLastName As String = ""
    Public strEmail As String = ""
    Public strGroup As String = ""
    Public strPassword As String = ""

    Public strReportTags As String = ""
    Public strReportLoginConfig As String = ""
    Public strReportID As String = ""
    Public strReportPassword As String = ""
    Public strHideLeftConfig As String = ""
    Public strHideRightConfig As String = ""
    Public strHideBottomConfig As String = ""


    ''' <summary>
    ''' This holds the time the instance was created, because the initializer runs once during
    ''' construction.
    ''' </summary>
    Public dtDateAndTime As DateTime = System.DateTime.Now()

    Public strSaveGroup As String = ""
    Public strSaveReportTags As String = ""

    ''' <summary>
    ''' Both lists are created with the instance, so they are never Nothing before first use.
    ''' </summary>
    Public aArrayListGroups As New ArrayList
    Public aArrayListReportTags As New ArrayList

    ''' <summary>
    ''' The controls are built here, so members that use them only work after construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
