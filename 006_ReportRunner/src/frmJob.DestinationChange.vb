Imports System.Data.SqlClient

Imports System.Text
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports Newtonsoft.Json
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32.TaskScheduler 'Required for jobscheduler
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "EventHandlers"

    ''' <summary>
    ''' Rebuilds the job options each time the destination changes. It first resets shared controls,
    ''' then applies the layout for the chosen destination, and refuses destinations that
    ''' gBatchLicenseEdition or gIsSMSAuthorized do not allow.
    ''' </summary>
    Private Sub ComboBoxDestination_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDestination.SelectedValueChanged
        ' The assignments from here down to the destination tests run on every call, so each
        ' branch starts from the same baseline and only sets what differs. Each flag is compared
        ' with zero, so any nonzero value means visible or enabled. Controls a branch leaves alone
        ' keep these values, and the branch for the 420975 string keeps all of them.
        Me.LabelNetworkWarning.Visible = IntConstants.GetFlag(107808) <> 0
        Me.ComboBoxOutputFormat.Enabled = IntConstants.GetFlag(107812) <> 0
        Me.JnButtonAttach.Enabled = IntConstants.GetFlag(107816) <> 0
        Me.JnButtonBrowseDest.Enabled = IntConstants.GetFlag(107820) <> 0
        ' SelectedIndex is -1 when nothing is chosen. This comparison guards the lookup below,
        ' which indexes ReportRunner.jnCrystalFormatTypes by SelectedIndex directly.
        If Me.ComboBoxOutputFormat.SelectedIndex > IntConstants.GetFlag(107824) Then
            ' The format name is built into a value whose type name is compared. Only a match with
            ' the expected string, together with the destination test below, changes
            ' ComboBoxOutputFormat.
            If InStr(StringResources.GetString(432693), LCase(Strings.Left(ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Name & StringResources.GetString(214256), IntConstants.GetFlag(107828))), CompareMethod.Text) > 0 Then
                ' CompareString returns 0 only on a match, and a nonzero flag in its last argument
                ' makes the compare ignore case. The format text is replaced only when the
                ' destination differs from the 418604 string, the same string the third
                ' destination branch tests.
                If CompilerServices.Operators.CompareString(Me.ComboBoxDestination.Text, StringResources.GetString(418604), IntConstants.GetFlag(107832) <> 0) <> 0 Then
                    Me.ComboBoxOutputFormat.Text = StringResources.GetString(214276)
                End If
            End If
        End If
        ' CheckBoxNotification visibility is reset here, but JnButtonFTPOrSharepointOrTwitterTest
        ' visibility is not. A branch that does not set the test button leaves it as the previous
        ' destination left it.
        Me.CheckBoxNotification.Visible = IntConstants.GetFlag(107836) <> 0
        Me.JnButtonCreateToken.Visible = IntConstants.GetFlag(107840) <> 0
        Me.JnButtonChooseJSON.Visible = IntConstants.GetFlag(107844) <> 0
        Me.JnLabelFTPPassword.Visible = IntConstants.GetFlag(107848) <> 0
        Me.TextBoxFTPOrSharepointPassword.Visible = IntConstants.GetFlag(107852) <> 0
        ' This visibility does not come from a flag. It follows the state that CheckedStateReader
        ' reads from the control JobNotificationCheckBox returns for this form. Most branches
        ' repeat this line after they set CheckBoxNotification.Visible.
        Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
        ' These six assignments put the directory and ID boxes back in their default places. Only
        ' the branch for the 418471 string moves them elsewhere, so switching away from that
        ' destination restores the layout here.
        Me.TextBoxFTPOrSharepointDirectory.Left = IntConstants.GetFlag(107856)
        Me.TextBoxFTPOrSharepointDirectory.Top = IntConstants.GetFlag(107860)
        Me.TextBoxFTPOrSharepointDirectory.Height = IntConstants.GetFlag(107864)
        Me.TextBoxFTPOrSharepointID.Left = IntConstants.GetFlag(107868)
        Me.TextBoxFTPOrSharepointID.Top = IntConstants.GetFlag(107872)
        Me.TextBoxFTPOrSharepointID.Height = IntConstants.GetFlag(107876)

        ' Only the branch tests use this copy. The change checks and the final SharePointCookie
        ' assignment read ComboBoxDestination.Text again.
        Dim strDestination As String = Me.ComboBoxDestination.Text
        ' The first matching comparison wins, so the order of these tests decides which branch
        ' handles a value.
        If CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(420692), IntConstants.GetFlag(107880) <> 0) = 0 Then
            ' The name that Marker0202.GetTypeName returns for gBatchLicenseEdition is compared
            ' with a resource string, and here equality refuses the destination. The message is
            ' shown, SelectedIndexSetter.Apply is given the destination list and a flag index, and
            ' Exit Sub skips the layout and the SharePointCookie update at the end.
            If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder1208.Current().gBatchLicenseEdition), StringResources.GetString(253323), IntConstants.GetFlag(107884) <> 0) = 0 Then
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(435044))
                SelectedIndexSetter.Apply(DestinationListAccess.GetControl(Me), IntConstants.GetFlag(107888))
                Exit Sub
            End If
            ' From here the first destination shows its own buttons. The test button is placed at
            ' iButtonSaveFTPTwitterButtonStart, the field used by each branch that sets its Top,
            ' so its position does not depend on the previous destination.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(107892) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(107896) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(107900) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(107904) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(107908) <> 0
            ' The output format is forced to a fixed index, and its Enabled state comes from a
            ' flag. Both override the reset at the top and the format check above, because they
            ' run later.
            Me.ComboBoxOutputFormat.SelectedIndex = IntConstants.GetFlag(107912)
            Me.ComboBoxOutputFormat.Enabled = IntConstants.GetFlag(107916) <> 0
            ' The item is added only when the destination differs from the remembered one.
            ' Reselecting the same destination leaves TextBoxDestinationWhere untouched.
            If CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(107920) <> 0) <> 0 Then
                Me.TextBoxDestinationWhere.Text = StringResources.GetString(435139)
            End If
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(107924) <> 0
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(435158)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(107928) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(107932) <> 0
            ' The flag is cast straight to the CheckState enumeration, so a value of 0, 1 or 2
            ' gives Unchecked, Checked or Indeterminate. The archive box gets that state before
            ' its Enabled flag is applied on the next line.
            CheckStateSetter.Apply(ArchiveOutputCheckAccess.GetControl(Me), CType(IntConstants.GetFlag(107936), CheckState))
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(107940) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(107944) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(107948) <> 0
            ' Both sides are lower-cased and compared for equality, so the box is cleared only
            ' when it holds exactly the 435245 text. The branches for the 418450 and 418471
            ' strings put that text in front of the box's contents. If they left the box holding
            ' only that text, it is cleared here. If more text follows it, the box is kept as is.
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(107952) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(420425), IntConstants.GetFlag(107956) <> 0) = 0 Then
            ' This branch mirrors the first one for the buttons and the test button. It never
            ' touches ComboBoxOutputFormat, so the format keeps the reset Enabled flag and
            ' whatever the format check at the top chose.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(107960) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(107964) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(107968) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(107972) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            ' On a real change of destination, an empty item is added and EventRelay is raised.
            ' When the destination is unchanged, neither happens.
            If CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(107976) <> 0) <> 0 Then
                Me.TextBoxDestinationWhere.Text = ""
                EventRelay.Raise(Me, Me, Nothing)
            End If
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(107980) <> 0
            Me.JnButtonBrowseDest.Enabled = IntConstants.GetFlag(107984) <> 0
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(107988) <> 0
            ' The fallback Else branch at the end uses the same 412345 caption.
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(412345)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(107992) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(107996) <> 0
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108000) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108004) <> 0
            ' This branch alone shows or hides JnButtonInstances from the selected template's
            ' bShowInstanceButton. The other branches use a fixed flag.
            If My.Forms.frmMAINBatch.bShowInstanceButton Then
                Me.JnButtonInstances.Visible = IntConstants.GetFlag(108008) <> 0
            Else
                Me.JnButtonInstances.Visible = IntConstants.GetFlag(108012) <> 0
            End If
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108016) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(418604), IntConstants.GetFlag(108020) <> 0) = 0 Then
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108024) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108028) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108032) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108036) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            ' This Enabled value is provisional. The intOption logic below sets
            ' TextBoxDestinationWhere.Enabled again on both of its paths.
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108040) <> 0
            ' This call runs before the change check and the item additions below, so anything it
            ' sets on the form is in place first.
            Me.PerformLayout()
            ' Comparison operators bind tighter than And, so these are two tests joined by an And
            ' that does not short-circuit. CompareString gives -1, 0 or 1. After CLng and the
            ' mask, -1 becomes 4294967295, so a remembered destination that sorts before the
            ' current one counts as larger than any small flag, while 1 and 0 are unchanged. The
            ' second test turns "SharePointCookie contains the 420752 string" into 1 or 0 and
            ' compares that with a flag.
            If (CLng(CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(108044) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108048)) And &HFFFFFFFFL) And If((InStr(LCase(SharePointCookie), LCase(StringResources.GetString(420752)), CompareMethod.Text) > 0), 1, 0) = IntConstants.GetFlag(108052) Then
                Me.TextBoxDestinationWhere.Text = ""
            End If
            ' Or is not OrElse, so GetItem on the template list box runs even when the length test
            ' alone is already true. Any failure there surfaces even if the first operand decides
            ' the result.
            If Len(ObjectTextConverter.Convert(strBurstRSFile)) > IntConstants.GetFlag(108056) Or My.Forms.frmMAINBatch.intOption = IntConstants.GetFlag(108060) Then
                ' The intOption test picks which of two items goes into TextBoxDestinationWhere, then
                ' both paths apply the same three enable calls below.
                If My.Forms.frmMAINBatch.intOption = IntConstants.GetFlag(108064) Then
                    Me.TextBoxDestinationWhere.Text = StringResources.GetString(435258)
                Else
                    Me.TextBoxDestinationWhere.Text = StringResources.GetString(435351)
                End If
                ' These three flags apply only when TextBoxDestinationWhere was filled from a
                ' resource. On the Else path only the text box's Enabled state changes, so
                ' JnButtonAttach and JnButtonBrowseDest keep the Enabled values from the reset at
                ' the top.
                Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108068) <> 0
                Me.JnButtonAttach.Enabled = IntConstants.GetFlag(108072) <> 0
                Me.JnButtonBrowseDest.Enabled = IntConstants.GetFlag(108076) <> 0
            Else
                Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108080) <> 0
            End If
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108084) <> 0
            ' The formatted result is compared with an empty string. An empty result selects one
            ' caption for JnLabelDestinationWhere, and anything else selects the other.
            If CompilerServices.Operators.CompareString(Replace(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(7014), StringResources.GetString(435460))), StringResources.GetString(573), ""), "", IntConstants.GetFlag(108088) <> 0) = 0 Then
                Me.JnLabelDestinationWhere.Text = StringResources.GetString(435509)
            Else
                Me.JnLabelDestinationWhere.Text = StringResources.GetString(435588)
            End If
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108092) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108096) <> 0
            ' The same cast as in the first branch gives the archive box a fixed CheckState. The
            ' next destination branch does not do this.
            CheckStateSetter.Apply(ArchiveOutputCheckAccess.GetControl(Me), CType(IntConstants.GetFlag(108100), CheckState))
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108104) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108108) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108112) <> 0
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108116) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(420752), IntConstants.GetFlag(108120) <> 0) = 0 Then
            ' This branch repeats the previous one with three differences. It has no early
            ' TextBoxDestinationWhere.Enabled reset, no PerformLayout call and no CheckStateSetter
            ' call, so the archive check box keeps whatever state it had.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108124) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108128) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108132) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108136) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            ' This is the same two-part test as in the previous branch, but here the 420752 string
            ' is this branch's own destination. The second part therefore asks whether the
            ' remembered destination contains the one now selected.
            If (CLng(CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(108140) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108144)) And &HFFFFFFFFL) And If((InStr(LCase(SharePointCookie), LCase(StringResources.GetString(420752)), CompareMethod.Text) > 0), 1, 0) = IntConstants.GetFlag(108148) Then
                Me.TextBoxDestinationWhere.Text = ""
            End If
            ' As in the previous branch, Or evaluates both sides, so frmMAINBatch.intOption is
            ' read even when the length test alone already decides.
            If Len(ObjectTextConverter.Convert(strBurstRSFile)) > IntConstants.GetFlag(108152) Or My.Forms.frmMAINBatch.intOption = IntConstants.GetFlag(108156) Then
                If My.Forms.frmMAINBatch.intOption = IntConstants.GetFlag(108160) Then
                    Me.TextBoxDestinationWhere.Text = StringResources.GetString(435258)
                Else
                    Me.TextBoxDestinationWhere.Text = StringResources.GetString(435351)
                End If
                Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108164) <> 0
                Me.JnButtonAttach.Enabled = IntConstants.GetFlag(108168) <> 0
                Me.JnButtonBrowseDest.Enabled = IntConstants.GetFlag(108172) <> 0
            Else
                Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108176) <> 0
            End If
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108180) <> 0
            If CompilerServices.Operators.CompareString(Replace(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(7014), StringResources.GetString(435460))), StringResources.GetString(573), ""), "", IntConstants.GetFlag(108184) <> 0) = 0 Then
                Me.JnLabelDestinationWhere.Text = StringResources.GetString(435509)
            Else
                Me.JnLabelDestinationWhere.Text = StringResources.GetString(435588)
            End If
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108188) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108192) <> 0
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108196) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108200) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108204) <> 0
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108208) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(113550), IntConstants.GetFlag(108212) <> 0) = 0 Then
            ' Neither this branch nor the next two set the text or Enabled state of
            ' TextBoxDestinationWhere. The box keeps whatever the previous destination left in it.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108216) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108220) <> 0
            ' This branch and the next two set their own texts on the same four controls, so
            ' switching between them always overwrites the previous texts.
            Me.JnLabelFTPIPAddress.Text = StringResources.GetString(435665)
            Me.JnLabelFTPDirectory.Text = StringResources.GetString(435698)
            Me.JnLabelFTPID.Text = StringResources.GetString(5666)
            Me.JnLabelFTPPassword.Text = StringResources.GetString(9164)
            ' Only the address box height is set here. The ID and directory boxes stay at the
            ' reset positions from the top of the handler.
            Me.TextBoxFTPOrSharepointAddress.Height = IntConstants.GetFlag(108224)
            Me.JnLabelv20.Visible = IntConstants.GetFlag(108228) <> 0
            Me.LabelXHelpURL.Visible = IntConstants.GetFlag(108232) <> 0
            ' LabelXHelpURL takes the current text of JnLabelFTPOptions, and only this branch sets
            ' it. The next two branches may show the label with whatever text it last received.
            Me.LabelXHelpURL.Text = Me.JnLabelFTPOptions.Text
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108236) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            ' Each of these three branches sets the test button caption itself. The next two share
            ' the 435869 caption.
            Me.JnButtonFTPOrSharepointOrTwitterTest.Text = StringResources.GetString(435717)
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108240) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108244) <> 0
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(435752)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108248) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108252) <> 0
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108256) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108260) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108264) <> 0
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108268) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(418450), IntConstants.GetFlag(108272) <> 0) = 0 Then
            ' Neither this branch nor the previous one sets JnLabelFTPPassword or
            ' TextBoxFTPOrSharepointPassword, so both keep the visibility flags from the reset at
            ' the top.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108276) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108280) <> 0
            Me.JnLabelFTPIPAddress.Text = StringResources.GetString(435829)
            Me.JnLabelFTPDirectory.Text = StringResources.GetString(435846)
            Me.JnLabelFTPID.Text = StringResources.GetString(5666)
            Me.JnLabelFTPPassword.Text = StringResources.GetString(9164)
            Me.TextBoxFTPOrSharepointAddress.Height = IntConstants.GetFlag(108284)
            Me.JnLabelv20.Visible = IntConstants.GetFlag(108288) <> 0
            Me.LabelXHelpURL.Visible = IntConstants.GetFlag(108292) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108296) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Text = StringResources.GetString(435869)
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108300) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108304) <> 0
            ' The next branch uses the same 435918 caption.
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(435918)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108308) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108312) <> 0
            ' Unlike the other branches, when the count does not match, this adds a value built
            ' from the resource string and the current item count of TextBoxCharDelimiterSheetName.
            If Not (InStr(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), CompareMethod.Text) > 0) Then
                ' InStr searches anywhere in the lower-cased text, so the prefix is added only
                ' when it appears nowhere in it. For example, "abc" becomes the 435245 string
                ' followed by "abc". Selecting this destination again does not add the prefix a
                ' second time.
                Me.TextBoxCharDelimiterSheetName.Text = StringResources.GetString(435245) & Me.TextBoxCharDelimiterSheetName.Text
            End If
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108316) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108320) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108324) <> 0
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(418471), IntConstants.GetFlag(108328) <> 0) = 0 Then
            ' Only this branch shows the password fields again and moves the ID and directory
            ' boxes with its own Left, Top and Height flags. It is also the only branch that sets
            ' JnButtonCreateToken and JnButtonChooseJSON visibility away from the reset flags.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108332) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108336) <> 0
            Me.JnLabelFTPIPAddress.Text = StringResources.GetString(436009)
            Me.JnLabelFTPDirectory.Text = StringResources.GetString(436018)
            Me.JnLabelFTPID.Text = StringResources.GetString(332229)
            Me.JnLabelFTPPassword.Text = StringResources.GetString(436029)
            Me.TextBoxFTPOrSharepointAddress.Height = IntConstants.GetFlag(108340)
            Me.JnLabelv20.Visible = IntConstants.GetFlag(108344) <> 0
            Me.LabelXHelpURL.Visible = IntConstants.GetFlag(108348) <> 0
            Me.JnLabelFTPPassword.Visible = IntConstants.GetFlag(108352) <> 0
            Me.TextBoxFTPOrSharepointPassword.Visible = IntConstants.GetFlag(108356) <> 0
            Me.TextBoxFTPOrSharepointID.Left = IntConstants.GetFlag(108360)
            Me.TextBoxFTPOrSharepointID.Top = IntConstants.GetFlag(108364)
            Me.TextBoxFTPOrSharepointID.Height = IntConstants.GetFlag(108368)
            Me.TextBoxFTPOrSharepointDirectory.Left = IntConstants.GetFlag(108372)
            Me.TextBoxFTPOrSharepointDirectory.Top = IntConstants.GetFlag(108376)
            Me.TextBoxFTPOrSharepointDirectory.Height = IntConstants.GetFlag(108380)
            Me.JnButtonCreateToken.Visible = IntConstants.GetFlag(108384) <> 0
            Me.JnButtonChooseJSON.Visible = IntConstants.GetFlag(108388) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108392) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            Me.JnButtonFTPOrSharepointOrTwitterTest.Text = StringResources.GetString(435869)
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108396) <> 0
            Me.JnButtonFTPOrSharepointOrTwitterTest.Top = iButtonSaveFTPTwitterButtonStart
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108400) <> 0
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(435918)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108404) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108408) <> 0
            ' This is the same prefix rule as in the previous branch, so switching between these
            ' two destinations keeps a single prefix.
            If Not (InStr(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), CompareMethod.Text) > 0) Then
                Me.TextBoxCharDelimiterSheetName.Text = StringResources.GetString(435245) & Me.TextBoxCharDelimiterSheetName.Text
            End If
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108412) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108416) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108420) <> 0
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(420707), IntConstants.GetFlag(108424) <> 0) = 0 Then
            ' This destination is always refused. The combo is set back and the remembered value
            ' is not updated.
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(436046))
            SelectedIndexSetter.Apply(DestinationListAccess.GetControl(Me), IntConstants.GetFlag(108428))
            Exit Sub
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(7886), IntConstants.GetFlag(108432) <> 0) = 0 Then
            ' Two gates are checked in order: gBatchLicenseEdition first, then gIsSMSAuthorized.
            ' When both fail, only the first message is shown.
            If Not Sentinel85.AreEqual(Marker0202.GetTypeByName(StringResources.GetString(436192)), Marker0202.GetTypeName(InstanceHolder1208.Current().gBatchLicenseEdition)) Then
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(436227))
                SelectedIndexSetter.Apply(DestinationListAccess.GetControl(Me), IntConstants.GetFlag(108436))
                Exit Sub
            End If
            ' gIsSMSAuthorized is read from My.Application. When it is False, the same refusal
            ' steps run with their own message and index flag, and SharePointCookie again stays
            ' unchanged.
            If Not My.Application.gIsSMSAuthorized Then
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(436591))
                SelectedIndexSetter.Apply(DestinationListAccess.GetControl(Me), IntConstants.GetFlag(108440))
                Exit Sub
            End If
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108444) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108448) <> 0
            Me.CheckBoxNotification.Visible = IntConstants.GetFlag(108452) <> 0
            Me.JnLabelFTPOptions.Visible = CheckedStateReader.GetState(JobNotificationCheckBox.GetControl(Me))
            ' This branch sets the test button's visibility but not its Top, unlike the other
            ' branches that set the button's visibility. The button stays wherever the previous
            ' branch placed it.
            Me.JnButtonFTPOrSharepointOrTwitterTest.Visible = IntConstants.GetFlag(108456) <> 0
            ' As in the first branch, the output format is forced to a flag index and enabled or
            ' disabled by a flag. This happens after the format check at the top has run.
            Me.ComboBoxOutputFormat.SelectedIndex = IntConstants.GetFlag(108460)
            Me.ComboBoxOutputFormat.Enabled = IntConstants.GetFlag(108464) <> 0
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108468) <> 0
            ' This is the same masked two-part test as in the 418604 and 420752 branches. Here the
            ' substring looked for in SharePointCookie is the 7886 string, this branch's own
            ' destination.
            If (CLng(CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(108472) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108476)) And &HFFFFFFFFL) And If((InStr(LCase(SharePointCookie), LCase(StringResources.GetString(7886)), CompareMethod.Text) > 0), 1, 0) = IntConstants.GetFlag(108480) Then
                Me.TextBoxDestinationWhere.Text = ""
            End If
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108484) <> 0
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(436971)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108488) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108492) <> 0
            CheckStateSetter.Apply(ArchiveOutputCheckAccess.GetControl(Me), CType(IntConstants.GetFlag(108496), CheckState))
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108500) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108504) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108508) <> 0
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108512) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        ElseIf CompilerServices.Operators.CompareString(strDestination, StringResources.GetString(420975), IntConstants.GetFlag(108516) <> 0) = 0 Then
            ' This destination only raises EventRelay. Every control keeps the values from the
            ' reset at the top or from the previous destination, and the handler then falls
            ' through to the SharePointCookie assignment. The event is raised on every selection
            ' of this destination, not only on a change.
            EventRelay.Raise(Me, Me, Nothing)
        Else
            ' This branch covers every destination not matched above, including an empty
            ' selection.
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108520) <> 0
            ' The fallback does not set CheckBoxNotification, JnLabelFTPOptions or the test
            ' button. The first two keep the reset values, and the test button keeps its previous
            ' visibility.
            Me.JnButtonAttach.Visible = IntConstants.GetFlag(108524) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(108528) <> 0
            ' The empty item is added only when the destination changed from the remembered one.
            If CompilerServices.Operators.CompareString(SharePointCookie, Me.ComboBoxDestination.Text, IntConstants.GetFlag(108532) <> 0) <> 0 Then
                Me.TextBoxDestinationWhere.Text = ""
            End If
            Me.JnLabelDestinationWhere.Enabled = IntConstants.GetFlag(108536) <> 0
            ' The 420425 branch uses the same 412345 caption.
            Me.JnLabelDestinationWhere.Text = StringResources.GetString(412345)
            Me.JnButtonMoreFTPSettings.Visible = IntConstants.GetFlag(108540) <> 0
            Me.JnButtonHideShowSwap.Visible = IntConstants.GetFlag(108544) <> 0
            Me.CheckBoxArchiveOutput.Enabled = IntConstants.GetFlag(108548) <> 0
            Me.TextBoxCopies.Enabled = IntConstants.GetFlag(108552) <> 0
            Me.JnButtonInstances.Visible = IntConstants.GetFlag(108556) <> 0
            ' This is the same exact-match clear of the prefix text as in the other branches. A
            ' box holding the prefix plus more text is left unchanged.
            If CompilerServices.Operators.CompareString(LCase(Me.TextBoxCharDelimiterSheetName.Text), LCase(StringResources.GetString(435245)), IntConstants.GetFlag(108560) <> 0) = 0 Then
                Me.TextBoxCharDelimiterSheetName.Text = ""
            End If
        End If

        ' Record the destination after the branch has run, so the next change can compare against
        ' it through SharePointCookie. Every early Exit Sub above skips this line, so a rejected
        ' choice never becomes the remembered value.
        SharePointCookie = Me.ComboBoxDestination.Text
    End Sub

#End Region
End Class
