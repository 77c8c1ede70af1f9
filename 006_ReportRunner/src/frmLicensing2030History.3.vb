' Exports grid rows to a temporary file and runs a deactivate task for the first grid row. The
' export joins cells 1 to 3 of each row with commas, for either every row or only the selected
' rows, and collects the lines in an ArrayList. It passes the list to jnToString, writes the text
' to a fixed path in the temp folder and hands that path to jnStartProcess. The button handler
' reads the admin password from jnReportRunnerBase and the first row's cells, then asks for
' confirmation. It then runs a jnClassKKLicensingManager2030 task through jnProcessMessagesWait
' and reports the outcome in lblStatus.
Partial Class frmLicensing2030History
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub jnDoTheDiscoverExport(ByVal strType As String)
        Try
            'strType should equal "All" or "Selected"
            Me.JnMetroGridNEW1.EndEdit()
            Dim strDEACTIVATE As String = ""
            Dim strIDs As String = ""
            '**************Create In Memory Temp Table
            Dim t As ArrayList = New ArrayList


            ' The name is fixed and has no extension, so each export replaces the previous file.
            Dim strTempfileName As String = IO.Path.GetTempPath() & "Con2030remediation"
            ' With any strType other than "All" or "Selected", strIDs stays empty and the file is
            ' overwritten with empty text.
            If strType = "All" Then
                For X = 0 To Me.JnMetroGridNEW1.RowCount - 1
                    ' For example, cells "A", "P1" and "U1" give "A,P1,U1". The leading empty
                    ' string adds nothing.
                    Dim Row() As String = {"",
                                           Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(1).Value)), ",",
                                           Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(2).Value)), ",",
                                           Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(3).Value))}


                    strDEACTIVATE = String.Concat(Row)
                    Dim r As Integer = t.Add(strDEACTIVATE)

                Next X
                strIDs = jnToString(t)
            ElseIf strType = "Selected" Then
                For X = 0 To Me.JnMetroGridNEW1.RowCount - 1
                    ' Unselected rows are skipped. If nothing is selected, the list is empty.
                    If Not Me.JnMetroGridNEW1.Rows(X).Selected Then Continue For
                    Dim Row() As String = {Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(1).Value)), ",",
                                           Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(2).Value)), ",",
                                           Trim(CStr(Me.JnMetroGridNEW1.Rows(X).Cells(3).Value))}


                    strDEACTIVATE = String.Concat(Row)
                    Dim r As Integer = t.Add(strDEACTIVATE)

                Next X
                strIDs = jnToString(t)
            End If
            My.Computer.FileSystem.WriteAllText(strTempfileName, strIDs, False)
            jnStartProcess(strTempfileName, True)
        Catch ex As Exception
            Console.WriteLine("jnDoTheDiscoverExport")
            ' Errors are logged and not rethrown, so the caller gets no sign of failure.
            Dim Message As Boolean = jnLog(vbCrLf & ex.Message)
        End Try
    End Sub
    Private Sub JnButtonControlDEACTIVATE_Click(sender As Object, e As EventArgs)
        ' This guard is needed because Rows(0) below would throw on an empty grid.
        If Me.JnMetroGridNEW1.Rows.Count = 0 Then
            MsgBox("NoDB Data Loade - Press Discover Button")
            Exit Sub
        End If
        Dim strADMIN_PASSWORD As String = Trim(CStr(My.Forms.jnReportRunnerBase.JnTextBoxControlADMIN_PASSWORD.Text))
        ' Only the first row is acted on. Its cell 3 appears in the prompt but is not passed to
        ' the task.
        Dim strDEACTIVATE As String = Trim(CStr(Me.JnMetroGridNEW1.Rows(0).Cells(1).Value))
        Dim strPARTITION As String = Trim(CStr(Me.JnMetroGridNEW1.Rows(0).Cells(2).Value))
        Dim strURL As String = Trim(CStr(Me.JnMetroGridNEW1.Rows(0).Cells(3).Value))

        Dim Row() As String = {"ARE YOU SURE you want to DEACTIVATE ? ", strDEACTIVATE, " ", strURL,
                               vbCrLf & vbCrLf & "This will DEACTIVATE the BOXES identified in yellow."}

        ' With YesNo style, any answer other than No means Yes.
        If MsgBox(String.Concat(Row), MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
            ' Disabling the group blocks a second click while the task runs.
            Me.JNGroup1.Enabled = False
            Me.JNGroup1.Refresh()

            Dim bQuestion As Boolean = jnLog("jnRefreshListFromOldData")

            Dim jnClassKKLicensingManager2030 = New jnClassKKLicensingManager2030

            jnClassKKLicensingManager2030._TaskType = "DEACTIVATE"
            jnClassKKLicensingManager2030._Parm1 = strADMIN_PASSWORD
            jnClassKKLicensingManager2030._Parm2 = strDEACTIVATE
            jnClassKKLicensingManager2030._Parm3 = strPARTITION

            Try
                jnProcessMessagesWait(jnClassKKLicensingManager2030, "Licensing RemediatioN")
            Catch ex As Exception
                Dim _bRetry As Boolean = jnLog("jnRefreshListFromOldData-retry")
                Me.JNGroup1.Enabled = True
                Me.lblStatus.Text = ""
                Me.lblStatus.ForeColor = Color.White
                Me.lblStatus.BackColor = Color.Red
                Console.WriteLine("")
                Me.Close()
                Exit Sub
            End Try

            Me.JNGroup1.Enabled = True
            ' The code treats 9000 as success. Removing row 0 means the next click acts on what
            ' was the second row.
            If jnClassKKLicensingManager2030.oRRResponseCode = 9000 Then
                jnClassKKLicensingManager2030 = Nothing
                Me.JnMetroGridNEW1.Rows.Remove(Me.JnMetroGridNEW1.Rows(0))
                My.Forms.jnReportRunnerBase.bRefreshAfterHistoryView = True
                Me.lblStatus.Text = "DEACTIVATE COMPLETE"
                Me.lblStatus.ForeColor = Color.White
                Me.lblStatus.BackColor = Color.FromArgb(0, 128, 0)
            Else
                jnClassKKLicensingManager2030 = Nothing
                ' The refresh flag is set on failure too, so the base form reloads either way.
                My.Forms.jnReportRunnerBase.bRefreshAfterHistoryView = True
                Me.lblStatus.Text = "FAILED"
                Me.lblStatus.ForeColor = Color.White
                Me.lblStatus.BackColor = Color.Red
            End If

            Dim bLetsQuestion As Boolean = jnLog("jnRefreshListFromOldData")
        End If
    End Sub
End Class
