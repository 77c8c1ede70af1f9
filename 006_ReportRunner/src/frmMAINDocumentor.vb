' Declares, for one part of the main ribbon form, the controls that the form's code reaches by
' name, plus a few public and private fields holding grid, record, row and status-bar state. Each
' control field is declared WithEvents, so event handlers in other parts of this partial class can
' attach to it with Handles clauses. The state fields are plain variables with language defaults:
' False for Boolean, 0 for Integer, and Nothing for String and Image. Because most of these fields
' are Public or Friend, code outside the form can also read and change them.
Imports Report_Runner.FileExtensions
Imports System.Security.Principal
Imports System.Speech.Synthesis
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.DateTime
Imports Report_Runner.jnLibrary46
Imports Microsoft.VisualBasic
Imports System.Threading.Thread
Imports System.Management
Imports System.ServiceProcess
Imports System.Data.Odbc
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports jnWindowsControlsLibrary46
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAINDocumentor
	Inherits DevComponents.DotNetBar.Office2007RibbonForm

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Every control field below is WithEvents. Renaming one, or removing the WithEvents keyword,
	''' breaks any Handles clause that names it elsewhere in the class, and the form would no longer
	''' compile.
	''' </summary>
	Friend WithEvents ButtonResetBatch As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemViewLogFile As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents LabelItemMachineTypeConRdpIcaOth As DevComponents.DotNetBar.LabelItem
	Friend WithEvents LabelItemBeginSpace As DevComponents.DotNetBar.LabelItem
	Friend WithEvents LabelItemEdition As DevComponents.DotNetBar.LabelItem
	Friend WithEvents LabelItemEndSpace As DevComponents.DotNetBar.LabelItem
	Friend WithEvents LabelItemUserIDLoggedIn As DevComponents.DotNetBar.LabelItem
	Friend WithEvents LabelItemCustomerName As DevComponents.DotNetBar.LabelItem
	''' <summary>
	''' The sign-on panel, group box, password box and logon button are separate fields. Code that
	''' shows or hides the sign-on area has to address each of them by name.
	''' </summary>
	Friend WithEvents PanelSignOn As System.Windows.Forms.Panel
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents RunReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ButtonItemViewLogFileDirectory As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents RibbonBarReportsAndSettings As DevComponents.DotNetBar.RibbonBar
	Friend WithEvents ButtonItemReports As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemSave As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemRun As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents jnPanelExLeftSide As DevComponents.DotNetBar.PanelEx
	Friend WithEvents ComboBoxExFieldNames As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents TextBoxXFilterFindValue As DevComponents.DotNetBar.Controls.TextBoxX
	Friend WithEvents ButtonReset As DevComponents.DotNetBar.ButtonX
	Friend WithEvents ButtonItemAddDirectory As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
	Friend WithEvents ButtonItemRefreshDirectory As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemDeleteDirectory As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents ButtonItemAboutMireNia As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemConfigureSettings As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents LinkLabelJNRRBW As System.Windows.Forms.LinkLabel
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents LinkLabelJNRRV As System.Windows.Forms.LinkLabel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents LinkLabelJNRRB As System.Windows.Forms.LinkLabel
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents LinkLabelJNRRBES As System.Windows.Forms.LinkLabel
	Friend WithEvents Label5 As System.Windows.Forms.Label
	''' <summary>
	''' The folder dialog is kept as a form field, not created locally, so it can be shown again
	''' from different ribbon buttons.
	''' </summary>
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents ButtonItemDeleteDirectoryAndSubDirectoriesWithSelection As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents GroupBoxSignOn As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonLogon As DevComponents.DotNetBar.ButtonX
	Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
	Friend WithEvents CheckBoxHideSubReports As System.Windows.Forms.CheckBox
	Friend WithEvents ButtonItemAddDirectoryAndSubDirectoriesRecursively As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemRefreshDirectoryAndSubDirectoriesRecursively As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents LabelRecordTotal As System.Windows.Forms.Label
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CopyPathAndFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CopyPathOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CopyFileNameOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents QuickExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ButtonItemLast5LogFiles As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ButtonItemAddManualDirectory As DevComponents.DotNetBar.ButtonItem

	'THESE ARE NEEDED So if you scroll to the newly selected column it alrady knows it
	''' <summary>
	''' These three flags start False and are Public, so any caller can set them. Code that checks
	''' them must not assume the grid is ready until each one has actually been set True.
	''' </summary>
	Public bGridLayoutLoaded As Boolean
	''' <summary>
	''' Like the layout flag above, this Boolean is False until some code sets it. Because it is
	''' Public, other forms can change it too.
	''' </summary>
	Public bJNRRDEditActive As Boolean
	''' <summary>
	''' This is the only Private state field here. It starts as Nothing, not an empty string, so any
	''' comparison against it must handle Nothing.
	''' </summary>
	Private strCurrentRecordGUID As String
	''' <summary>
	''' The default of 0 is also the index of a first grid row. A value of 0 therefore cannot by
	''' itself show that no row location has been stored.
	''' </summary>
	Public iRowLocation As Integer
	''' <summary>
	''' This String is Nothing until it is assigned. Code that loops over its characters or takes
	''' its length must allow for that.
	''' </summary>
	Public strFlagCharacters As String

	'SAVE variables. When you load the detail the PB on the detail form is messing up the PB on the main form
	Public intProgressBarMinSAVE As Integer
	''' <summary>
	''' The saved minimum, maximum and current value form one set. If they are written back to a
	''' progress bar, the current value must lie between the minimum and maximum, or the bar will
	''' reject it.
	''' </summary>
	Public intProgressBarMaxSAVE As Integer
	Public intProgressBarCurrentValueSAVE As Integer
	''' <summary>
	''' The saved status message and tag start as Nothing. Restoring them before anything was saved
	''' would clear the status bar text and tag.
	''' </summary>
	Public strStatusBarMessageSAVE As String
	Public strStatusBarTagSAVE As String
	''' <summary>
	''' The saved status image holds an Image reference and is Nothing until assigned. Restoring it
	''' before a save would leave the status bar with no image.
	''' </summary>
	Public imageStatusBarSAVE As Image

End Class 'frmMAIN
