' Holds the field declarations of an editor form built on the DotNetBar Office2007Form. It
' declares menu items for inserting placeholder variables, two separate groups of undo, cut, copy
' and paste items, PDF bookmark and mail override items, a RichTextBox for text, and DotNetBar
' slider and label items. Almost every control is declared WithEvents, so handlers in other parts
' of this partial class can bind to them through Handles clauses. A few plain fields carry state
' between the form and its callers. The public ones can be read or set by any code holding the
' form, before or after it is shown.
Imports System
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Schedule.Model
Imports Microsoft.VisualBasic.FileIO
Imports Chilkat
Imports System.Windows.Forms




<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public with no initializer, so it reads as Nothing on a fresh form until some code assigns
    ''' it, and callers outside this class can overwrite it at any time.
    ''' </summary>
    Public strLastButton As String

    ''' <summary>
    ''' Also public and uninitialized, so any code that joins it into a file name or other string
    ''' must allow for Nothing when no caller has set it.
    ''' </summary>
    Public strFileNameSuffix As String

    ''' <summary>
    ''' Declared WithEvents, so assigning a new instance to one of these fields detaches
    ''' Handles-clause handlers from the old item and attaches them to the new one without further
    ''' code.
    ''' </summary>
    Friend WithEvents JnUser14ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser15ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser16ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser17ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser18ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser19ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser20ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertBurstingVariablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentBurstingValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnBurstValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnBurstUserValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This undo, cut, copy and paste group is repeated by the fields from UndoToolStripMenuItem1
    ''' onward. A Handles clause covers only the items it names, so a handler meant for both groups
    ''' must list each pair.
    ''' </summary>
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertNewsletterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnTitleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnTitleToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnCustomString1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnCustomString2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnCustomString3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnCustomString4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnCustomString5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Private, so only this class and its other partial parts can reach it, and it stays Nothing
    ''' until one of them assigns it.
    ''' </summary>
    Private strEditFormScriptButtonText As String
    Friend WithEvents AutoFilterAllColumnsToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveXLSAsXLSXToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ThrottleBatchJobsSecondsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFCallExternalProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFCallExternalProcessParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOverrideMailID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOverrideMailPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19Overrides As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemOverrideMailServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOverrideMailPort As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend access lets code in the same assembly reach this RichTextBox directly through the
    ''' form, while code outside the assembly cannot.
    ''' </summary>
    Friend WithEvents TextBoxFileContents As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Its type comes from a separate controls library rather than DotNetBar or Windows Forms, so
    ''' that library must be referenced for the form to build.
    ''' </summary>
    Friend WithEvents JnButtonRefreshSyntaxColoring As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' Unlike the ToolStrip menu items above, these are DotNetBar items, so they are hosted by
    ''' DotNetBar bars or containers rather than by a ToolStrip.
    ''' </summary>
    Friend WithEvents SliderItem1 As DevComponents.DotNetBar.SliderItem
    Friend WithEvents menuLableSyntax As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFReportBookmarkIDsYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPDF10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPDFDeleteAllSubBookmarks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemALL As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Boolean fields start as False, so a fresh form reports no pending unsaved changes and no
    ''' new-file cleanup until some code sets these flags.
    ''' </summary>
    Public bNeedToSaveTextEditorFileAfterChanges As Boolean
    ''' <summary>
    ''' Public and uninitialized like the other string fields, so it holds Nothing until a caller or
    ''' this class supplies a name.
    ''' </summary>
    Public strMasterFileName As String
    Public bFileIsNewSoDeleteOnCancel As Boolean
    ''' <summary>
    ''' Private string with no initializer, so it reads Nothing until this class assigns a value.
    ''' </summary>
    Private strSyntaxScheme As String
End Class
