' Sets up the scheduler form and turns its scheduling inputs on or off based on the chosen
' schedule type, the on/off switch, and whether the Windows user name is "Guest". Each handler
' checks InvokeRequired and, off the UI thread, runs itself again on the form's thread through a
' delegate. Load centers and sizes the form and fills the time-group combo box. It then calls the
' switch handler to set the controls' starting state and resets bOneTime. Activated reads bOneTime
' so that in "Wizard" mode the wizard reports are filled only on the first activation after a
' load.
Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Declarations "
#End Region

#Region " Radio Button Monthly Checked Changed "

    Private Sub RadioButtonMonthly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' From another thread the handler runs itself again on the form's thread with the same
        ' sender and arguments, and does no UI work on the calling thread.
        If InvokeRequired Then
            Dim d As New SetCheckRadioButtonMonthlyCheckedChanged(AddressOf RadioButtonMonthly_CheckedChanged)
            Me.Invoke(d, New Object() {sender, e})
        Else
            ' When Monthly becomes unchecked this block does nothing, so the day checkboxes and
            ' week buttons keep whatever Enabled state they already had.
            If RadioButtonMonthly.Checked Then

                '-> Enable input controls to allow for Monthly scheduling
                CheckBoxMon.Enabled = True
                CheckBoxTues.Enabled = True
                CheckBoxWed.Enabled = True
                CheckBoxThurs.Enabled = True
                CheckBoxFri.Enabled = True
                CheckBoxSat.Enabled = True
                CheckBoxSun.Enabled = True
                RadioButtonFirst.Enabled = True

                ' Guest users may pick only the first week of the month. Second through Last stay
                ' disabled, which is why Load also checks First for a Guest.
                If Not (Environment.UserName = "Guest") Then
                    RadioButtonSecond.Enabled = True
                    RadioButtonThird.Enabled = True
                    RadioButtonFourth.Enabled = True
                    RadioButtonLast.Enabled = True
                Else
                    RadioButtonSecond.Enabled = False
                    RadioButtonThird.Enabled = False
                    RadioButtonFourth.Enabled = False
                    RadioButtonLast.Enabled = False
                End If

            End If

            '-> Disable certain date fields
            If Not (Environment.UserName = "Guest") Then
                DateTimePickerWeekly.Enabled = True
            Else
                DateTimePickerWeekly.Enabled = False
            End If
            DateTimePickerOnce.Enabled = False
        End If
    End Sub

#End Region

#Region " Radio Button Custom Checked Changed "

    Private Sub RadioButtonCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If InvokeRequired Then
            Dim param0 As New SetCheckRadioButtonCustomCheckedChanged(AddressOf RadioButtonCustom_CheckedChanged)
            Me.Invoke(param0, New Object() {sender, e})
        Else
            ' As with Monthly, unchecking Custom changes nothing here.
            If RadioButtonCustom.Checked Then
                ' For Guest only the custom inputs are enabled. The day, week and date-picker
                ' controls keep their current state, while the non-Guest branch disables them all
                ' first.
                If Environment.UserName = "Guest" Then
                    ComboBoxCustom.Enabled = True
                    TextBoxCustom.Enabled = True

                Else
                    DateTimePickerOnce.Enabled = False
                    DateTimePickerWeekly.Enabled = False

                    '-> Disable input controls to prohibit Monthly and Weekly scheduling
                    CheckBoxMon.Enabled = False
                    CheckBoxTues.Enabled = False
                    CheckBoxWed.Enabled = False
                    CheckBoxThurs.Enabled = False
                    CheckBoxFri.Enabled = False
                    CheckBoxSat.Enabled = False
                    CheckBoxSun.Enabled = False
                    RadioButtonFirst.Enabled = False
                    RadioButtonSecond.Enabled = False
                    RadioButtonThird.Enabled = False
                    RadioButtonFourth.Enabled = False
                    RadioButtonLast.Enabled = False

                    ComboBoxCustom.Enabled = True
                    TextBoxCustom.Enabled = True
                End If
            End If
        End If
    End Sub

#End Region

