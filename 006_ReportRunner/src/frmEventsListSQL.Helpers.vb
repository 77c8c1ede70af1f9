Imports System.IO

' The helpers the SQL-rule list (frmEventsListSQL.vb) calls: its file helpers (jIO, jEML.eml_IO, jTextControl),
' the table de-duplication (gOS), the text comparison (jnutility), its log and error reporting, and the form's
' own state while it loads and closes.
Partial Public Class frmEventsListSQL

    ''' <summary>The picture at the right of the title bar, which the window that opens the list fills.</summary>
    Friend WithEvents PictureBoxHeader As System.Windows.Forms.PictureBox

    Public Sub New()
        InitializeComponent()
        PictureBoxHeader = New System.Windows.Forms.PictureBox With {.Name = "PictureBoxHeader", .Size = New System.Drawing.Size(30, 30), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom, .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right}
        PictureBoxHeader.Location = New System.Drawing.Point(Panel1.Width - 140, 4)
        Panel1.Controls.Add(PictureBoxHeader)
    End Sub

    ''' <summary>The columns of a SQL rule, as the list and its editor write them.</summary>
    Friend Shared ReadOnly SQLRuleColumns As String() = {"RuleName", "TriggerBatchQuery", "RunThisBatch", "PreBatchQuery", "AfterBatchQuery", "TimeStart", "TimeEnd", "Status", "DateCreated", "DateLastUpdated", "GUID", "VerifyIfRunning"}

    Private Const dateFormatDataView As String = "yyyy-MM-dd HH:mm:ss"
    Private Const CurrentModuleName As String = "frmEventsListSQL"
    Private Const strXMLDataFilePathAndName As String = "Unable to save the XML data file"
    Private Const gblnDebugMode As Boolean = False
    ''' <summary>The row the grid selects when the list opens.</summary>
    Private CurrentRowPosition As Integer = 0
    ''' <summary>Set while the list saves and closes.</summary>
    Private jnFormUnloading As Boolean = False

    Private ReadOnly Property gblnUnattendedMode As Boolean
        Get
            Return My.Application.gbRunningCommandLine
        End Get
    End Property

    Private ReadOnly Property gLogFileName As String
        Get
            Return ReportRunner.strProductLogFileName
        End Get
    End Property

    ''' <summary>Writes the calling form's entry to the program log when debugging is on.</summary>
    Private Sub fAddLogFileEntry(ByVal frm As Form, ByVal blnDebug As Boolean, ByVal objDetail As Object, ByVal objExtra As Object)
        If blnDebug Then
            jnLog(frm.Name & " " & New StackTrace().GetFrame(1).GetMethod().Name)
        End If
    End Sub

    ''' <summary>The parts of an error report: message, file, module and exception text.</summary>
    Private Function EngineParameters(ByVal strMessage As String, ByVal strFile As String, ByVal strModule As String, ByVal strException As String) As String()
        Return {strMessage, strFile, strModule, strException}
    End Function

    ''' <summary>Logs an error report and returns it as one line.</summary>
    Private Function gdelegateCatchAction(ByVal astrParameters As String()) As String
        Dim strReport As String = Join(astrParameters.Where(Function(strPart) Not String.IsNullOrEmpty(strPart)).ToArray(), " - ")
        jnLog(strReport)
        Return strReport
    End Function

    Private Sub jnFormResetOpacity(ByVal frm As Form, ByVal dblOpacity As Double)
        frm.Opacity = dblOpacity
    End Sub

    ''' <summary>The value, or the default when the value is Nothing or DBNull.</summary>
    Private Function Nz(ByVal objValue As Object, ByVal objDefault As Object) As Object
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return objDefault
        Return objValue
    End Function

    Private NotInheritable Class jEML
        Friend NotInheritable Class eml_IO
            Friend Shared Function CombinePath(ByVal strFolder As String, ByVal strFile As String) As String
                Return Path.Combine(strFolder, strFile)
            End Function
        End Class
    End Class

    ''' <summary>The list's file helpers; the rules file is read line by line.</summary>
    Private NotInheritable Class jIO

        ''' <summary>A reader of the file, or Nothing when there is no file.</summary>
        Friend Shared Function fCreateStreamReader(ByVal strFileName As String) As StreamReader
            If Not File.Exists(strFileName) Then Return Nothing
            Return New StreamReader(strFileName, True)
        End Function

        ''' <summary>True when the reader comes to the end without a line holding the text; closes the reader.</summary>
        Friend Shared Function fEof(ByVal objReader As StreamReader, ByVal strText As String) As Boolean
            If objReader Is Nothing Then Return True
            Using objReader
                Do
                    Dim strLine As String = objReader.ReadLine()
                    If strLine Is Nothing Then Return True
                    If strLine.Contains(strText) Then Return False
                Loop
            End Using
        End Function

        Friend Shared Function ReadWholeFile(ByVal strFileName As String) As String
            Return File.ReadAllText(strFileName)
        End Function

        ''' <summary>Rewrites the file in the encoding it was written in (the rules file is UTF-16).</summary>
        Friend Shared Function WriteWholeFile(ByVal strFileName As String, ByVal strText As String) As Boolean
            Dim objEncoding As System.Text.Encoding
            Using objReader As New StreamReader(strFileName, True)
                objReader.Peek()
                objEncoding = objReader.CurrentEncoding
            End Using
            File.WriteAllText(strFileName, strText, objEncoding)
            Return True
        End Function

        ''' <summary>The rules saved in the file, with every rule column (a column no rule holds is not in the file), each
        ''' empty for a new rule; an empty rules table when there is no file yet.</summary>
        Friend Shared Function ReadXMLFileIntoDataTable(ByVal strFileName As String) As DataTable
            Dim dtRules As New DataTable("Table")
            If File.Exists(strFileName) Then
                Dim dsRules As New DataSet
                dsRules.ReadXml(strFileName)
                If dsRules.Tables.Count > 0 Then
                    dtRules = dsRules.Tables(0)
                    dsRules.Tables.Remove(dtRules)
                End If
            End If
            For Each strColumn As String In SQLRuleColumns
                If Not dtRules.Columns.Contains(strColumn) Then dtRules.Columns.Add(strColumn, GetType(String))
                dtRules.Columns(strColumn).DefaultValue = ""
            Next
            Return dtRules
        End Function

        Friend Shared Sub WriteToTextFile(ByVal strFileName As String, ByVal strText As String)
            File.AppendAllText(strFileName, strText & Environment.NewLine)
        End Sub

    End Class

    Private NotInheritable Class jTextControl
        Friend Shared Function fReplaceString(ByVal strText As String, ByVal strFind As String, ByVal strReplace As String) As String
            Return strText.Replace(strFind, strReplace)
        End Function
    End Class

    Private NotInheritable Class gOS
        ''' <summary>Keeps the first row of each key value; the rows keep their order.</summary>
        Friend Shared Function DedupeDataTable(ByVal dtRules As DataTable, ByVal strKeyColumn As String) As DataTable
            Dim colSeen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each drowRule As DataRow In dtRules.Select()
                If Not colSeen.Add(CStr(DBNullToEmpty(drowRule(strKeyColumn)))) Then
                    dtRules.Rows.Remove(drowRule)
                End If
            Next
            dtRules.AcceptChanges()
            Return dtRules
        End Function
        Private Shared Function DBNullToEmpty(ByVal objValue As Object) As Object
            Return If(IsDBNull(objValue), "", objValue)
        End Function
    End Class

    Private NotInheritable Class jnutility
        Friend Shared Function jnEqual(ByVal objOne As Object, ByVal objTwo As Object, Optional ByVal blnIgnoreCase As Boolean = False) As Boolean
            Return String.Compare(CStr(If(IsDBNull(objOne), "", objOne)), CStr(If(IsDBNull(objTwo), "", objTwo)), blnIgnoreCase) = 0
        End Function
    End Class

End Class

Partial Module jnFunctions

    ''' <summary>The answers of a Yes/No message box, as MsgBox returns them.</summary>
    Friend Enum MsgboxResponse
        YesConst = MsgBoxResult.Yes
        NoConst = MsgBoxResult.No
    End Enum

End Module
