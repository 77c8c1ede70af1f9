' The values the file-rule editor (frmEventsEditorFiles.vb) writes and reads: the list turns a flag back into a
' CheckState with CInt and the status into the switch with CBool (frmEventsListFiles.vb).
Partial Public Class frmEventsEditorFiles

    Private Const _CheckedTrue As String = "1"
    Private Const _CheckedFalse As String = "0"
    Private Const _C_Enabled As String = "True"
    Private Const _C_Disabled As String = "False"

    ' The "warn before losing changes" switch of the program's user settings (GetSetting).
    Private ReadOnly _RegSection As String = Application.ProductName
    Private Const _RegSectionGeneral As String = "General"
    Private Const _RegUseWarnings As String = "UseWarnings"
    Private Const _UseWarnings As String = "True"
    Private Const _RegAppName As String = "AppName"

    ''' <summary>The folder of the watched files: the run-reports folder under the program's data folder.</summary>
    Private Const _DataFolder_RunReports As String = "RunReports"

    Private ReadOnly Property _objGeneralSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

End Class