#Region " Enable/Disable Scheduling Controls "

    Private Sub SwitchButtonEnableDisable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If InvokeRequired Then
            Dim param0 As New SetSwitchButtonEnableDisableValueChanged(AddressOf SwitchButtonEnableDisable_ValueChanged)
            Me.Invoke(param0, New Object() {sender, e})
        Else
            ' Turning the switch on enables the path controls, time group and custom inputs, but
            ' not the day checkboxes, week buttons or date pickers; the schedule-type handlers
            ' enable those.
            If SwitchButtonEnableDisable.Value Then

                '-> Enable scheduling parameters
                LabelLogPath.Enabled = True
                ButtonLogPath.Enabled = True
                LabelBatchFilePath.Enabled = True
                ButtonBatchFile.Enabled = True
                cboSchedulerTimeGroup.Enabled = True
                ComboBoxCustom.Enabled = True
                TextBoxCustom.Enabled = True

            Else

                '-> Disable scheduling parameters
                LabelLogPath.Enabled = False
                ButtonLogPath.Enabled = False
                LabelBatchFilePath.Enabled = False
                ButtonBatchFile.Enabled = False

                CheckBoxMon.Enabled = False
                CheckBoxTues.Enabled = False
                CheckBoxWed.Enabled = False
                CheckBoxThurs.Enabled = False
                CheckBoxFri.Enabled = False
                CheckBoxSat.Enabled = False
                CheckBoxSun.Enabled = False
                ' Clearing these radio buttons leaves no Monthly, Weekly or week choice selected
                ' when the switch is turned back on.
                RadioButtonMonthly.Checked = False
                RadioButtonWeekly.Checked = False
                RadioButtonFirst.Checked = False
                RadioButtonSecond.Checked = False
                RadioButtonThird.Checked = False
                RadioButtonFourth.Checked = False
                RadioButtonLast.Checked = False

                DateTimePickerOnce.Enabled = False
                DateTimePickerWeekly.Enabled = False
                cboSchedulerTimeGroup.Enabled = False
                ComboBoxCustom.Enabled = False
                TextBoxCustom.Enabled = False
            End If
        End If

    End Sub

#End Region

#Region " Form Activated "

    Private Sub frmScheduler_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Trace.WriteLine("(" & CurrentPosition & ") Method Begin", "frmScheduler_Activated")
        Try

            ' In "Job" mode activation does nothing besides tracing.
            If gSchedulerMode = "Job" Then

            ElseIf gSchedulerMode = "Wizard" Then

                ' bOneTime limits report population to the first activation after Load resets it,
                ' so refocusing the form does not fill the list again. The returned Boolean is
                ' never checked.
                If Not bOneTime Then
                    Dim B As Boolean = PopulateWizardReports

                    bOneTime = True
                End If

            End If

            Trace.WriteLine("(" & CurrentPosition & ") Method Exit", "frmScheduler_Activated")
        Catch ex As Exception
            ' HandleException chooses the outcome. Throw rethrows the exception with its stack
            ' intact, while every other choice leaves quietly and skips the exit trace line inside
            ' the Try.
            Select Case HandleException(ex)
                Case ExceptionResult.Throw
                    Throw
                Case ExceptionResult.ExitFunction
                    Exit Sub
                Case ExceptionResult.ExitTry
                    Exit Try
                Case ExceptionResult.Continue
            End Select
        End Try
    End Sub

#End Region

#Region " Form Load "
    Private Sub frmScheduler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Trace.WriteLine("(" & CurrentPosition & ") Method Begin", "frmScheduler_Load")

        CenterForm(Me)
        CenterMainFormOnCurrentMonitor(Me)
        CenterSubFormOnSecondMonitor(Me)

        ' The time groups are loaded before the switch handler runs, so the combo box already
        ' holds its items when it is enabled or disabled.
        LoadScheduleTimeGroupComboBox(Me)
        SetFormSize(Me)

        ' Calling the switch handler directly with no sender applies the switch's current value to
        ' every scheduling control, so the form opens in a matching state.
        SwitchButtonEnableDisable_ValueChanged(Nothing, EventArgs.Empty)

        IdentifyOperatingSystem()

        ' Reset here so that the next Wizard-mode activation fills the reports again.
        bOneTime = False

        '-> Checks to determine whether a user is logged in as guest or not. 
        '-> If a user is logged in as Guest, it is stated as so on the Monthly Schedule and all the radio buttons are made non-clickable
        If Environment.UserName = "Guest" Then
            ' The Monthly handler is run directly to apply the Guest limits. It always disables
            ' both date pickers, but enables the day and First controls only if Monthly is already
            ' checked. First is then checked as the only week a Guest may choose.
            RadioButtonMonthly_CheckedChanged(Me, New EventArgs)
            RadioButtonFirst.Checked = True
        End If

        Trace.WriteLine("(" & CurrentPosition & ") Method Exit", "frmScheduler_Load")
    End Sub
#End Region

End Class
