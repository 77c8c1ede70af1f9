' Holds part of the main ribbon viewer form: designer-declared controls and form-level state for
' report data, a status-bar image, the last selected tree node and a stored tree mouse event.
' Option Strict Off allows late binding and implicit narrowing conversions anywhere in this file.
Option Strict Off
Option Explicit On
Imports System.ServiceProcess
Imports System.Management
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.DirectoryServices
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Newtonsoft.Json
Imports System.Net.Http

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAINViewer
	Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods marked with Handles on these fields receive their events; assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ButtonAdvanced As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonItemViewLogFileDirectory As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelLogo As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImagejnRRVLogoImage As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ColumnHeaderComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreateShortcutOnDesktopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxSearchForReport As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonLanguage As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLast5LogFiles As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemXREFLogFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemMireNiaDataFolder As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemHelpLicensing As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemFavorites As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region 

#Region "Viewer declarations"

    ''' <summary>
    ''' Dim at class level makes a field Private, so these are reachable only from frmMAINViewer's
    ''' partial parts; each is Nothing until assigned.
    ''' </summary>
    Dim XMLReportsDataTable As DataTable
    ''' <summary>
    ''' A DataView filters and sorts the rows of one DataTable without changing the table itself.
    ''' </summary>
    Dim jnEnterpriseReportsDataView As DataView

    ''' <summary>
    ''' Public, unlike its neighbours, so code outside the form can read or replace this image.
    ''' </summary>
    Public imageStatusBarSAVE As Image

	Dim myFinalSelectedNode As DevComponents.AdvTree.Node
    Dim _RightAlignFileSizeStyle As DevComponents.DotNetBar.ElementStyle

	''' <summary>
	''' Keeping the event arguments in a field lets them be read after their handler returns; any
	''' reader must allow for Nothing.
	''' </summary>
	Dim eSave As DevComponents.AdvTree.TreeNodeMouseEventArgs

#End Region

End Class
