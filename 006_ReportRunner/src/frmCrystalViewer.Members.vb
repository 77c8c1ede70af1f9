' The members of the report viewer window that its code and jnCrystal call: the zoom, the status log, the
' countdown text, and the window helpers of the export button.
Imports System.IO

Partial Public Class frmCrystalViewer

    ''' <summary>Shows the report at the given zoom (percent).</summary>
    Friend Sub SetViewerZoom(ByVal intZoom As Integer)
        CrystalReportViewer.Zoom(intZoom)
    End Sub

    Private Sub LogStatus(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    Private Sub Play_System_Sound(ByVal strSoundFile As String)
        jnMedia.jnPlayWAV(strSoundFile)
    End Sub

    ''' <summary>The countdown text: the value between a prefix and a suffix.</summary>
    Private Shared Function SprintfA(ByVal strPrefix As String, ByVal strValue As String, ByVal strSuffix As String) As String
        Return strPrefix & strValue & strSuffix
    End Function

    ''' <summary>True while the window is open on the screen.</summary>
    Private Shared Function _IsFormAlreadyOpen(ByVal oForm As Form) As Boolean
        Return oForm.Visible AndAlso Not oForm.IsDisposed
    End Function

    ''' <summary>Enables or disables the window's controls while another window works on its report.</summary>
    Private Shared Sub UpdateControls(ByVal bEnabled As Boolean, ByVal oForm As Form, ByVal oExcept As Control)
        For Each oControl As Control In oForm.Controls
            If oControl IsNot oExcept Then oControl.Enabled = bEnabled
        Next
    End Sub

    ''' <summary>The file name without its folder and extension: the export's default name from the window title.</summary>
    Private Shared Function msFileNameOnly(ByVal strFileName As String) As String
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    Private Shared Sub SetFormToTopLeft(ByVal oForm As Form)
        oForm.Location = Screen.FromControl(oForm).WorkingArea.Location
    End Sub

    Private Shared Sub GoToExitApplication()
        Application.Exit()
    End Sub

    ''' <summary>The run options the window reads: the program's globals.</summary>
    Private Shared ReadOnly Property gclsRUNOPTIONS As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Private NotInheritable Class cCOMMONROUTINES
        Friend Shared Sub Sleep(ByVal intMilliseconds As Integer)
            System.Threading.Thread.Sleep(intMilliseconds)
        End Sub
    End Class

    Private NotInheritable Class General
        ''' <summary>The format with each %s replaced by the next value.</summary>
        Friend Shared Function Sprintf(ByVal strFormat As String, ParamArray aValues() As Object) As String
            Dim oText As New System.Text.StringBuilder()
            Dim intValue As Integer = 0
            Dim intPosition As Integer = 0
            Do
                Dim intFound As Integer = strFormat.IndexOf("%s", intPosition, StringComparison.Ordinal)
                If intFound < 0 OrElse intValue >= aValues.Length Then Exit Do
                oText.Append(strFormat, intPosition, intFound - intPosition).Append(Convert.ToString(aValues(intValue)))
                intValue += 1
                intPosition = intFound + 2
            Loop
            Return oText.Append(strFormat.Substring(intPosition)).ToString()
        End Function
    End Class

    ''' <summary>The e-mail button: the report shown, exported and sent from the send-a-mail window.</summary>
    Private Sub JnButtonEmail_SendTheReport(ByVal sender As Object, ByVal e As EventArgs) Handles JnButtonEmail.Click
        Using oMail As New frmCrystalViewerSendAMail()
            oMail.pstrReportFileName = msFileNameOnly(Me.Text)
            oMail.pcryRpt = CType(CrystalReportViewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            oMail.ShowDialog(Me)
        End Using
    End Sub

    Private NotInheritable Class jnString
        Friend Shared Function FillFormatNumber(ByVal intNumber As Integer) As String
            Return intNumber.ToString()
        End Function
    End Class

End Class
