' Declares the scheduler form's controls and its per-instance settings, and handles the form's
' construction and disposal. Each settings field is read through clsMain.GetSetting once, when the
' form instance is created. VB runs field initializers before the constructor body, so these
' values are set before InitializeComponent builds the controls. Dispose releases the designer's
' component container and then always hands off to the base form.
Imports System.IO
Imports System.Xml
Imports DevComponents.DotNetBar
Imports Microsoft.Win32.TaskScheduler


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these control fields WithEvents lets event handlers in other parts of this partial
    ''' class attach with Handles clauses. Reassigning one of these fields moves those handlers to
    ''' the new control.
    ''' </summary>
    Friend WithEvents JnButtonShowSuperBatchTriggerTree As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelServiceAccountWarning As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelRepeat As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelXShedulerVideo As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelNetworkWarning As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonRun As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonInfo As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonItemOpenTS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemAnalyzeTS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTSDeleteMissingTasks As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTSDeleteMissingXMLFiles As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemOneYear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTwoYears As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemKBScheduleFailed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemKBPermissions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGoodTriggerTreeOnly As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemBadTriggerTreeOnly As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelStart As DevComponents.DotNetBar.ButtonX
    Friend WithEvents GroupBoxPriority As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonBelowNormal As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNormal As System.Windows.Forms.RadioButton
    Friend WithEvents JnLabelControl9 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents ButtonItemTaskSchedulerAnalysis As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' CBool converts the stored setting when the form is constructed. If the value is not
    ''' convertible to Boolean, an InvalidCastException is raised and the form cannot be created.
    ''' </summary>
    Dim bSavingRecord As Boolean = CBool(clsMain.GetSetting("bSavingRecord"))

    Dim bAddingNewRecord As Boolean = CBool(clsMain.GetSetting("bAddingNewRecord"))

    ''' <summary>
    ''' This is the single-user warning text. Its paragraphs are joined with vbCrLf so that they
    ''' show as separate blocks when displayed.
    ''' </summary>
    Dim strMireNiaWarning As String = "<<<<<  WARNING  >>>>>    This Scheduler uses the Windows Task Scheduler and the ValneNor service that runs in the background." & vbCrLf & vbCrLf & "These two software components give you the unique capability to:" & vbCrLf & "(1) SERIALIZE multiple Schedulers that are running at the same time. For example, if you want to run two different Super Batches at the same time but you have limited computing ability (CPU processors and RAM), Serialization will automatically 'orchestrate' when each Super Batch can start in order to conserve CPU and RAM. This prevents your computer from locking up while it processes two big Super Batches." & vbCrLf & vbCrLf & "(2) Export your Schedulers to EXCEL with only one click of the mouse.  This makes it easy to display one log of ALL of your Schedulers in one EXCEL file. You just sort, filter, color, etc.  as needed for management reports.  This works well with all Production Report users." & vbCrLf & vbCrLf & "To take advantage of all of our new powerful Scheduling capabilities you simply need to igore this warning message." & vbCrLf & vbCrLf & "If you ignore this warning you should NOT have problems. If you do have problems, contact TalraNix to help you fix them ( email support@talranix.com ).  This warning will go away when TalraNix fully releases the new Scheduler."

    ''' <summary>
    ''' This is the multi-user variant of the warning. It repeats the serialization paragraph, and
    ''' its export paragraph speaks of several users sharing one EXCEL file.
    ''' </summary>
    Dim strMireNiaCustom As String = "<<<<<  WARNING  >>>>>     This Scheduler uses the Windows Task Scheduler and the ValneNor service that runs in the background." & vbCrLf & vbCrLf & "When Multiple Users across a Network define individual Schedulers or Multiple users export their Schedulers to a common EXCEL log file, you get the following powerful capabilities:" & vbCrLf & "(1) SERIALIZE multiple Schedulers that are running at the same time. For example, if you want to run two different Super Batches at the same time but you have limited computing ability (CPU processors and RAM), Serialization will automatically 'orchestrate' when each Super Batch can start in order to conserve CPU and RAM. This prevents your computer from locking up while it processes two big Super Batches." & vbCrLf & vbCrLf & "(2) Each user can export his Schedulers to EXCEL with only one click of the mouse.  This makes it easy to display ALL of the users' Schedulers in one collaborative EXCEL file. You just sort, filter, color, etc.  as needed for management reports.  This works well with all Production Report users." & vbCrLf & vbCrLf & "To take advantage of all of our new powerful Scheduling capabilities you simply need to igore this warning message."

    ''' <summary>
    ''' This table starts as Nothing. Code that reads it must check for that, or load it first.
    ''' </summary>
    Dim XMLGlobalSchedulerDataTable As DataTable
    ''' <summary>
    ''' The path is built once per form instance by clsMisc.ReturnSafeFileName, from
    ''' gAppSettingsFolder and the fixed file name GlobalSchedule.xml.
    ''' </summary>
    Dim XMLGlobalSchedulerDataFile As String = clsMisc.ReturnSafeFileName(gAppSettingsFolder, "GlobalSchedule.xml")

    Dim jnDataView As DataView

    ''' <summary>
    ''' Unlike the neighbouring flags, this setting is assigned without an explicit CBool. Any
    ''' conversion happens implicitly.
    ''' </summary>
    Dim bOneTime As Boolean = clsMain.GetSetting("bOneTime")

    ''' <summary>
    ''' CInt rounds a fractional version value to the nearest integer, with halves going to the even
    ''' number, so 6.5 becomes 6. A non-numeric value throws during construction.
    ''' </summary>
    Dim intOSVersion As Integer = CInt(clsMisc.GetOperatingSystemInfo(clsMisc.OSINFO.VERSION))

    Dim bRunWithHighestPrivileges As Boolean = CBool(clsMain.GetSetting("bRunWithHighestPrivileges"))
    ''' <summary>
    ''' The maximum execution time is held in whole hours.
    ''' </summary>
    Dim intMaxExecutionTimeHours As Integer = clsMain.GetSetting("intMaxExecutionTimeHours")

    ''' <summary>
    ''' InitializeComponent must run before any code touches the control fields above, because until
    ''' then they are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's Dispose runs even if disposing the components
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose call. When the finalizer
            ' calls with disposing False, they are skipped. The container may also be Nothing if
            ' no designer components were ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class's Dispose must still run so that the form's own window and resources
            ' are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
