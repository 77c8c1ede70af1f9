' The members the find-in-batches window calls: the folder searched (the batches folder) and the form's reset on
' load, the found-file list under the other name the code uses, the temporary file the list is copied to and opened
' from, the Explorer program, and the message boxes (jnCommon).
Imports System.IO

Partial Public Class frmAnalyzeFindReplace

    ''' <summary>The program's temporary folder and the name of the find/replace update log in it.</summary>
    Private Shared ReadOnly Property AppDataRR_TEMP_PathName As String
        Get
            Return If(My.Application.gTempFolder <> "", My.Application.gTempFolder, Path.GetTempPath())
        End Get
    End Property

    Private Const LOG_UpdateLog_FindReplace As String = "UpdateLog_FindReplace.txt"

    ''' <summary>The folder that is searched.</summary>
    Private Sub LoadSearchInForLocations(ByVal strFolder As String)
        TextBoxFileName.Text = strFolder
    End Sub

    ''' <summary>Shows the search choices in their starting state; False: no error.</summary>
    Private Function ShowSearchCriteriaFiles() As Boolean
        jnReset_frmAnalyzeFindReplace(True)
        Return False
    End Function

    ''' <summary>A new temporary file's name for the copied file list.</summary>
    Private Shared Function GetTemporaryFileLocation() As String
        Return Path.Combine(AppDataRR_TEMP_PathName, "FoundFileList_" & Guid.NewGuid().ToString("N") & ".txt")
    End Function

    ''' <summary>Opens the written file with the program the system associates with it.</summary>
    Private Shared Sub jnWriteToFile(ByVal strFile As String, ByVal bWait As Boolean)
        jnOpenFileNameByAssociation(strFile)
    End Sub

    Private Shared Function GetExplorerPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "explorer.exe")
    End Function

    Private NotInheritable Class jnCommon
        Friend Shared Sub ShowWarning(ByVal strMessage As String)
            jnMsgBoxOKWarningExclamation(strMessage)
        End Sub

        Friend Shared Function ShowQuestion(ByVal strMessage As String) As DialogResult
            Return MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End Function

        ''' <summary>Writes the text to the file (appending or not) unless the text is empty.</summary>
        Friend Shared Sub CreateFileWriteToFileIfEmptyString(ByVal strFile As String, ByVal strText As String, ByVal bAppend As Boolean)
            If strText = "" Then Return
            If bAppend Then File.AppendAllText(strFile, strText) Else File.WriteAllText(strFile, strText)
        End Sub
    End Class

End Class
