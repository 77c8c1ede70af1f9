Imports System.Xml

' The helpers the file-rule list (frmEventsListFiles.vb) calls: the rules table and its XML file, the grid's view
' and its saved column widths, the list's message boxes.
Partial Public Class frmEventsListFiles

    ''' <summary>The picture at the right of the title bar, which the window that opens the list fills.</summary>
    Friend WithEvents PictureBoxHeader As System.Windows.Forms.PictureBox

    Public Sub New()
        InitializeComponent()
        PictureBoxHeader = New System.Windows.Forms.PictureBox With {.Name = "PictureBoxHeader", .Size = New System.Drawing.Size(30, 30), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom, .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right}
        PictureBoxHeader.Location = New System.Drawing.Point(Panel1.Width - 140, 4)
        Panel1.Controls.Add(PictureBoxHeader)
    End Sub

    ''' <summary>The columns of a file rule, as the list writes them (PrimaryKey ... DateLastRun).</summary>
    Friend Shared ReadOnly FileRuleColumns As String() = {"PrimaryKey", "RecordType", "Rulename", "WatchThisFileName", "RunThisBatch", "FlagMoveFile", "MoveToThisDirectory", "DeleteFileYesNo", "RenameFileYesNo", "ActiveInactiveStatus", "DateCreated", "DateLastRun"}

    Private Function jnCreateEventRulesTable() As DataTable
        Return jnFileRuleParamsLayout(New DataTable, "EventListenerRules")
    End Function

    ''' <summary>The rules saved in the file, or an empty rules table when there is no file yet.</summary>
    Friend Shared Function jnFileExistsReadXML(ByVal strFileName As String) As DataTable
        If Not IO.File.Exists(strFileName) Then
            Return jnFileRuleParamsLayout(New DataTable, "EventListenerRules")
        End If
        Dim dsRules As New DataSet
        dsRules.ReadXml(strFileName)
        If dsRules.Tables.Count = 0 Then
            Return jnFileRuleParamsLayout(New DataTable, "EventListenerRules")
        End If
        Dim dtRules As DataTable = dsRules.Tables(0)
        dsRules.Tables.Remove(dtRules)
        Return dtRules
    End Function

    ''' <summary>Names the table and gives it every file-rule column it lacks (text columns).</summary>
    Friend Shared Function jnFileRuleParamsLayout(ByVal dtRules As DataTable, ByVal strTableName As String) As DataTable
        dtRules.TableName = strTableName
        For Each strColumn As String In FileRuleColumns
            If Not dtRules.Columns.Contains(strColumn) Then
                dtRules.Columns.Add(strColumn, GetType(String))
            End If
        Next
        Return dtRules
    End Function

    ''' <summary>The view the grid shows, sorted by rule name.</summary>
    Private Function jnGetDataViewAndResortGrid(ByVal dtRules As DataTable) As DataView
        Return New DataView(dtRules) With {.Sort = "Rulename"}
    End Function

    Private Sub jnRefreshAllMDIControls(ByVal frm As Form)
        frm.Refresh()
    End Sub

    Private Function jnShowMsgBox(ByVal strMessage As String) As Boolean
        Return MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = DialogResult.OK
    End Function

    Private Function jnShowMsgBoxYesNo(ByVal strMessage As String) As DialogResult
        Return MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
    End Function

    ''' <summary>Column widths are kept in the user's settings of the program, one section a grid.</summary>
    Private Function jnGetGridSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return GetSetting(Application.ProductName, strSection, strKey, "")
    End Function

    Private Sub jnSaveGridSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        SaveSetting(Application.ProductName, strSection, strKey, strValue)
    End Sub

    ''' <summary>Clears the error marks (and their tool tips) of the grid's rows.</summary>
    Friend Sub ClearErrToolTip()
        For Each drowGrid As DataGridViewRow In DataGridViewEvents.Rows
            drowGrid.ErrorText = ""
        Next
    End Sub

End Class

Partial Module jnFunctions

    ''' <summary>The settings object the file-rule list reads its folders from: My.Application's globals.</summary>
    Friend ReadOnly Property jnApplicationSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    ''' <summary>Sounds the alert of the given number when sounds are on.</summary>
    Friend Sub jnSelectASound(ByVal intSound As Integer)
        If My.Application.gPlaySounds Then
            Beep()
        End If
    End Sub

End Module
