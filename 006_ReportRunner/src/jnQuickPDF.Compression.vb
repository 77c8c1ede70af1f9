' Opens a PDF through the Debenu PDF library, optionally passes the file to a configured external
' program and waits for it, then reads values back through the same library object. The unlock key
' is fetched into shared module state before the library loads with it. The result reports only
' whether that load succeeded; later errors appear in message boxes.
Option Compare Text

Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management

Partial Module jnQuickPDF


    Public Function jnQuickPDF_DoPDFCompressionAndGetSetPDFVariables(strPDFFileName As String) As Boolean

        Const FUNC_NAME As String = "jnQuickPDF_DoPDFCompressionAndGetSetPDFVariables"

        Dim bolSuccess As Boolean = CBool(ProcessAction.Success)

        ' Must run first: the load call below reads the key from strQuickPDFUnlockKey.
        jnQuickPDF_GetUnlockKey(jnQuickPDF_Directory())

        Dim DebenuPDFLibraryDLL1811 As New DebenuPDFLibraryDLL1811.PDFLibrary

        Try

            ' A failed load is the only path that returns False; errors after this point are shown
            ' but still return success.
            If jnQuickPDF_Load(DebenuPDFLibraryDLL1811, strQuickPDF_DLL_Location, strQuickPDFUnlockKey) <> CInt(ProcessAction.Success) Then
                bolSuccess = CBool(ProcessAction.Failed)
                Return bolSuccess
            End If

            jnQuickCrystalPDF_Load(DebenuPDFLibraryDLL1811, strPDFFileName)

            Try
                If jnStr(ReportRunner.strPDFCallExternalProcess) <> vbNullString Then
                    If jnStr(ReportRunner.strPDFCallExternalProcess) <> vbNullString Then
                        Dim strcmd As String
                        Dim strParameters As String
                        strcmd = jnStr(ReportRunner.strPDFCallExternalProcess)

                        strParameters = jnStr(ReportRunner.strPDFCallExternalProcessParameters)
                        If System.IO.File.Exists(strcmd) Then
                            Dim runCommand As New System.Diagnostics.Process
                            Dim runCmd As New System.Diagnostics.ProcessStartInfo(strcmd)
                            ' The file name is quoted so a path with spaces reaches the program as
                            ' one argument, followed by the configured parameters.
                            runCmd.Arguments = """" & jnStr(strPDFFileName) & """ " & jnStr(strParameters)
                            runCmd.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                            runCmd.CreateNoWindow = False
                            runCommand = System.Diagnostics.Process.Start(runCmd)
                            ' Blocking here keeps the read below from running while the external
                            ' program may still be working on the file.
                            runCommand.WaitForExit()
                            runCommand.Dispose()

                        Else

                            jnMsgBox(jnStr("Cannot locate PDF Post Process Program file listing below: " & vbCrLf & strcmd))

                        End If

                    End If
                End If
            Catch ex As Exception
                jnMsgBox(jnStr("Failed to start new process with reason: " & ex.Message))
                ' A launch failure does not end the function; control continues to the read below.
                Exit Try
            End Try

            jnQuickPDF_GetPDFVariables(DebenuPDFLibraryDLL1811)

        Catch ex As Exception

            jnMsgBox("Error compressing PDF.  Reason: " & ex.ToString)

        End Try

        DebenuPDFLibraryDLL1811 = Nothing

        Return bolSuccess

    End Function

End Module
