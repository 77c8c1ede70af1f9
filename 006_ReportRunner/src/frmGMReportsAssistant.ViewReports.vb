' Runs up to two reports through jnCrystal from one click, one for each of two checkboxes, while a
' shared progress form counts through them. The handler first totals the sections that will run
' from the checkbox states and SettingsReader values. That total becomes the progress bar's
' Maximum, and the handler stops with an information message if the total is below a configured
' threshold. Each running section advances a step counter on the bar, pumps the message loop and
' calls ResetViewerSettingsForNextReport. It then fills the shared jnCrystal parameter fields,
' appends parameters 1 to 30 in order to jnCrystal.myParameterArrayList, sets the report file and
' viewer title, and calls RunReportAndOpenViewerWindow. The progress form is closed and disposed
' once both sections have been handled.
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmGMReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Events"

    ''' <summary>
    ''' Click handler for the view button. Both sections write into the same jnCrystal fields and
    ''' the same parameter list, so each section's RunReportAndOpenViewerWindow call finishes before
    ''' the next section starts refilling them.
    ''' </summary>
    Private Sub JnButtonView_Click(sender As Object, e As EventArgs)
        'Description: Run Report
        Dim vFormType As Integer = SettingsReader.GetFlag(15356)
        ' vFormState is the count of selected sections. It starts at a SettingsReader value, each
        ' matching checkbox adds an increment, and the final total becomes the bar's Maximum.
        Dim vFormState As Integer = SettingsReader.GetFlag(15360)

        ' The checkbox is turned into 1 or 0 and compared with a stored value, so SettingsReader
        ' decides which state counts, not the Checked property alone. This counting test reads a
        ' different flag from the test that later runs the section, so both must give the same
        ' answer for the bar total to match the reports actually run.
        If If(Me.CheckBoxReportsViewed.Checked, 1, 0) = SettingsReader.GetFlag(15364) Then
            ' The increment added here is also a SettingsReader value, so one section can weigh
            ' more than one unit in the total.
            vFormState += SettingsReader.GetFlag(15368)
        End If
        ' Same counting rule for the second checkbox, with its own comparison value and its own
        ' increment.
        If If(Me.CheckBoxBatchesProcessed.Checked, 1, 0) = SettingsReader.GetFlag(15372) Then
            vFormState += SettingsReader.GetFlag(15376)
        End If
        ' Below the threshold nothing is shown and no report runs; at or above it the progress
        ' form is prepared. For instance, if the base were 0, each increment 1 and the threshold
        ' 1, leaving both boxes in the non-counting state gives 0 and exits with the message.
        If vFormState >= SettingsReader.GetFlag(15380) Then
            ' Visibility and Enabled are nonzero tests on flags. Minimum and the starting Value
            ' are plain flag values, while Maximum is the computed total.
            My.Forms.frmProgress.ProgressBarItem1.Visible = SettingsReader.GetFlag(15384) <> 0
            My.Forms.frmProgress.ProgressBarItem1.Text = ResourceStrings.GetString(141204)
            My.Forms.frmProgress.ProgressBarItem1.Minimum = SettingsReader.GetFlag(15388)
            My.Forms.frmProgress.ProgressBarItem1.Value = SettingsReader.GetFlag(15392)
            ' Maximum takes the section total, and every later Value written is vFormType, so the
            ' step numbering and the total must count in the same units for the bar to fill
            ' sensibly.
            My.Forms.frmProgress.ProgressBarItem1.Maximum = vFormState
            My.Forms.frmProgress.Enabled = SettingsReader.GetFlag(15396) <> 0
            ' Show is non-modal, so this handler keeps running on the UI thread while the form is
            ' up. The form repaints only through the Refresh and DoEvents calls in each section.
            My.Forms.frmProgress.Show()
        Else
            ' Exit if this is not a saved report or an assigned report.
            jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(141211))
            ' Returning here leaves every jnCrystal field untouched and never shows the progress
            ' form, which is why this path skips the Close and Dispose at the end.
            Return
        End If

        ' Holds the bar's Maximum for the text line. Each section reads it back from the bar
        ' rather than from vFormState, though both hold the same total.
        Dim vRecordCount As Integer

        '----------------------------------------------
        If If(Me.CheckBoxReportsViewed.Checked, 1, 0) = SettingsReader.GetFlag(15400) Then
            ' Running test for the first section, read from its own flag. The step counter
            ' advances before the bar is updated, so this section shows the base plus one
            ' increment.
            vFormType += SettingsReader.GetFlag(15404)

            ' The label names the current section, while the bar text below gives the numeric
            ' position.
            My.Forms.frmProgress.LabelXProgress.Text = ResourceStrings.GetString(141296)

            ' vProgressBar refers to the same control as ProgressBarItem1, so setting its Text
            ' changes the bar on screen.
            Dim vProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim vStatusText As String = ResourceStrings.GetString(141353)
            Dim vFormTypeText As String = CStr(vFormType)
            Dim vSeparator As String = ResourceStrings.GetString(112649)
            vRecordCount = My.Forms.frmProgress.ProgressBarItem1.Maximum
            ' The text is the status prefix, the step number, a separator string and the total,
            ' joined with no spaces. Step 1 of 2 therefore renders as the prefix, then '1', then
            ' the separator, then '2'.
            vProgressBar.Text = vStatusText & vFormTypeText & vSeparator & CStr(vRecordCount)
            My.Forms.frmProgress.ProgressBarItem1.Value = vFormType
            ' The progress form's Enabled state is set again from its own flag before repainting.
            My.Forms.frmProgress.Enabled = SettingsReader.GetFlag(15408) <> 0
            My.Forms.frmProgress.Refresh()
            ' Refresh and DoEvents let the progress form paint its new text before the report call
            ' below takes over the UI thread.
            My.Application.DoEvents()
            ' Runs before any jnCrystal parameter is written for this section, so whatever it
            ' resets cannot wipe out the values set next.
            Me.ResetViewerSettingsForNextReport()

            ' Preset the Labels and Start a new Parameter Array
            jnCrystal.pCrystalParm1 = Me.MaskedTextBoxDateFrom.Text
            ' Parameters 1 and 2 start as the raw text of the two masked date boxes. In this
            ' section only these two are filled from the form; parameters 3 to 30 go into the list
            ' as jnCrystal already holds them.
            jnCrystal.pCrystalParm2 = Me.MaskedTextBoxDateTo.Text

            ' Check the Conditions
            Dim vParm1Test As String = Strings.Left(jnFunctions.jnParseField(jnCrystal.pCrystalParm1, SettingsReader.GetFlag(15412), ResourceStrings.GetString(8566)), SettingsReader.GetFlag(15416))
            ' The test value is taken from parameter 1 through jnParseField and then trimmed
            ' or cut by Left. A Compare result of 0 counts as a match, and each
            ' comparison takes its own case or option flag.
            If CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141376), SettingsReader.GetFlag(15420) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141381), SettingsReader.GetFlag(15424) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141386), SettingsReader.GetFlag(15428) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141391), SettingsReader.GetFlag(15432) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141396), SettingsReader.GetFlag(15436) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141401), SettingsReader.GetFlag(15440) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141406), SettingsReader.GetFlag(15444) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141411), SettingsReader.GetFlag(15448) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141416), SettingsReader.GetFlag(15452) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141421), SettingsReader.GetFlag(15456) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141426), SettingsReader.GetFlag(15460) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141431), SettingsReader.GetFlag(15464) <> 0) = 0 Then
                ' Any match in this first group of twelve strings appends one suffix. Because of
                ' the ElseIf, the second group is tried only when none of the first matched, so at
                ' most one suffix is added.
                jnCrystal.pCrystalParm1 = jnCrystal.pCrystalParm1 & ResourceStrings.GetString(141436)
            ElseIf CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141443), SettingsReader.GetFlag(15468) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(31386), SettingsReader.GetFlag(15472) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141448), SettingsReader.GetFlag(15476) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141453), SettingsReader.GetFlag(15480) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141458), SettingsReader.GetFlag(15484) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141463), SettingsReader.GetFlag(15488) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141468), SettingsReader.GetFlag(15492) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141473), SettingsReader.GetFlag(15496) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141478), SettingsReader.GetFlag(15500) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141483), SettingsReader.GetFlag(15504) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141488), SettingsReader.GetFlag(15508) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141493), SettingsReader.GetFlag(15512) <> 0) = 0 Then
                ' A match in the second group of twelve appends a different suffix. With no match
                ' in either group, parameter 1 keeps the plain date-box text.
                jnCrystal.pCrystalParm1 = jnCrystal.pCrystalParm1 & ResourceStrings.GetString(141498)
            End If

            ' Check the Conditions
            Dim vParm2Test As String = Strings.Left(jnFunctions.jnParseField(jnCrystal.pCrystalParm2, SettingsReader.GetFlag(15516), ResourceStrings.GetString(8566)), SettingsReader.GetFlag(15520))
            ' Parameter 2 goes through the same two groups of twelve strings, but its parse
            ' position, length and case flags are read separately from parameter 1's, so the two
            ' dates can be tested differently.
            If CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141376), SettingsReader.GetFlag(15524) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141381), SettingsReader.GetFlag(15528) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141386), SettingsReader.GetFlag(15532) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141391), SettingsReader.GetFlag(15536) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141396), SettingsReader.GetFlag(15540) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141401), SettingsReader.GetFlag(15544) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141406), SettingsReader.GetFlag(15548) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141411), SettingsReader.GetFlag(15552) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141416), SettingsReader.GetFlag(15556) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141421), SettingsReader.GetFlag(15560) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141426), SettingsReader.GetFlag(15564) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141431), SettingsReader.GetFlag(15568) <> 0) = 0 Then
                ' Same first-group suffix as parameter 1, appended to parameter 2 instead.
                jnCrystal.pCrystalParm2 = jnCrystal.pCrystalParm2 & ResourceStrings.GetString(141436)
            ElseIf CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141443), SettingsReader.GetFlag(15572) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(31386), SettingsReader.GetFlag(15576) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141448), SettingsReader.GetFlag(15580) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141453), SettingsReader.GetFlag(15584) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141458), SettingsReader.GetFlag(15588) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141463), SettingsReader.GetFlag(15592) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141468), SettingsReader.GetFlag(15596) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141473), SettingsReader.GetFlag(15600) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141478), SettingsReader.GetFlag(15604) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141483), SettingsReader.GetFlag(15608) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141488), SettingsReader.GetFlag(15612) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141493), SettingsReader.GetFlag(15616) <> 0) = 0 Then
                ' Second-group suffix for parameter 2; no match in either group leaves its date
                ' text unchanged.
                jnCrystal.pCrystalParm2 = jnCrystal.pCrystalParm2 & ResourceStrings.GetString(141498)
            End If

            ' Add the Parameter Array to Array List
            Dim vArrayPos1 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm1)
            ' ArrayList.Add returns the index it used, so each value's position equals the count
            ' the list held before it. The list is positional, so parameters must stay in 1 to 30
            ' order; inserting or dropping one Add shifts every later value.
            Dim vArrayPos2 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm2)
            Dim vArrayPos3 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm3)
            Dim vArrayPos4 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm4)
            Dim vArrayPos5 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm5)
            Dim vArrayPos6 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm6)
            Dim vArrayPos7 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm7)
            Dim vArrayPos8 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm8)
            Dim vArrayPos9 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm9)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm10)
            Dim vArrayPos11 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm11)
            Dim vArrayPos12 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm12)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm13)
            Dim vArrayPos14 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm14)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm15)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm16)
            Dim vArrayPos17 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm17)
            Dim vArrayPos18 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm18)
            Dim vArrayPos19 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm19)
            Dim vArrayPos20 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm20)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm21)
            Dim vArrayPos22 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm22)
            Dim vArrayPos23 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm23)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm24)
            Dim vArrayPos25 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm25)
            Dim vArrayPos26 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm26)
            Dim vArrayPos27 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm27)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm28)
            Dim vArrayPos29 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm29)
            ' After this Add the section's thirty values sit after anything the list held before.
            ' The report path below is gAppFolder joined directly to a resource string, so one of
            ' the two must supply the path separator.
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm30)

            ' Set the Report
            jnCrystal.pCrystalFileName = My.Application.gAppFolder & ResourceStrings.GetString(141505)

            ' Set window Title default
            jnCrystal.pCrystalWindowTitle = ResourceStrings.GetString(141608)

            ' Open the Report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If

        '----------------------------------------------
        If If(Me.CheckBoxBatchesProcessed.Checked, 1, 0) = SettingsReader.GetFlag(15620) Then
            ' Running test for the second section. Its increment goes on top of whatever the first
            ' section added, so if both ran from a base of 0 with increments of 1, the bar would
            ' show step 1 and then step 2.
            vFormType += SettingsReader.GetFlag(15624)

            ' A different label text marks the second section, and the bar text is rebuilt the
            ' same way as in the first section.
            My.Forms.frmProgress.LabelXProgress.Text = ResourceStrings.GetString(141711)

            Dim vProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX = My.Forms.frmProgress.ProgressBarItem1
            Dim vStatusText As String = ResourceStrings.GetString(141353)
            Dim vFormTypeText As String = CStr(vFormType)
            Dim vSeparator As String = ResourceStrings.GetString(112649)
            ' Maximum still holds the total set before either section began, so both sections show
            ' the same denominator.
            vRecordCount = My.Forms.frmProgress.ProgressBarItem1.Maximum
            vProgressBar.Text = vStatusText & vFormTypeText & vSeparator & CStr(vRecordCount)
            ' Value moves to the new step, and the repaint calls below make it visible before the
            ' second report runs.
            My.Forms.frmProgress.ProgressBarItem1.Value = vFormType
            My.Forms.frmProgress.Enabled = SettingsReader.GetFlag(15628) <> 0
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()
            ' Called again before the second section writes into the shared jnCrystal fields,
            ' keeping the same reset-then-fill order as the first section.
            Me.ResetViewerSettingsForNextReport()

            ' Preset the Labels and Start a new Parameter Array
            jnCrystal.pCrystalParm1 = Me.MaskedTextBoxDateFrom.Text
            ' The date texts are read again from the boxes, so a suffix added in the first section
            ' does not carry over into these two parameters.
            jnCrystal.pCrystalParm2 = Me.MaskedTextBoxDateTo.Text

            ' Check the Conditions
            Dim vParm1Test As String = Strings.Left(jnFunctions.jnParseField(jnCrystal.pCrystalParm1, SettingsReader.GetFlag(15632), ResourceStrings.GetString(8566)), SettingsReader.GetFlag(15636))
            ' Same two-group suffix test as in the first section. Every position, length and case
            ' flag here comes from its own SettingsReader entry, so the two sections can be tuned
            ' apart.
            If CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141376), SettingsReader.GetFlag(15640) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141381), SettingsReader.GetFlag(15644) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141386), SettingsReader.GetFlag(15648) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141391), SettingsReader.GetFlag(15652) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141396), SettingsReader.GetFlag(15656) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141401), SettingsReader.GetFlag(15660) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141406), SettingsReader.GetFlag(15664) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141411), SettingsReader.GetFlag(15668) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141416), SettingsReader.GetFlag(15672) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141421), SettingsReader.GetFlag(15676) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141426), SettingsReader.GetFlag(15680) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141431), SettingsReader.GetFlag(15684) <> 0) = 0 Then
                jnCrystal.pCrystalParm1 = jnCrystal.pCrystalParm1 & ResourceStrings.GetString(141436)
            ElseIf CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141443), SettingsReader.GetFlag(15688) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(31386), SettingsReader.GetFlag(15692) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141448), SettingsReader.GetFlag(15696) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141453), SettingsReader.GetFlag(15700) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141458), SettingsReader.GetFlag(15704) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141463), SettingsReader.GetFlag(15708) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141468), SettingsReader.GetFlag(15712) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141473), SettingsReader.GetFlag(15716) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141478), SettingsReader.GetFlag(15720) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141483), SettingsReader.GetFlag(15724) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141488), SettingsReader.GetFlag(15728) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm1Test, ResourceStrings.GetString(141493), SettingsReader.GetFlag(15732) <> 0) = 0 Then
                ' Second-group suffix for parameter 1 in this section; the ElseIf again allows at
                ' most one of the two suffixes.
                jnCrystal.pCrystalParm1 = jnCrystal.pCrystalParm1 & ResourceStrings.GetString(141498)
            End If

            ' Check the Conditions
            Dim vParm2Test As String = Strings.Left(jnFunctions.jnParseField(jnCrystal.pCrystalParm2, SettingsReader.GetFlag(15736), ResourceStrings.GetString(8566)), SettingsReader.GetFlag(15740))
            ' Parameter 2 test for the second section, using its own flags.
            If CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141376), SettingsReader.GetFlag(15744) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141381), SettingsReader.GetFlag(15748) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141386), SettingsReader.GetFlag(15752) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141391), SettingsReader.GetFlag(15756) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141396), SettingsReader.GetFlag(15760) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141401), SettingsReader.GetFlag(15764) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141406), SettingsReader.GetFlag(15768) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141411), SettingsReader.GetFlag(15772) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141416), SettingsReader.GetFlag(15776) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141421), SettingsReader.GetFlag(15780) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141426), SettingsReader.GetFlag(15784) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141431), SettingsReader.GetFlag(15788) <> 0) = 0 Then
                jnCrystal.pCrystalParm2 = jnCrystal.pCrystalParm2 & ResourceStrings.GetString(141436)
            ElseIf CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141443), SettingsReader.GetFlag(15792) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(31386), SettingsReader.GetFlag(15796) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141448), SettingsReader.GetFlag(15800) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141453), SettingsReader.GetFlag(15804) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141458), SettingsReader.GetFlag(15808) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141463), SettingsReader.GetFlag(15812) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141468), SettingsReader.GetFlag(15816) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141473), SettingsReader.GetFlag(15820) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141478), SettingsReader.GetFlag(15824) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141483), SettingsReader.GetFlag(15828) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141488), SettingsReader.GetFlag(15832) <> 0) = 0 OrElse
               CompilerServices.Operators.CompareString(vParm2Test, ResourceStrings.GetString(141493), SettingsReader.GetFlag(15836) <> 0) = 0 Then
                jnCrystal.pCrystalParm2 = jnCrystal.pCrystalParm2 & ResourceStrings.GetString(141498)
            End If

            ' Parameters 3 and 4 are picked from three resource strings. The six buttons each set
            ' a different ordered pair of two distinct strings, covering all six orderings.
            If Me.RadioButtonReportDate.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141762)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141773)
            End If
            If Me.RadioButtonReportUser.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141762)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141106)
            End If
            If Me.RadioButtonDateReport.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141773)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141762)
            End If
            ' These are separate If blocks, not ElseIf, so if more than one button read as
            ' checked, the last one tested would win. If none is checked, parameters 3 and 4 keep
            ' the values jnCrystal held beforehand.
            If Me.RadioButtonDateUser.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141773)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141106)
            End If
            If Me.RadioButtonUserReport.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141106)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141762)
            End If
            ' Last of the six. This button yields strings 141106 then 141773, the reverse of the
            ' pair set for RadioButtonDateUser.
            If Me.RadioButtonUserDate.Checked Then
                jnCrystal.pCrystalParm3 = ResourceStrings.GetString(141106)
                jnCrystal.pCrystalParm4 = ResourceStrings.GetString(141773)
            End If

            ' Add the Parameter Array to Array List
            Dim vArrayPos1 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm1)
            Dim vArrayPos2 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm2)
            ' Parameters 3 and 4 now carry the radio choice, and they land in positions 3 and 4
            ' only because they are appended third and fourth.
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm3)
            Dim vArrayPos4 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm4)
            Dim vArrayPos5 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm5)
            Dim vArrayPos6 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm6)
            Dim vArrayPos7 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm7)
            Dim vArrayPos8 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm8)
            Dim vArrayPos9 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm9)
            Dim vArrayPos10 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm10)
            Dim vArrayPos11 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm11)
            Dim vArrayPos12 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm12)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm13)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm14)
            Dim vArrayPos15 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm15)
            Dim vArrayPos16 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm16)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm17)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm18)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm19)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm20)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm21)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm22)
            Dim vArrayPos23 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm23)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm24)
            jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm25)
            Dim vArrayPos26 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm26)
            Dim vArrayPos27 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm27)
            Dim vArrayPos28 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm28)
            Dim vArrayPos29 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm29)
            ' Thirtieth value appended. The second report's file and window title are then set the
            ' same way as in the first section, using their own resource strings.
            Dim vArrayPos30 As Integer = jnCrystal.myParameterArrayList.Add(jnCrystal.pCrystalParm30)

            'Report Name
            jnCrystal.pCrystalFileName = My.Application.gAppFolder & ResourceStrings.GetString(141784)

            ' Set window Title default
            jnCrystal.pCrystalWindowTitle = ResourceStrings.GetString(141881)

            ' Open the Report
            jnCrystal.RunReportAndOpenViewerWindow()
        End If
        '-------------

        My.Forms.frmProgress.Close()
        ' Close and Dispose run after both sections have returned from
        ' RunReportAndOpenViewerWindow, so the progress form stays up for the whole run. After
        ' Dispose, the next access to My.Forms.frmProgress yields a fresh instance.
        My.Forms.frmProgress.Dispose()
    End Sub

#End Region

End Class
