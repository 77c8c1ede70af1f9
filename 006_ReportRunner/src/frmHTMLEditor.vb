' Declares one half of a designer-generated partial form class: menu items and an embedded browser
' control, plus public fields that outside code can set before the form runs or read afterwards.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHTMLEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events.
    ''' </summary>
    Friend WithEvents PDFEmailListjnBurstEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseAndSetFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseAndSetFilePathAndNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NeeviaPDFCompressPDFCUSTOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser

    ''' <summary>
    ''' These public fields get no value here, so the strings start as Nothing and the Booleans as
    ''' False until something assigns them.
    ''' </summary>
    Public strLastButton As String
    Public bNeedToSaveTextEditorFileAfterChanges As Boolean
    Public strMasterFileName As String
    Public strFileNameSuffix As String
    Public bFileIsNewSoDeleteOnCancel As Boolean

End Class
