' Declares the WithEvents control fields and one private string field for one part of a
' designer-generated partial form class built on the DotNetBar Office2007Form; the fields exist
' for the whole life of the form instance.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Validator


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets code anywhere in the assembly reach these controls, and WithEvents lets methods
    ''' handle their events through Handles clauses.
    ''' </summary>
    Friend WithEvents RadioButtonTokenOAuthAuthentication As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSimpleAuthentication As System.Windows.Forms.RadioButton
    Friend WithEvents JnLabelControl7 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonBrowseJSON As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelAuthPasswordOrToken As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents PanelExAutoConfig As DevComponents.DotNetBar.PanelEx
    Friend WithEvents JnButtonGmailAutoConfigure As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOffice365AutoConfigure As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
    Friend WithEvents JnButtonControlGetToken As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' A class-level Dim makes this field private to the form, and it stays Nothing until code
    ''' assigns it.
    ''' </summary>
    Dim strLastButton As String

End Class
