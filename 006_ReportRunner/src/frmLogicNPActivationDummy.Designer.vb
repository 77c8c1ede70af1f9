<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogicNPActivationDummy
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Me.FileView1 = New LogicNP.FileViewControl.FileView
        Me.FolderView1 = New LogicNP.FolderViewControl.FolderView
        Me.ShComboBox1 = New LogicNP.ShComboBoxControl.ShComboBox
        Me.ShellLink1 = New LogicNP.ShellObjects.ShellLink(Me.components)
        Me.ShellUtils1 = New LogicNP.ShellObjects.ShellUtils(Me.components)
        Me.SuspendLayout()
        '
        'FileView1
        '
        Me.FileView1.Location = New System.Drawing.Point(12, 12)
        Me.FileView1.Name = "FileView1"
        Me.FileView1.Size = New System.Drawing.Size(240, 150)
        Me.FileView1.TabIndex = 0
        Me.FileView1.Text = "FileView1"
        '
        'FolderView1
        '
        Me.FolderView1.Location = New System.Drawing.Point(258, 12)
        Me.FolderView1.Name = "FolderView1"
        Me.FolderView1.Size = New System.Drawing.Size(200, 150)
        Me.FolderView1.TabIndex = 1
        Me.FolderView1.Text = "FolderView1"
        '
        'ShComboBox1
        '
        Me.ShComboBox1.Location = New System.Drawing.Point(12, 168)
        Me.ShComboBox1.Name = "ShComboBox1"
        Me.ShComboBox1.Size = New System.Drawing.Size(446, 21)
        Me.ShComboBox1.TabIndex = 2
        Me.ShComboBox1.Text = "ShComboBox1"
        '
        'frmLogicNPActivationDummy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 201)
        Me.Controls.Add(Me.ShComboBox1)
        Me.Controls.Add(Me.FolderView1)
        Me.Controls.Add(Me.FileView1)
        Me.Name = "frmLogicNPActivationDummy"
        Me.Text = "frmLogicNPActivationDummy"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FileView1 As LogicNP.FileViewControl.FileView
    Friend WithEvents FolderView1 As LogicNP.FolderViewControl.FolderView
    Friend WithEvents ShComboBox1 As LogicNP.ShComboBoxControl.ShComboBox
    Friend WithEvents ShellLink1 As LogicNP.ShellObjects.ShellLink
    Friend WithEvents ShellUtils1 As LogicNP.ShellObjects.ShellUtils
End Class
