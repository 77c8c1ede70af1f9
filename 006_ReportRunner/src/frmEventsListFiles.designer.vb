<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventsListFiles
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventsListFiles))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCloseGC = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewEvents = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCloseGC)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1144, 40)
        Me.Panel1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(37, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(643, 24)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "List of Events in the Event Center"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(4, 4)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(30, 29)
        Me.ReflectionImage1.TabIndex = 64
        '
        'JnButtonCloseGC
        '
        Me.JnButtonCloseGC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCloseGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCloseGC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCloseGC.Location = New System.Drawing.Point(1064, 8)
        Me.JnButtonCloseGC.Name = "JnButtonCloseGC"
        Me.JnButtonCloseGC.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonCloseGC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonCloseGC.TabIndex = 67
        Me.JnButtonCloseGC.Text = "Close"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.JnButtonDelete)
        Me.Panel2.Controls.Add(Me.JnButtonEdit)
        Me.Panel2.Controls.Add(Me.JnButtonNew)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1144, 432)
        Me.Panel2.TabIndex = 11
        '
        'JnButtonDelete
        '
        Me.JnButtonDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonDelete.Location = New System.Drawing.Point(90, 400)
        Me.JnButtonDelete.Name = "JnButtonDelete"
        Me.JnButtonDelete.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonDelete.TabIndex = 70
        Me.JnButtonDelete.Text = "Delete"
        '
        'JnButtonEdit
        '
        Me.JnButtonEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonEdit.Location = New System.Drawing.Point(170, 400)
        Me.JnButtonEdit.Name = "JnButtonEdit"
        Me.JnButtonEdit.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonEdit.TabIndex = 68
        Me.JnButtonEdit.Text = "Edit"
        '
        'JnButtonNew
        '
        Me.JnButtonNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonNew.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonNew.Location = New System.Drawing.Point(10, 400)
        Me.JnButtonNew.Name = "JnButtonNew"
        Me.JnButtonNew.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonNew.TabIndex = 69
        Me.JnButtonNew.Text = "New"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DataGridViewEvents)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1132, 394)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        '
        'DataGridViewEvents
        '
        Me.DataGridViewEvents.AllowUserToAddRows = False
        Me.DataGridViewEvents.AllowUserToDeleteRows = False
        Me.DataGridViewEvents.AllowUserToResizeRows = False
        Me.DataGridViewEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEvents.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridViewEvents.Location = New System.Drawing.Point(6, 14)
        Me.DataGridViewEvents.MultiSelect = True
        Me.DataGridViewEvents.Name = "DataGridViewEvents"
        Me.DataGridViewEvents.ReadOnly = True
        Me.DataGridViewEvents.RowTemplate.Height = 20
        Me.DataGridViewEvents.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.DataGridViewEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewEvents.Size = New System.Drawing.Size(1120, 374)
        Me.DataGridViewEvents.StandardTab = True
        Me.DataGridViewEvents.TabIndex = 8
        '
        'frmEventsListFiles
        '
        Me.AcceptButton = Me.JnButtonCloseGC
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CaptionFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(1144, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEventsListFiles"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Event Rules"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewEvents As System.Windows.Forms.DataGridView
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCloseGC As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEdit As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNew As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonDelete As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
