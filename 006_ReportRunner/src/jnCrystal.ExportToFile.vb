' Exports a Crystal Reports document to a disk file by writing it first into a unique temporary
' folder and then copying the result over the requested destination path. The export format is
' chosen from the format code. The first row of the table from PEGetLast is filled in so that
' SetFormatOptions can apply format-specific settings before the export runs. After a successful
' export, some formats go through PostProcessExport and one format is handed to jnClassSpeech. The
' temporary file is then copied to the final name and deleted. Failures are logged, reported
' through SendEtra, and return False.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports CW = Report_Runner.ConsoleWrite

Partial Module jnCrystal

#Region "Output and Export"

    Private Function DoTheExportOnly(ByRef pExportCryRPT As ReportDocument,
                                     ByVal strExportFileName As String,
                                     ByVal strExportFileFormat As String) As Boolean
        ' Every failure path leaves or sets the result to False, and only a successful final copy
        ' sets it to True.
        DoTheExportOnly = False

        Try
            Dim myDiskFileDestinationOptions As DiskFileDestinationOptions
            Dim myExportOptions As ExportOptions
            Dim strExportFile As String

            myExportOptions = New ExportOptions()
            myDiskFileDestinationOptions = New DiskFileDestinationOptions()
            ' The temp path is the unique temp folder plus the destination's file name, so the
            ' export never writes straight to the final location.
            strExportFile = gTempFolderUnique & I(6679) & GetFileName(strExportFileName)
            ' If a leftover temp file cannot be removed, the function stops before any export work
            ' and repaints the template list before reporting.
            If Not jnFile.Delete(strExportFile) Then
                gRR.lstTemplates.Refresh()
                gRR.lstTemplates.Update()
                DoTheExportOnly = False
                SendEtra(I(211940) & strExportFile & I(212140))

                GoTo EarlyExit
            End If

            LogThis(I(212209))

            Dim myTable As DataTable = New DataTable
            ' Only row 0 of this table is used, so it must hold at least one row; it carries the
            ' settings that SetFormatOptions reads.
            myTable = PEGetLast

            LogThis(I(212234))

            ' The loop starts at index 1, so entry 0 is never matched. The match ignores case and
            ' the first hit wins; with no match, ExportFormatType keeps the default of a new
            ' ExportOptions.
            For intIndex As Integer = 1 To ReportRunner.jnCrystalFormatTypes.Count - 1
                If gsLCase(strExportFileFormat) = gsLCase(ReportRunner.jnCrystalFormatTypes(intIndex).Code) Then
                    myExportOptions.ExportFormatType = ReportRunner.jnCrystalFormatTypes(intIndex).crValue
                    Exit For
                End If
            Next

            If gsLCase(strExportFileFormat) = Trim(I(212287)) Then pExportCryRPT.ReportOptions.EnableSaveDataWithReport = True

            LogThis(I(212294) & strExportFile)
            myDiskFileDestinationOptions.DiskFileName = strExportFile

            ' Row 0 gets the temp destination, the format code and other values before
            ' SetFormatOptions reads the row.
            myTable.Rows(0)(I(212367)) = strExportFile
            myTable.Rows(0)(I(212398)) = I(15098)
            myTable.Rows(0)(I(212431)) = "Y"c
            myTable.Rows(0)(I(212462)) = gsLCase(strExportFileFormat)

            LogThis(I(212483))
            SetFormatOptions(myTable.Rows(0), myExportOptions, "")

            LogThis(I(212540))
            myExportOptions.ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.DiskFile

            LogThis(I(212579))
            myExportOptions.DestinationOptions = myDiskFileDestinationOptions

            LogThis(I(212634))
            ' The temp folder is created if absent; CreateDirectory does nothing when it already
            ' exists.
            Directory.CreateDirectory(Path.GetDirectoryName(myDiskFileDestinationOptions.DiskFileName))

            LogThis(I(212713))
            pExportCryRPT.Export(myExportOptions)

            LogThis(I(212800))
            ' Success is judged by whether the file exists, not only by the export raising no
            ' exception.
            If Not jnFile.Exists(myDiskFileDestinationOptions.DiskFileName) Then
                gRR.lstTemplates.Refresh()
                gRR.lstTemplates.Update()
                SendEtra(I(212925))
                DoTheExportOnly = False
            Else
                LogThis(I(213169))

                Dim strRPTFile As String = gsLCase(CStr(myTable.Rows(0)(I(212462))))

                ' These format codes get post-processing on the temp file before the copy, so the
                ' final file includes those changes.
                If strRPTFile = I(213200) OrElse
                    strRPTFile = I(213209) OrElse
                    strRPTFile = I(213220) OrElse
                    strRPTFile = I(213229) OrElse
                    strRPTFile = I(213238) OrElse
                    strRPTFile = I(213247) OrElse
                    strRPTFile = I(213256) OrElse
                    strRPTFile = I(213267) Then
                    PostProcessExport(myDiskFileDestinationOptions.DiskFileName, gsLCase(CStr(myTable.Rows(0)(I(212462)))))
                ElseIf strRPTFile = I(213278) Then
                    LogThis(I(213285))

                    Dim myVS As jnClassSpeech = Nothing
                    ' A speech failure is only logged and the copy below still runs; Finally
                    ' disposes the object on both paths.
                    Try
                        myVS = New jnClassSpeech
                        myVS.SpeakToFileWav(EleaseQuotes(GetFileNameMinusExt(myDiskFileDestinationOptions.DiskFileName)))
                        myVS.SpeakFromFile(myDiskFileDestinationOptions.DiskFileName)
                        myVS.Stop()
                    Catch ex As Exception
                        LogThis(I(213310) & ex.Message)
                        DoTheExportOnly = False
                    Finally
                        If myVS IsNot Nothing Then myVS.Dispose()
                    End Try

                    LogThis(I(213395))
                End If

                LogThis(I(213438))
                LogThis(I(213487))

                ' The existing destination is removed first, and CopyFile is also called with
                ' overwrite set to True.
                jnFile.Delete(strExportFileName)

                LogThis(I(213623))
                LogThis(I(213696) & strExportFile)
                LogThis(I(213729) & strExportFileName)

                ' If the copy fails, the temp file is left in place and the function reports
                ' failure.
                If Not jnFile.CopyFile(strExportFile, strExportFileName, True) Then
                    LogThis(I(213764) & strExportFileName)
                    SendEtra(I(213764) & strExportFileName)
                    DoTheExportOnly = False
                Else
                    LogThis(I(213849))

                    jnFile.Delete(strExportFile)

                    LogThis(I(213886))
                    DoTheExportOnly = True
                End If
            End If
        Catch ex As Exception
            ' Any unexpected exception repaints the template list, logs and reports the message,
            ' and returns False.
            gRR.lstTemplates.Refresh()
            gRR.lstTemplates.Update()

            Dim strErFile As String
            strErFile = I(213995) & ex.Message
            LogThis(strErFile)
            SendEtra(strErFile & I(214072))

            DoTheExportOnly = False
        End Try
' The early-exit jump lands here with the result still False.
EarlyExit:
    End Function

#End Region 'Output

End Module
