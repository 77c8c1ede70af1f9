' Copies the scheduler form's control values into the jnDataView row whose key matches txtRowID,
' then writes the whole unfiltered table to the scheduler XML file, retrying if the write fails.
' The row filter in place on entry is saved and then restored on every exit path, and
' bSavingRecord stays raised while the save runs. After a successful write, an enabled record
' triggers RefreshSchedules, and a disabled one has its stored credentials passed to
' ValidateEntry. The function returns False when the file cannot be written after three attempts
' or when any step throws.
Imports Microsoft.Win32.TaskScheduler
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Report_Runner.clsMain.clsDirectories
Imports System.Windows.forms
Imports System.Net.Mail
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mime.MediaTypeNames
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.DotNetBar
Imports System.Management
Imports CrystalDecisions.Shared
Imports System.Xml
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Design
Imports Report_Runner.clsMain
Imports Newtonsoft


Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Function SaveSchedulerRecord() As Boolean
        Dim setValue As Boolean = True, jnLogType As String = ""
        Dim MyTable As DataTable = New DataTable
        ' Keep the caller's filter, because the save clears it so that every row gets written.
        jnLogType = jnDataView.RowFilter.ToString
        bSavingRecord = True
        Try
            ' Find searches on the view's Sort key, so txtRowID must hold a value of that column;
            ' a missing key returns -1, the indexer then throws, and the outer Catch returns
            ' False.
            jnDataView(jnDataView.Find(txtRowID.Text))("credentials") =
             winAccount_txt.Text

            jnDataView(jnDataView.Find(txtRowID.Text))("smtp") =
             emailSmtp_txt.Text

            jnDataView(jnDataView.Find(txtRowID.Text))("server") =
             txtHost.Text

            If optType1.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            If optType2.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            If optType3.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            If optType4.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            If optType5.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            ' Each flag becomes "True" or "False" in fixed order, so only chkDay1 checked gives
            ' "TrueFalseFalseFalseFalseFalseFalse"; any reader must split by position.
            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                CStr(chkDay1.Checked) & CStr(chkDay2.Checked) & CStr(chkDay3.Checked) &
                CStr(chkDay4.Checked) & CStr(chkDay5.Checked) & CStr(chkDay6.Checked) &
                CStr(chkDay7.Checked)

            ' Same positional encoding with twelve tokens, one per month checkbox.
            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                CStr(chkMonth1.Checked) & CStr(chkMonth2.Checked) & CStr(chkMonth3.Checked) &
                CStr(chkMonth4.Checked) & CStr(chkMonth5.Checked) & CStr(chkMonth6.Checked) &
                CStr(chkMonth7.Checked) & CStr(chkMonth8.Checked) & CStr(chkMonth9.Checked) &
                CStr(chkMonth10.Checked) & CStr(chkMonth11.Checked) & CStr(chkMonth12.Checked)

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                Trim(txtScheduleInfo.Text)

            ' Same encoding with six week tokens.
            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                CStr(chkWeek1.Checked) & CStr(chkWeek2.Checked) & CStr(chkWeek3.Checked) &
                CStr(chkWeek4.Checked) & CStr(chkWeek5.Checked) & CStr(chkWeek6.Checked)

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                dtpStartDate.Value

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                dtpEndDate.Value

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                dtpStartTime.Value

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                dtpEndTime.Value

            Dim i As Integer
            Dim o As String

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                nudInterval.Value.ToString

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                nudRepeat.Value.ToString

            ' SelectedValue is an Object and is Nothing when no unit is selected.
            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                cmbRepeatUnit.SelectedValue

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                chkEnabled.Checked.ToString

            If optStartAuto.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            If optStartManual.Checked Then
                jnDataView(jnDataView.Find(txtRowID.Text))("") = ""
            End If

            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                txtComment.Text

            ' Stamps the row with the local time of this save.
            jnDataView(jnDataView.Find(txtRowID.Text))("") =
                Now

            ' ToTable copies only the rows the view shows, so without clearing the filter the file
            ' would lose every row that is hidden.
            jnDataView.RowFilter = ""
            MyTable = jnDataView.ToTable()

            ' Up to three attempts with a half-second pause after each failure: if attempts one
            ' and two fail, i reaches 2 and the loop retries, and a third failure gives up.
            i = 0
            Do
                i += 1
                Try
                    ' The writer replaces the file, and Using closes it before Exit Do leaves the
                    ' loop.
                    Using x As New XmlTextWriter(XMLGlobalSchedulerDataFile, System.Text.Encoding.UTF8)
                        x.Formatting = System.Xml.Formatting.Indented
                        x.WriteStartDocument(True)
                        MyTable.WriteXml(x)
                    End Using
                    Exit Do
                Catch ex As Exception
                    WriteLog("" & XMLGlobalSchedulerDataFile & "" & ex.Message)
                    Wait(0.5)
                    If i >= 3 Then
                        WriteLog("")
                        ShowMessage("")
                        setValue = False
                        ' Jumps past the post-save steps but still resets bSavingRecord and the
                        ' filter at SaveDone.
                        GoTo SaveDone
                    End If
                End Try
            Loop

            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' The filter is restored before the row is looked up again, so the view matches what
            ' the form displays.
            jnDataView.RowFilter = jnLogType
            o = "" & Trim(CStr(jnDataView(jnDataView.Find(txtRowID.Text))("credentials")))

            ' Enabled records reload the schedules, and disabled ones only have their stored
            ' credentials checked, with a notification if the check fails.
            If chkEnabled.Checked Then
                WriteLog("")
                RefreshSchedules()
                WriteLog("")
            Else
                WriteLog("")
                If Not ValidateEntry(o) Then
                    WriteLog("" & o & "")
                    ShowNotification("" & o & "")
                End If
            End If

            setValue = True
        Catch ex As Exception
            WriteLog("" & ex.Message)
            setValue = False
        End Try

' Common exit reached after success, the retry give-up and the outer Catch.
SaveDone:
        bSavingRecord = False
        jnDataView.RowFilter = jnLogType

        Return setValue
    End Function
End Class
