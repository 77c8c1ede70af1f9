' Sets up the batch grid's columns and opens two modal settings dialogs, each guarded by a named
' mutex. The grid formatter acts only while bGridLayoutLoaded is False and sets it afterwards, so
' later calls leave the layout alone. Option Compare Text makes the column-name comparisons below
' case-insensitive. Each click handler names its mutex from gc_strMutexPrefix plus an operation
' name and waits up to a configured number of seconds. It shows its dialog only if the mutex is
' held, otherwise the busy message, and calls ReleaseMutex on both paths.
Option Compare Text

Imports System.Data.OleDb
Imports LogicNP
Imports System.Text
Imports Twilio
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.AdvTree
Imports CrystalDecisions.CrystalReports.Engine
Imports Singletons

Partial Public Class frmMAINBatch
	Inherits DevComponents.DotNetBar.Office2007RibbonForm


	Private Sub jnDataGridViewX1Format()
		Dim strColName As String
		Dim i As Integer

		If bGridLayoutLoaded = False Then
			For i = 0 To jnDataGridViewX1.ColumnCount - 1

				strColName = jnDataGridViewX1.Columns(i).Name

				' Known raw column names get a display header. The description column shows only
				' when bShowDescriptionInBatchList is True. Any name not matched by a branch is
				' hidden.
				If strColName = StringResources.GetString(116258) Then
					If bShowDescriptionInBatchList = True Then
						jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(309190)
					Else
						jnDataGridViewX1.Columns(i).Visible = False
					End If
				ElseIf strColName = StringResources.GetString(247565) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(149152)
				ElseIf strColName = StringResources.GetString(212462) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456631)
				ElseIf strColName = StringResources.GetString(247594) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456636)
				ElseIf strColName = StringResources.GetString(212367) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456641)
				ElseIf strColName = StringResources.GetString(461392) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456674)
				ElseIf strColName = StringResources.GetString(455967) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456691)
				ElseIf strColName = StringResources.GetString(456467) Then
					jnDataGridViewX1.Columns(i).HeaderText = StringResources.GetString(456720)
				ElseIf strColName = StringResources.GetString(309190) Then
				ElseIf strColName = StringResources.GetString(149152) Then
				ElseIf strColName = StringResources.GetString(456631) Then
				ElseIf strColName = StringResources.GetString(456636) Then
				ElseIf strColName = StringResources.GetString(456641) Then
				ElseIf strColName = StringResources.GetString(456674) Then
				ElseIf strColName = StringResources.GetString(456691) Then
				ElseIf strColName = StringResources.GetString(456720) Then
				Else
					jnDataGridViewX1.Columns(i).Visible = False
				End If
			Next

			bGridLayoutLoaded = True

		End If

	End Sub

	Private Sub ButtonItemGlobalOptions_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemGlobalOptions.Click
		Dim jnMutex As New jnClassMutex
		jnMutex._MutexName = gc_strMutexPrefix & gc_strBatchOperationGlobalOptions
		jnMutex._WaitTimeInSeconds = gc_lBatchOperationGlobalOptions
		Dim bHoldingMutex As Boolean

		' Wait returns True only if the mutex was obtained within _WaitTimeInSeconds.
		bHoldingMutex = jnMutex.Wait()
		If bHoldingMutex = True Then
			frmBatchGlobalOptions.Icon = My.Resources.IconGlobalOptions
			' The dialog's label copies the batch file text shown on this form.
			frmBatchGlobalOptions.LabelXBatchFile.Text = TextBoxXBatchFile.Text
			frmBatchGlobalOptions.ShowDialog()
			' Disposing the default form instance means the next click builds a fresh dialog
			' rather than reusing the closed one.
			frmBatchGlobalOptions.Dispose()
			jnMutex.ShowBusyMessage = False
		Else
			MessageBox.Show(jnMutex.BusyMessage)
		End If

		jnMutex.ReleaseMutex()
		jnMutex = Nothing
	End Sub

	Private Sub ButtonItemConstant_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemConstant.Click
		Dim jnMutex As New jnClassMutex
		jnMutex._MutexName = gc_strMutexPrefix & gc_strBatchOperationGlobalConstants
		jnMutex._WaitTimeInSeconds = gc_lBatchOperationGlobalConstants
		Dim bHoldingMutex As Boolean

		bHoldingMutex = jnMutex.Wait()
		If bHoldingMutex = True Then
			frmConstants.Icon = My.Resources.IconConstants
			' The end-of-month value from this form seeds the dialog's numeric field.
			frmConstants.JSNumericUpDownXEndOfMonth.Text = JSTextBoxXEndOfMonth.Text
			frmConstants.Text = "Global" & " " & gc_strConstantsWord
			frmConstants.ShowDialog()
			frmConstants.Dispose()
			jnMutex.ShowBusyMessage = False
		Else
			MessageBox.Show(jnMutex.BusyMessage)
		End If

		jnMutex.ReleaseMutex()
		jnMutex = Nothing
	End Sub

End Class
