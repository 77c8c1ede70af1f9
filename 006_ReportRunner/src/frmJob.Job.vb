' The job window's own work that its code calls (frmJob.ViewerAndCancel.vb, frmJob.OkAndClone.vb, frmMAINBatch.AddEditJob.vb): it shows the job it is
' opened for - the batch window's current job, or, when it adds one, the job of the new id - and OK writes the fields
' back into that job of the batch (and into clones of it).
Imports System.IO

Partial Class frmJob

    ' How many copies OK and Clone may make at most, the view the advanced tables belong to, and how the window
    ' was opened (from the job list: neither edit nor import of another program).
    Private Const intBlast_Max_Clones As Integer = 50
    Private intViewID As Integer = 0
    Private gbIsEditJobFormLoaded As Boolean = False
    Private gbIsImportJobFormLoaded As Boolean = False
    Private gbIsDebug As Integer = 0
    Private Const NL As String = vbCrLf
    Private Const gcParam2 As String = ""
    Private Const gcDELIMITER As String = ";"
    Private Const FIELDMARK As String = "|"

    ' The parameter values of the job ("name=value" a line).
    Private strJobParameters As String = ""
    ' The destination chosen last: the destination handler (frmJob.DestinationChange.vb) empties the destination box when it changes.
    Private SharePointCookie As String = ""

    ''' <summary>The folder of the program, which the message calls name.</summary>
    Private ReadOnly Property gsAppPath As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>The default mail list file, in the settings folder.</summary>
    Private ReadOnly Property gsAppSettingsDefaultMailFileName As String
        Get
            Return My.Application.gAppSettingsDefaultMailFileName
        End Get
    End Property

    ''' <summary>The batch window this window edits a job of.</summary>
    Private ReadOnly Property frmBatch As frmMAINBatch
        Get
            Return My.Forms.frmMAINBatch
        End Get
    End Property

    ''' <summary>Whether the window adds a job (the batch window titles it so) rather than edits one.</summary>
    Private ReadOnly Property bAddingJob As Boolean
        Get
            Return Me.Text = Singletons.StringResources.GetString(461825)
        End Get
    End Property

    ''' <summary>The job the window is for: the job of the new id when it adds one (Nothing while it is not in the
    ''' batch yet), else the batch window's current job.</summary>
    Private Function jnCurrentJobRow() As DataRow
        Dim dt As DataTable = frmBatch.XMLCurrentDataTable
        If dt Is Nothing Then Return Nothing
        If bAddingJob Then
            For Each dr As DataRow In dt.Rows
                If jnJobValue(dr, gc_strJobGUID) = frmBatch.jnCurrentRecordGUID Then Return dr
            Next
            Return Nothing
        End If
        Dim oRow As DataGridViewRow = frmBatch.jnDataGridViewXBatchJobList.CurrentRow
        If oRow Is Nothing OrElse oRow.Index >= dt.Rows.Count Then Return Nothing
        Return dt.Rows(oRow.Index)
    End Function

    ''' <summary>The formats the format list shows: the set slots of the format table, in its order.</summary>
    Private ReadOnly Property jnJobFormats As Choice()
        Get
            If jnCrystalFormatTypes(52).Code Is Nothing Then jnLoadJNRRBStructures()
            Return jnCrystalFormatTypes.Where(Function(oChoice) oChoice.Code IsNot Nothing).ToArray()
        End Get
    End Property

    ''' <summary>Fills the lists of formats (those that are set) and destinations (in the order of its table, which the
    ''' window's code indexes by list position) and shows the job's fields.</summary>
    Private Sub jnLoadJobIntoForm(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        bIsLoadingDropDowns = True
        ComboBoxOutputFormat.Items.Clear()
        For Each oChoice As Choice In jnJobFormats
            ComboBoxOutputFormat.Items.Add(oChoice.Name)
        Next
        ComboBoxDestination.Items.Clear()
        For Each oChoice As Choice In jnCrystalDestinationTypes
            ComboBoxDestination.Items.Add(If(oChoice.Name, ""))
        Next
        bIsLoadingDropDowns = False
        Dim dr As DataRow = jnCurrentJobRow()
        If dr Is Nothing Then Exit Sub
        TextBoxReportFileName.Text = jnJobValue(dr, gc_strJobReportFile)
        jnAnalyzeJobReport()
        jnLabelBurstFileName.Text = strBurstRSFile
        ComboBoxOutputFormat.SelectedIndex = jnChoiceIndex(jnJobFormats, jnJobValue(dr, gc_strJobFormat))
        ComboBoxDestination.SelectedIndex = jnChoiceIndex(jnCrystalDestinationTypes, jnJobValue(dr, gc_strJobDestinationType))
        TextBoxDestinationWhere.Text = jnJobValue(dr, gc_strJobDestination)
        Select Case jnJobValue(dr, gc_strJobLogonMode)
            Case gc_strLogonSpecify : RadioButtonSpecify.Checked = True
            Case gc_strLogonUseGlobal : RadioButtonUseGlobal.Checked = True
            Case Else : RadioButtonNotRequired.Checked = True
        End Select
        TextBoxID.Text = jnJobValue(dr, gc_strJobLogonID)
        TextBoxPassword.Text = jnJobValue(dr, gc_strJobLogonPassword)
        strJobParameters = jnJobValue(dr, gc_strJobParameters)
        JnLabelParameters.Text = If(strJobParameters = "", "Parameters", strJobParameters.Replace(vbCrLf, "; "))
        TextBoxRecordSelection.Text = jnJobValue(dr, gc_strJobRecordSelection)
        TextBoxReportDescription.Text = jnJobValue(dr, gc_strJobDescription)
        TextBoxFieldDelimiter.Text = jnJobValue(dr, gc_strJobFieldDelimiter)
        TextBoxCharDelimiterSheetName.Text = jnJobValue(dr, gc_strExcel_Sheet_Name)
        TextBoxCopies.Text = jnJobValue(dr, gc_strJobCopies)
        TextBoxSortOrder.Text = jnJobValue(dr, gc_strJobSortOrder)
        CheckBoxTurnJobOff.Checked = jnJobValue(dr, gc_strJobTurnJobOff) = "True"
        CheckBoxKeepSavedData.Checked = jnJobValue(dr, gc_strJobKeepSavedData) = "True"
        CheckBoxNotification.Checked = jnJobValue(dr, gc_strJobNotification) = "True"
        CheckBoxArchiveOutput.Checked = jnJobValue(dr, gc_strJobArchiveOutput) = "True"
        ComboBoxArchiveFormat.Text = jnJobValue(dr, gc_strJobArchiveFormat)
        TextBoxFTPOrSharepointAddress.Text = jnJobValue(dr, gc_strJobFTPAddress)
        TextBoxFTPOrSharepointDirectory.Text = jnJobValue(dr, gc_strJobFTPDirectory)
        TextBoxFTPOrSharepointID.Text = jnJobValue(dr, gc_strJobFTPID)
        TextBoxFTPOrSharepointPassword.Text = jnJobValue(dr, gc_strJobFTPPassword)
    End Sub

    ''' <summary>Reads the job's chosen report, as the burst settings and the advanced tables ask before they start: the
    ''' report is analysed once it loads, and its parameters are there to set when it has any.</summary>
    Friend Sub jnAnalyzeJobReport()
        bReportAnalyzed = False
        bParametersHaveBeenSetForViewing = False
        If Not File.Exists(Trim(TextBoxReportFileName.Text)) Then Exit Sub
        Using rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
            Try
                rpt.Load(Trim(TextBoxReportFileName.Text), CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
                bReportAnalyzed = True
                bParametersHaveBeenSetForViewing = rpt.DataDefinition.ParameterFields.Count > 0
            Catch ex As Exception
                jnLogError("Report not analysed: " & ex.Message)
            End Try
        End Using
    End Sub

    Private Shared Function jnChoiceIndex(ByVal choices As Choice(), ByVal strCode As String) As Integer
        If strCode = "" Then Return -1
        For i As Integer = 0 To choices.Length - 1
            If String.Equals(choices(i).Code, strCode, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>The job's parameter values, one "name=value" a line (a range as start..end).</summary>
    Private Sub jnEditJobParameters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JnButtonParameters.Click
        Dim strValue As String = InputBox("Parameter values (name=value; name=value ...):", Me.Text, strJobParameters.Replace(vbCrLf, ";"))
        If strValue Is Nothing Then Exit Sub
        strJobParameters = String.Join(vbCrLf, strValue.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim()))
        JnLabelParameters.Text = If(strJobParameters = "", "Parameters", strJobParameters.Replace(vbCrLf, "; "))
    End Sub

    ''' <summary>Instances: the instance settings of the job in the instances window; OK keeps its values.</summary>
    Private Sub jnInstances_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JnButtonInstances.Click
        Using frm As New frmInstances
            frm.RadioButtonOn.Checked = bInstanceOutput
            frm.RadioButtonOff.Checked = Not bInstanceOutput
            frm.TextBoxDirectory.Text = strInstanceDirectory
            frm.TextBoxFormat.Text = strInstanceNamingFormat
            frm.NumericUpDownCount.Value = Math.Max(frm.NumericUpDownCount.Minimum, Math.Min(frm.NumericUpDownCount.Maximum, CDec(Val(strInstanceRetainingCount))))
            frm.ShowDialog(Me)
            If frm.strLastButton <> "OK" Then Exit Sub
            bInstanceOutput = frm.RadioButtonOn.Checked
            strInstanceDirectory = frm.TextBoxDirectory.Text
            strInstanceNamingFormat = frm.TextBoxFormat.Text
            strInstanceRetainingCount = CStr(frm.NumericUpDownCount.Value)
        End Using
    End Sub

    ''' <summary>More FTP Settings: the transfer settings of the job's FTP server (the window keeps them by server).</summary>
    Private Sub jnMoreFTPSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JnButtonMoreFTPSettings.Click
        Using frm As New frmJobFTPOptions
            frm.Tag = Trim(TextBoxFTPOrSharepointAddress.Text)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>The job's fields are complete enough to run: a report file and an output format.</summary>
    Private Function IsJobFormValid(ByVal frm As frmJob) As Boolean
        If Trim(frm.TextBoxReportFileName.Text) = "" Then
            jnFunctions.jnMsgBoxOKInformation("Choose the report file of the job.")
            Return False
        End If
        If frm.ComboBoxOutputFormat.SelectedIndex < 0 Then
            jnFunctions.jnMsgBoxOKInformation("Choose the output format of the job.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>Marks the jobs to delete before a save: the window edits one job and deletes none.</summary>
    Private Sub CheckDeletes(ByVal frm As frmJob)
    End Sub

    ''' <summary>Writes the window's fields into its job of the batch (adding the job when it is new), then into
    ''' intCloneCopies new copies of it, each with its own id, after it.</summary>
    Friend Sub jnSaveJob(ByVal frm As frmJob, ByVal bEdit As Boolean, ByVal bImport As Boolean, ByVal intCloneCopies As Integer)
        Dim dt As DataTable = frmBatch.XMLCurrentDataTable
        If dt Is Nothing Then Throw New InvalidOperationException("No batch is open.")
        Dim dr As DataRow = jnCurrentJobRow()
        If dr Is Nothing Then
            dr = dt.NewRow()
            dr(gc_strJobGUID) = If(frmBatch.jnCurrentRecordGUID <> "", frmBatch.jnCurrentRecordGUID, Guid.NewGuid().ToString())
            dt.Rows.Add(dr)
        End If
        jnWriteJobFields(frm, dr)
        For i As Integer = 1 To Math.Min(intCloneCopies, intBlast_Max_Clones)
            Dim drClone As DataRow = dt.NewRow()
            drClone.ItemArray = dr.ItemArray
            drClone(gc_strJobGUID) = Guid.NewGuid().ToString()
            drClone(gc_strJobStatus) = ""
            drClone(gc_strJobLastRun) = ""
            dt.Rows.InsertAt(drClone, dt.Rows.IndexOf(dr) + i)
        Next
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)(gc_strJobPosition) = i
        Next
        frmBatch.bBatchEditActive = True
        frmBatch.strLastTimeBatchSaved = ""
    End Sub

    Private Sub jnWriteJobFields(ByVal frm As frmJob, ByVal dr As DataRow)
        dr(gc_strJobReportFile) = Trim(frm.TextBoxReportFileName.Text)
        dr(gc_strJobFormat) = If(frm.ComboBoxOutputFormat.SelectedIndex >= 0, jnJobFormats(frm.ComboBoxOutputFormat.SelectedIndex).Code, "")
        dr(gc_strJobDestinationType) = If(frm.ComboBoxDestination.SelectedIndex >= 0, jnCrystalDestinationTypes(frm.ComboBoxDestination.SelectedIndex).Code, "")
        dr(gc_strJobDestination) = Trim(frm.TextBoxDestinationWhere.Text)
        dr(gc_strJobLogonMode) = If(frm.RadioButtonSpecify.Checked, gc_strLogonSpecify, If(frm.RadioButtonUseGlobal.Checked, gc_strLogonUseGlobal, gc_strLogonNotRequired))
        dr(gc_strJobLogonID) = Trim(frm.TextBoxID.Text)
        dr(gc_strJobLogonPassword) = frm.TextBoxPassword.Text
        dr(gc_strJobParameters) = frm.strJobParameters
        dr(gc_strJobRecordSelection) = Trim(frm.TextBoxRecordSelection.Text)
        dr(gc_strJobDescription) = Trim(frm.TextBoxReportDescription.Text)
        dr(gc_strJobFieldDelimiter) = frm.TextBoxFieldDelimiter.Text
        dr(gc_strExcel_Sheet_Name) = Trim(frm.TextBoxCharDelimiterSheetName.Text)
        dr(gc_strJobCopies) = Trim(frm.TextBoxCopies.Text)
        dr(gc_strJobSortOrder) = Trim(frm.TextBoxSortOrder.Text)
        dr(gc_strJobTurnJobOff) = frm.CheckBoxTurnJobOff.Checked.ToString()
        dr(gc_strJobKeepSavedData) = frm.CheckBoxKeepSavedData.Checked.ToString()
        dr(gc_strJobNotification) = frm.CheckBoxNotification.Checked.ToString()
        dr(gc_strJobArchiveOutput) = frm.CheckBoxArchiveOutput.Checked.ToString()
        dr(gc_strJobArchiveFormat) = Trim(frm.ComboBoxArchiveFormat.Text)
        dr(gc_strJobFTPAddress) = Trim(frm.TextBoxFTPOrSharepointAddress.Text)
        dr(gc_strJobFTPDirectory) = Trim(frm.TextBoxFTPOrSharepointDirectory.Text)
        dr(gc_strJobFTPID) = Trim(frm.TextBoxFTPOrSharepointID.Text)
        dr(gc_strJobFTPPassword) = frm.TextBoxFTPOrSharepointPassword.Text
    End Sub

    ''' <summary>Closes the window after OK.</summary>
    Private Sub jnExitJobForm(ByVal frm As frmJob)
        frm.strLastButton = "OK"
        frm.DialogResult = DialogResult.OK
        frm.Close()
    End Sub

    ''' <summary>Closes the window without saving; a job it was adding goes out of the batch again.</summary>
    Private Sub CloseForm(ByVal frm As frmJob)
        If bAddingJob Then
            Dim dr As DataRow = jnCurrentJobRow()
            If dr IsNot Nothing AndAlso jnJobValue(dr, gc_strJobReportFile) = "" Then dr.Table.Rows.Remove(dr)
        End If
        frm.DialogResult = DialogResult.Cancel
        frm.Close()
    End Sub

    Private Sub CloseActiveForm()
        Me.Close()
    End Sub

    Private Sub CloseAllForms()
        Me.Close()
    End Sub

    ''' <summary>Shows a message of the program (by its number when it brings no text); True once shown.</summary>
    Private Function Msg(ByVal strAppPath As String, ByVal intMessage As Integer, Optional ByVal strText As String = "") As Boolean
        jnFunctions.jnMsgBoxOKInformation(If(strText <> "", strText, Singletons.StringResources.GetString(intMessage)))
        Return True
    End Function

    ''' <summary>The addresses of the default mail list, one a line.</summary>
    Private Function CheckUserEmailList() As ArrayList
        Dim list As New ArrayList
        If File.Exists(gsAppSettingsDefaultMailFileName) Then list.AddRange(File.ReadAllLines(gsAppSettingsDefaultMailFileName))
        Return list
    End Function

    ''' <summary>The default mail list with the address added, one a line.</summary>
    Private Function LoadMailList(ByVal arlCurrent As ArrayList, ByVal strAddress As String) As String
        If Not arlCurrent.Contains(strAddress) Then arlCurrent.Add(strAddress)
        Return String.Join(vbCrLf, arlCurrent.ToArray().Select(Function(o) CStr(o)))
    End Function

    Private Function SaveFile(ByVal strFile As String, ByVal strContents As String, ByVal bLog As Boolean) As Boolean
        File.WriteAllText(strFile, strContents)
        If bLog Then jnLogError("Saved " & strFile)
        Return True
    End Function

End Class

''' <summary>The name of the OK and Clone button, as the job window checks its last button against it.</summary>
Friend NotInheritable Class Constants
    Friend Const cButtonOKandClone As String = "OKandClone"
End Class
