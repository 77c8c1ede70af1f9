' Handles the job form's OK and OK-and-clone buttons. Each one validates the form, marks jobs for
' deletion, saves the job through jnSaveJob with a clone count, and then leaves the form through
' jnExitJobForm. If the save throws, the error is shown and the active form is closed instead. A
' separate routine adds the mail-to address to the default mail list file when that file does not
' already list it.
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports CodeFluent.Runtime.Utilities
Imports System.Net.Mail

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods"

    Private Sub JnButtonOKandClone_Click(sender As Object, e As EventArgs) Handles JnButtonOKandClone.Click
        ' A single button press asks for one clone; this count is what jnSaveJob receives.
        JnButtonOKandCloneWithCopies(1)
    End Sub

    Private Sub JnButtonOKandCloneWithCopies(intCloneCopies As Integer)
        strLastButton = "" ' clear button
        ' This check comes before validation, so an over-limit request shows message 3561 and
        ' saves nothing. A count equal to intBlast_Max_Clones is still allowed.
        If intCloneCopies > intBlast_Max_Clones Then
            Msg(gsAppPath, 3561)
            Exit Sub
        End If
        ' When advanced tables are set but no view is chosen (intViewID 0), message 15418 is shown
        ' and validation never runs.
        If (bAdvancedTablesSet And intViewID = 0) Then
            Msg(gsAppPath, 15418)
        ElseIf IsJobFormValid(Me) Then
            ' mark jobs for deletion
            CheckDeletes(Me)

            'save to DB
            Try
                jnSaveJob(My.Forms.frmJob, gbIsEditJobFormLoaded, gbIsImportJobFormLoaded, intCloneCopies)
            Catch ex As Exception
                ' When the save fails, the form is closed here and jnExitJobForm is skipped.
                Dim bShown As Boolean = Msg(gsAppPath, 105114, "Error during save!" & NL & ex.Message)

                'exit form
                CloseActiveForm()
                Exit Sub
            End Try
            'exit form but make sure not to mark for deletion
            jnExitJobForm(Me)

        End If
    End Sub

    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs) Handles JnButtonOK.Click
        strLastButton = "" ' clear button
        'check form input
        If IsJobFormValid(Me) Then
            ' mark jobs for deletion
            CheckDeletes(Me)
            ' no cloning now
            'save to DB
            Try
                ' Plain OK passes 0 copies and skips both the clone limit and the advanced-table
                ' check.
                jnSaveJob(My.Forms.frmJob, gbIsEditJobFormLoaded, gbIsImportJobFormLoaded, 0)
            Catch ex As Exception
                Dim bShown As Boolean = Msg(gsAppPath, 105114, "Error during save!" & NL & ex.Message)

                'exit form
                CloseActiveForm()
                Exit Sub
            End Try
            'exit form but make sure not to mark for deletion
            jnExitJobForm(Me)
        End If
    End Sub

    Private Sub jnCheckAndSaveEmailsToDefaultList()

        Try

            If Me.cmbReportMailTo.Text <> "" Then
                Dim intLine9 As Integer = 0
                Dim tr2 As StreamReader
                If File.Exists(gsAppSettingsDefaultMailFileName) Then
                    tr2 = File.OpenText(gsAppSettingsDefaultMailFileName)

                    Dim haveinliststr As String
                    haveinliststr = ""
                    ' This ReadLine consumes the first line before the loop. VB compares a Nothing
                    ' string as empty, so an empty first line also skips the search.
                    If (tr2.ReadLine <> Nothing) Then
                        Dim strIn As String
                        Do
                            strIn = tr2.ReadLine
                            If Not strIn Is Nothing Then
                                ' intLine9 counts only the lines read inside the loop, so Case 1
                                ' is the file's third line. Only that line is searched for the
                                ' address followed by gcDELIMITER.
                                Select Case intLine9
                                    Case 1
                                        If InStr(strIn, Me.cmbReportMailTo.Text.Trim & gcDELIMITER) Then
                                            haveinliststr = "YES"
                                        End If
                                End Select
                                intLine9 += 1
                            End If
                        Loop Until strIn Is Nothing
                    End If
                    tr2.Close()
                    ' Text containing FIELDMARK is never added to the list.
                    If haveinliststr <> "YES" And InStr(Me.cmbReportMailTo.Text.Trim, FIELDMARK) = 0 Then
                        Dim arlCurrent As ArrayList = CheckUserEmailList()
                        Dim strEmailList As String = ""
                        ' Only the text before the first gcDELIMITER is added, so two addresses
                        ' joined by it add just the first. Text without a delimiter is added
                        ' whole, after trimming.
                        strEmailList = LoadMailList(arlCurrent, IIf(InStr(Me.cmbReportMailTo.Text.Trim, gcDELIMITER) = 0, Me.cmbReportMailTo.Text.Trim, VB.Left(Me.cmbReportMailTo.Text.Trim, InStr(Me.cmbReportMailTo.Text.Trim, gcDELIMITER) - 1)))

                        ' The third argument is True only when gbIsDebug equals 4.
                        Dim bOK2 As Boolean = SaveFile(gsAppSettingsDefaultMailFileName, strEmailList, (gbIsDebug = 4))
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any read or save error shows the exception with the file name and then closes all
            ' forms.
            Dim bShown As Boolean = Msg(gsAppPath, 105485, gcParam2 & ex.Message & NL & gsAppSettingsDefaultMailFileName)
            CloseAllForms()
        End Try

    End Sub ' jnCheckAndSaveEmailsToDefaultList


#End Region ' methods

End Class 'frmJob
