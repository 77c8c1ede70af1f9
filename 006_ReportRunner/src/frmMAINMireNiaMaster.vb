' Partial ribbon form that declares its ribbon bars, button items, status-bar labels, sign-on
' panel and style manager as WithEvents fields. When an instance is constructed, the admin-startup
' flag field is read first and InitializeComponent runs afterwards. Disposal releases the
' components container before handing off to the base form's Dispose.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAINMireNiaMaster
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'Descargar anulaciones del formulario 
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the components container
        ' throws, so the form's own resources are still released.
        Try
            ' Owned components are released only on an explicit Dispose call (disposing True),
            ' never on the finalizer path, where those managed objects may already be finalized.
            If disposing Then
                ' The components field can still be Nothing at this point, and this check prevents
                ' a NullReferenceException.
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Runs last in every case, so the form's components are always torn down before the
            ' base class cleans up.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows 
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on these fields binds any Handles clauses to the object currently assigned.
    ''' Reassigning a field moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents RibbonBarLinks As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemJNRRWebsite As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTwitterUpdates As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemOrderMireNia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemDownloads As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCompany As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarGlobalMonitoring As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemCompanyInfo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemCloseAndExit As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' These two fields are plain Windows Forms ToolStrip items, unlike the other fields here,
    ''' which are ribbon types.
    ''' </summary>
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReportInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleManagerMireNiaMaster As DevComponents.DotNetBar.StyleManager
    Friend WithEvents lblBarStatus As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents SliderItemViewer As DevComponents.DotNetBar.SliderItem
    Friend WithEvents ColorPickerDropDownViewer As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents ButtonResetViewer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItemMachineTypeConRdpIcaOth As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEdition As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemBeginSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEndSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemUserIDLoggedIn As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemCustomerName As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem5 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents BarBottomStatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents ButtonItemLaunchJNRRB As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelBackgroundColor As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImageMireNiaAdmin As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents PanelSignOn As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxSignOn As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonLogon As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonItemDocumentorPassword As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLaunchJNRRD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGlobalMonitoring As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGMMonitor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarEnterpriseViewer As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemAdminDefineReports As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemAdminDefineUsers As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGMReports As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemAdminConfigureSQL As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' True when the flag value is nonzero, False when it is zero. It is read once per instance,
    ''' and because VB runs field initializers before the constructor body, it is already set when
    ''' InitializeComponent runs.
    ''' </summary>
    Dim bAdminStartupComplete As Boolean = Singletons.IntConstants.GetFlag(64644) <> 0

    ''' <summary>
    ''' Calls InitializeComponent to create and configure the controls held in the fields above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
