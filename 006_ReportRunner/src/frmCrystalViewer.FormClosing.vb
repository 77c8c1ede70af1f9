' Handles the Crystal report viewer form's closing. On a user close it logs, sets a wait cursor,
' sets visibility from a flag and saves the window's placement and zoom under a registry value
' keyed by the file-name part of the form's title. The close then goes ahead only if the partial
' class's bCloseButtonPressed field is True; for any other close reason, other code must have set
' that flag, or the close is cancelled. A permitted close may then close and dispose the viewer's
' report document, depending on two settings.
Imports CrystalDecisions.CrystalReports.Engine
Imports Singletons

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmCrystalViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525207))
                Me.Cursor = Cursors.WaitCursor
                ' The visibility change and cursor only appear on screen once pending messages
                ' run, so DoEvents comes before the slower registry writes.
                Me.Visible = IntConstants.GetFlag(128928) <> 0
                My.Application.DoEvents()

                ' For this window state a fixed string is stored in place of geometry; a window
                ' that is neither in this state nor Normal (0) saves nothing.
                If CInt(Me.WindowState) = IntConstants.GetFlag(128932) Then
                    jnCrystal.jnRegistrySetReg(IO.Path.GetFileName(Me.Text), StringResources.GetString(240495), StringResources.GetString(525236))
                ElseIf CInt(Me.WindowState) = 0 Then
                    ' A zoom changed during this session is saved; otherwise the zoom saved
                    ' earlier is written back, so an unchanged session keeps the old value.
                    If bZoomValueChanged Then
                        ' Nine parts are passed, alternating the separator string with five
                        ' numbers. For example, Left 10, Top 20, Height 600, Width 800 and zoom
                        ' 100 give 10, sep, 20, sep, 600, sep, 800, sep, 100.
                        jnCrystal.jnRegistrySetReg(IO.Path.GetFileName(Me.Text), StringResources.GetString(240495), PartsJoiner.Invoke(New String() {
                                                       CStr(Me.Left),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Top),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Height),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Width),
                                                       StringResources.GetString(15098),
                                                       CStr(intZoomValue)}))
                    Else
                        jnCrystal.jnRegistrySetReg(IO.Path.GetFileName(Me.Text), StringResources.GetString(240495), PartsJoiner.Invoke(New String() {
                                                       CStr(Me.Left),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Top),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Height),
                                                       StringResources.GetString(15098),
                                                       CStr(Me.Width),
                                                       StringResources.GetString(15098),
                                                       CStr(intZoomValueSaved)}))
                    End If
                End If

                ' This line is reached only if every step above succeeds. If one throws, the catch
                ' below sets the flag for a user close, so the window still closes.
                bCloseButtonPressed = True
            End If
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525255) & ex.Message)
            ' Only a user close is let through after a failure; other close reasons keep whatever
            ' the flag already held.
            If e.CloseReason = CloseReason.UserClosing Then bCloseButtonPressed = True
        End Try

        If bCloseButtonPressed = False Then
            ' Cancelling here also skips the report release below, so the report stays loaded in
            ' the still-open viewer.
            e.Cancel = True
            Exit Sub
        End If

        Try
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525354))
            Dim rptObject As ReportDocument = Nothing

            ' The third argument turns on case-insensitive text comparison when its flag is
            ' nonzero. The report is released only when the setting differs from the reference
            ' string.
            If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(40386), StringResources.GetString(525399)), StringResources.GetString(5832), IntConstants.GetFlag(129024) <> 0) <> 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525406))
                rptObject = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525445))
                ' If the viewer's source is not a ReportDocument, the cast throws. If the source
                ' is Nothing, Close throws. In both cases the catch below only logs, and the form
                ' still closes.
                rptObject = CType(CrystalReportViewer1.ReportSource, ReportDocument)
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525482))
                rptObject.Close()

                ' Disposal needs this setting and the one checked above. With only the first set,
                ' the report is closed but not disposed.
                If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(40386), StringResources.GetString(525523)), StringResources.GetString(5832), IntConstants.GetFlag(129028) <> 0) <> 0 Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525530))
                    rptObject.Dispose()
                Else
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525575))
                End If

                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525650))
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525713))
            End If

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525784))
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(525831) & ex.Message)
        End Try

    End Sub
End Class
