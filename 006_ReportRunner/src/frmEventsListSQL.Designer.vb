<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventsListSQL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventsListSQL))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewEvents = New System.Windows.Forms.DataGridView()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCloseGC = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(6, 422)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(796, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(3, 407)
        Me.Panel2.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DataGridViewEvents)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(796, 407)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'DataGridViewEvents
        '
        Me.DataGridViewEvents.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.DataGridViewEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewEvents.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridViewEvents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEvents.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridViewEvents.Location = New System.Drawing.Point(-1, 0)
        Me.DataGridViewEvents.Name = "DataGridViewEvents"
        Me.DataGridViewEvents.ReadOnly = True
        Me.DataGridViewEvents.RowHeadersVisible = False
        Me.DataGridViewEvents.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridViewEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewEvents.Size = New System.Drawing.Size(796, 407)
        Me.DataGridViewEvents.TabIndex = 10
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(739, 443)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(60, 20)
        Me.ReflectionImage1.TabIndex = 33
        '
        'JnButtonCloseGC
        '
        Me.JnButtonCloseGC.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonCloseGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCloseGC.ButtonColor = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        Me.JnButtonCloseGC.Location = New System.Drawing.Point(95, 443)
        Me.JnButtonCloseGC.Name = "JnButtonCloseGC"
        Me.JnButtonCloseGC.OutlineColor = System.Drawing.Color.Transparent
        Me.JnButtonCloseGC.OutlineColorDark = System.Drawing.Color.Transparent
        Me.JnButtonCloseGC.ShowOutlineColor = False
        Me.JnButtonCloseGC.Size = New System.Drawing.Size(90, 20)
        Me.JnButtonCloseGC.SpecialColor = jnWindowsControlsLibrary.SpecialButtonColors.Special_2
        Me.JnButtonCloseGC.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.JnButtonCloseGC.TabIndex = 34
        Me.JnButtonCloseGC.Text = "Save && Exit"
        '
        'JnButtonEdit
        '
        Me.JnButtonEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonEdit.ButtonColor = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        Me.JnButtonEdit.Location = New System.Drawing.Point(189, 443)
        Me.JnButtonEdit.Name = "JnButtonEdit"
        Me.JnButtonEdit.OutlineColor = System.Drawing.Color.Transparent
        Me.JnButtonEdit.OutlineColorDark = System.Drawing.Color.Transparent
        Me.JnButtonEdit.ShowOutlineColor = False
        Me.JnButtonEdit.Size = New System.Drawing.Size(90, 20)
        Me.JnButtonEdit.SpecialColor = jnWindowsControlsLibrary.SpecialButtonColors.Special_2
        Me.JnButtonEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.JnButtonEdit.TabIndex = 36
        Me.JnButtonEdit.Text = "Edit Rule"
        '
        'JnButtonNew
        '
        Me.JnButtonNew.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonNew.ButtonColor = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        Me.JnButtonNew.Location = New System.Drawing.Point(4, 443)
        Me.JnButtonNew.Name = "JnButtonNew"
        Me.JnButtonNew.OutlineColor = System.Drawing.Color.Transparent
        Me.JnButtonNew.OutlineColorDark = System.Drawing.Color.Transparent
        Me.JnButtonNew.ShowOutlineColor = False
        Me.JnButtonNew.Size = New System.Drawing.Size(90, 20)
        Me.JnButtonNew.SpecialColor = jnWindowsControlsLibrary.SpecialButtonColors.Special_2
        Me.JnButtonNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.JnButtonNew.TabIndex = 35
        Me.JnButtonNew.Text = "New Rule"
        '
        'JnButtonDelete
        '
        Me.JnButtonDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonDelete.ButtonColor = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        Me.JnButtonDelete.Location = New System.Drawing.Point(284, 443)
        Me.JnButtonDelete.Name = "JnButtonDelete"
        Me.JnButtonDelete.OutlineColor = System.Drawing.Color.Transparent
        Me.JnButtonDelete.OutlineColorDark = System.Drawing.Color.Transparent
        Me.JnButtonDelete.ShowOutlineColor = False
        Me.JnButtonDelete.Size = New System.Drawing.Size(90, 20)
        Me.JnButtonDelete.SpecialColor = jnWindowsControlsLibrary.SpecialButtonColors.Special_2
        Me.JnButtonDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.JnButtonDelete.TabIndex = 37
        Me.JnButtonDelete.Text = "Delete Rule"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(799, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select an EventsList File from the pull down menu, or create a new one:"
        '
        'frmEventsListSQL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(799, 467)
        Me.CloseButtonVisible = False
        Me.CloseXNormalRender = False
        Me.ControlBox = False
        Me.Controls.Add(Me.JnButtonDelete)
        Me.Controls.Add(Me.JnButtonEdit)
        Me.Controls.Add(Me.JnButtonNew)
        Me.Controls.Add(Me.JnButtonCloseGC)
        Me.Controls.Add(Me.ReflectionImage1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DockEnabled = True
        Me.DockSite = DevComponents.DotNetBar.eDockSite.Bottom
        Me.EnableCustomization = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(707, 25)
        Me.Name = "frmEventsListSQL"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.Text = "EventsList Definition(s)"
        Me.TitleText = "SQL Events -> Batch Files"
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
    Public WithEvents BindingSourceEventsFileRules As System.Windows.Forms.BindingSource
End Class
