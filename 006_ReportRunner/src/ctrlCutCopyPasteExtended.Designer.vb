Imports Singletons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCutCopyPasteExtended
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuStripGeneric = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripGeneric.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStripGeneric
        '
        Me.ContextMenuStripGeneric.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator2, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStripGeneric.Name = "ContextMenuStripGeneric"
        Me.ContextMenuStripGeneric.ShowImageMargin = IntConstants.GetFlag(77668) <> 0
        Me.ContextMenuStripGeneric.Size = New System.Drawing.Size(IntConstants.GetFlag(77672), IntConstants.GetFlag(77676))
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77680), IntConstants.GetFlag(77684))
        Me.UndoToolStripMenuItem.Text = StringResources.GetString(135386)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(IntConstants.GetFlag(77688), IntConstants.GetFlag(77692))
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType(IntConstants.GetFlag(77696), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.ShowShortcutKeys = IntConstants.GetFlag(77700) <> 0
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77704), IntConstants.GetFlag(77708))
        Me.CutToolStripMenuItem.Text = StringResources.GetString(135475)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType(IntConstants.GetFlag(77712), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.ShowShortcutKeys = IntConstants.GetFlag(77716) <> 0
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77720), IntConstants.GetFlag(77724))
        Me.CopyToolStripMenuItem.Text = StringResources.GetString(135525)
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType(IntConstants.GetFlag(77728), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.ShowShortcutKeys = IntConstants.GetFlag(77732) <> 0
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77736), IntConstants.GetFlag(77740))
        Me.PasteToolStripMenuItem.Text = StringResources.GetString(135579)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77744), IntConstants.GetFlag(77748))
        Me.DeleteToolStripMenuItem.Text = StringResources.GetString(157407)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(IntConstants.GetFlag(77752), IntConstants.GetFlag(77756))
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(IntConstants.GetFlag(77760), IntConstants.GetFlag(77764))
        Me.SelectAllToolStripMenuItem.Text = StringResources.GetString(339438)
        '
        'ctrlCutCopyPasteExtended
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(IntConstants.GetFloat(77768), IntConstants.GetFloat(77772))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctrlCutCopyPasteExtended"
        Me.ContextMenuStripGeneric.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStripGeneric As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
