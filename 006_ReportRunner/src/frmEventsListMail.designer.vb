Partial Class frmEventsListMail
    Inherits DevComponents.DotNetBar.Office2007Form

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
    Public WithEvents BindingSourceEventsMailRules As System.Windows.Forms.BindingSource
End Class
