' Saves the selected debug task for batch runs to the BatchRunTask section of an INI file, and
' frees the form's designer components on disposal. Dispose releases the components container only
' when disposing is true, and the base form is disposed in every case. SaveBatchJobSettings makes
' the INI file exist, then writes only when RememberSettings is on. Keys 1 to 4 each stand for one
' of four radio buttons.
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Private variables"

#End Region

#Region "Form Handlers"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            If disposing Then
                ' components can be Nothing, so it is checked before Dispose is called.
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Subs"


    Private Sub SaveBatchJobSettings()
        ' This runs before the RememberSettings check, so it happens even when no keys are
        ' written.
        CreateInifileIfNotExist(strJNSharepointUtilityINILocation)

        If My.Settings.RememberSettings = True Then
            Try
                ' Each block writes all four keys, so the previous choice is cleared. For example,
                ' choosing DebugMTA gives 1=0, 2=0, 3=1, 4=0. If no button is checked, nothing is
                ' written.
                If RadioButtonDebugFindSP.Checked Then
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "1", "1")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "2", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "3", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "4", "0")
                End If
                If RadioButtonDebugSPException.Checked Then
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "1", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "2", "1")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "3", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "4", "0")
                End If

                If RadioButtonDebugMTA.Checked Then
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "1", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "2", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "3", "1")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "4", "0")
                End If

                If RadioButtonSPCD.Checked Then
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "1", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "2", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "3", "0")
                    WriteIni(strJNSharepointUtilityINILocation, "BatchRunTask", "4", "1")
                End If
            Catch ex As Exception
                ' An exception from any write skips the writes after it.
                ErrorHandler()
            End Try

        End If
    End Sub


#End Region

End Class
