Imports Singletons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalParameters
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalParameters))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCloseGC = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewParameters = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetFlag(100212), IntConstants.GetFlag(100216), IntConstants.GetFlag(100220))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCloseGC)
        Me.Panel1.Location = New System.Drawing.Point(-3, 60)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(IntConstants.GetFlag(100232))
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(782, 472)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetFlag(100248), IntConstants.GetFlag(100252), IntConstants.GetFlag(100256))
        Me.Label1.Location = New System.Drawing.Point(289, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 55)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Global Parameters"
        Me.Label1.TextAlign = CType(IntConstants.GetFlag(100280), System.Drawing.ContentAlignment)
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = CType(IntConstants.GetFlag(100288), DevComponents.DotNetBar.eCornerType)
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = CType(IntConstants.GetFlag(100292), DevComponents.DotNetBar.eStyleTextAlignment)
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(-4, 541)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(798, 14)
        Me.ReflectionImage1.TabIndex = 3
        '
        'JnButtonCloseGC
        '
        Me.JnButtonCloseGC.AccessibleRole = CType(IntConstants.GetFlag(100316), System.Windows.Forms.AccessibleRole)
        Me.JnButtonCloseGC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonCloseGC.ColorTable = CType(IntConstants.GetFlag(100324), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonCloseGC.Location = New System.Drawing.Point(645, 27)
        Me.JnButtonCloseGC.Name = ""
        Me.JnButtonCloseGC.Size = New System.Drawing.Size(28, 28)
        Me.JnButtonCloseGC.Style = CType(IntConstants.GetFlag(100344), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonCloseGC.TabIndex = 6
        Me.JnButtonCloseGC.Tooltip = StringResources.GetString(233726)
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Controls.Add(Me.JnButtonEdit)
        Me.Panel2.Controls.Add(Me.JnButtonNew)
        Me.Panel2.Controls.Add(Me.JnButtonDelete)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(1, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(779, 459)
        Me.Panel2.TabIndex = 5
        '
        'JnButtonEdit
        '
        Me.JnButtonEdit.AccessibleRole = CType(IntConstants.GetFlag(100376), System.Windows.Forms.AccessibleRole)
        Me.JnButtonEdit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonEdit.ColorTable = CType(IntConstants.GetFlag(100384), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonEdit.Location = New System.Drawing.Point(147, 27)
        Me.JnButtonEdit.Name = "Edit"
        Me.JnButtonEdit.Size = New System.Drawing.Size(28, 28)
        Me.JnButtonEdit.Style = CType(IntConstants.GetFlag(100404), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonEdit.TabIndex = 7
        Me.JnButtonEdit.Tooltip = StringResources.GetString(157407)
        '
        'JnButtonNew
        '
        Me.JnButtonNew.AccessibleRole = CType(IntConstants.GetFlag(100412), System.Windows.Forms.AccessibleRole)
        Me.JnButtonNew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonNew.ColorTable = CType(IntConstants.GetFlag(100420), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonNew.Location = New System.Drawing.Point(112, 27)
        Me.JnButtonNew.Name = "New"
        Me.JnButtonNew.Size = New System.Drawing.Size(28, 28)
        Me.JnButtonNew.Style = CType(IntConstants.GetFlag(100440), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonNew.TabIndex = 8
        Me.JnButtonNew.Tooltip = StringResources.GetString(233805)
        '
        'JnButtonDelete
        '
        Me.JnButtonDelete.AccessibleRole = CType(IntConstants.GetFlag(100448), System.Windows.Forms.AccessibleRole)
        Me.JnButtonDelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonDelete.ColorTable = CType(IntConstants.GetFlag(100456), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonDelete.Location = New System.Drawing.Point(182, 27)
        Me.JnButtonDelete.Name = "Delete"
        Me.JnButtonDelete.Size = New System.Drawing.Size(28, 28)
        Me.JnButtonDelete.Style = CType(IntConstants.GetFlag(100476), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonDelete.TabIndex = 9
        Me.JnButtonDelete.Tooltip = StringResources.GetString(233837)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.Controls.Add(Me.DataGridViewParameters)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(764, 448)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'DataGridViewParameters
        '
        Me.DataGridViewParameters.AllowUserToAddRows = False
        Me.DataGridViewParameters.AllowUserToDeleteRows = False
        Me.DataGridViewParameters.AllowUserToResizeRows = False
        Me.DataGridViewParameters.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DataGridViewParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewParameters.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridViewParameters.Location = New System.Drawing.Point(7, 6)
        Me.DataGridViewParameters.MultiSelect = False
        Me.DataGridViewParameters.Name = "DataGridViewParameters"
        Me.DataGridViewParameters.ReadOnly = True
        Me.DataGridViewParameters.RowTemplate.Height = IntConstants.GetFlag(100552)
        Me.DataGridViewParameters.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.DataGridViewParameters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewParameters.Size = New System.Drawing.Size(753, 429)
        Me.DataGridViewParameters.StandardTab = True
        Me.DataGridViewParameters.TabIndex = 1
        '
        'frmGlobalParameters
        '
        Me.AcceptButton = Me.JnButtonCloseGC
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetFlag(100592), IntConstants.GetFlag(100596), IntConstants.GetFlag(100600))
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(778, 533)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGlobalParameters"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Global Parameters"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewParameters As System.Windows.Forms.DataGridView
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCloseGC As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEdit As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNew As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonDelete As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
