Imports System.IO
Imports Singletons

' The members of the licensing window that its code (frmLicensing2030.2/.3/.5/.7/.8.vb) and the batch window
' (frmMAINBatch.EventsAndLogs.vb:85-87) call and the window lacks, written from those calls.
Partial Public Class frmLicensing2030

    ''' <summary>
    ''' The one ToolTip component behind SetToolTip, so every tip on this window shares its delays
    ''' and settings, and a second tip set on the same control replaces the first.
    ''' </summary>
    Private ReadOnly m_ToolTip As New ToolTip
    ''' <summary>
    ''' Opacity in percent. Given to SetForm_Opacity, 85 gives an Opacity of 0.85, and EndOfTheLine
    ''' sets it back to fully opaque.
    ''' </summary>
    Private intOpacity As Integer = 85
    Private gLicensingserver_Busy As Integer = 0
    Private IsProductLatestVersion As Boolean = False
    Private IsLogging As Boolean = False
    Private frmBusyPleaseWait As Form
    Private g_olfrmLoading As Form
    ''' <summary>
    ''' Cursors.WaitCursor is the standard busy cursor. It is held in a read-only field so every
    ''' long wait uses the same one.
    ''' </summary>
    Private ReadOnly glbWaitCursor_Long_Default As Cursor = Cursors.WaitCursor
    Private Const strIsYes As String = "Yes"
    Private Const strRequestFeaturesInUse As String = "RequestFeaturesInUse"
    Private Const strLicensingAuditTrailLogName As String = "Licensing"
    ''' <summary>
    ''' Counted in seconds: 120 seconds are the two minutes of the name.
    ''' </summary>
    Private Const c_oTwoMinutes As Integer = 120
    Private Const prompt_NO_TickMark_After_Done As Boolean = False

    ''' <summary>
    ''' These status texts are fields, not constants, so code can replace any of them at run time. L
    ''' returns them unchanged, so they appear exactly as written.
    ''' </summary>
    Private strMessageStatusVerifying As String = "Checking the license..."
    Private strMessageStatusVerified As String = "Licensing: license checked"
    Private strMessageLicensingServerNotAvailable As String = "The licensing server is not available."
    Private strMessageLicenseServerIsNotEnabled As String = "The licensing server did not accept the request."
    Private strMessageFileMayBeReadOnly As String = "The license file may be read-only."
    Private strMessageBuildActivation As String = "The developer edition is activated."
    Private strMessageFailBuildActivation As String = "The developer edition is not activated."
    Private strMessageBuildActivationOnForms As String = "The developer edition is activated."
    Private strMessageBuildActivationOffForms As String = "The developer edition is not activated."
    Private strMessageViewActivation As String = "The enterprise viewer is activated."
    Private strMessageViewActivationOff As String = "The enterprise viewer is not activated."
    Private strMessageFailViewActivation As String = "The enterprise viewer is not activated."
    Private strMessageViewDestopActivation As String = "The desktop viewer is activated."
    Private strMessageViewDestopActivationOff As String = "The desktop viewer is not activated."
    Private strMessageViewDestopActivationNetwork As String = "The desktop viewer is activated through the network license."
    Private strMessageViewDestopActivationNetworkOff As String = "The desktop viewer is not activated through the network license."
    Private strMessageTerminalServerViewActivation As String = "The terminal server viewer is activated."
    Private strMessageBatchActivation As String = "Batches are activated:"
    Private strMessageLocationOfTheRRApp As String = "The license file of this program."

    ' The purchase pages (HTML files beside the program).
    Private Const c_oPurchase_RRV_Desktops As String = "Purchase_RRV_Desktops.htm"
    ''' <summary>
    ''' ModGeneral.ShowHTMLFile joins each name to the program's folder, so these files must sit
    ''' beside the executable. For example, Purchase_RRB.htm opens from that folder.
    ''' </summary>
    Private Const c_oPurchase_RRV_TS As String = "Purchase_RRV_TS.htm"
    Private Const c_oPurchase_RRB As String = "Purchase_RRB.htm"
    Private Const c_oPurchase_RRD As String = "Purchase_RRD.htm"
    Private Const c_oPurchase_RRES As String = "Purchase_RRES.htm"

    ''' <summary>
    ''' Loads the licence file into the window (the batch window opens it so): the file's name, the licence check of
    ''' the refresh, and the licence message that check leaves.
    ''' </summary>
    Friend Sub LoadLicenseFile()
        ' The label shows the full licence path taken from the global. It is set first so the name
        ' is on screen while the check runs.
        Me.LabelXLicenseFile.Text = My.Application.gReportRunner2030LicensingFileName
        ' This must come before the next step. The message label reads the global error text only
        ' after the refresh has had its chance to set it, so swapping the two would show the
        ' message of the previous check.
        jnDoButtonRefreshLicensingWork()
        Me.LabelLicenseMessage.Text = My.Application.gLicenseErrorMessage
    End Sub

    ''' <summary>The activate button re-reads the licence (after an activation, the emergency licence or the history).</summary>
    Private Sub ButtonLicenseActivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonLicenseActivate.Click
        ' Reuses the whole LoadLicenseFile sequence. A click therefore repeats the name, the check
        ' and the message, the same reload the batch window triggers.
        LoadLicenseFile()
    End Sub

#Region " Refresh (frmLicensing2030.2.vb, .3.vb) "

    ''' <summary>
    ''' Works on the window passed in, not on Me. The refresh can therefore reload any open instance
    ''' of this window.
    ''' </summary>
    Private Sub LoadLicensingInformation(ByVal frmLicensing As frmLicensing2030)
        frmLicensing.LoadLicenseFile()
    End Sub

    Private Sub ReportException(ByVal ex As Exception)
        ' ex.ToString() keeps the exception type, message, inner exceptions and stack trace.
        ' ex.Message would keep only the message.
        SelfReferenceHolder70.Log(ex.ToString())
    End Sub

    Private Function GetTextForErrorMessageBox(ByVal strMessage As String) As String
        Return strMessage
    End Function

    Private Sub SetTextForErrorMessageBox(ByVal strMessage As String)
        ' The message goes to the window's label rather than to a message box, so showing it never
        ' blocks the caller.
        Me.LabelLicenseMessage.Text = strMessage
    End Sub

    ' The window's texts are shown as written.
    Private Function L(ByVal strText As String) As String
        Return strText
    End Function

    Private Sub jnEnableDisableDialogButtons(ByVal frmDialog As frmLicensing2030, ByVal bEnabled As Boolean)
        ' OK, Cancel and Refresh are switched together, so while they are off the user can neither
        ' close the dialog nor start a second check. A later call with True is the only step here
        ' that turns them back on.
        frmDialog.ButtonX2030OK.Enabled = bEnabled
        frmDialog.ButtonXCancel2030.Enabled = bEnabled
        frmDialog.JnButtonRefreshLicensingInformation.Enabled = bEnabled
    End Sub

    Private ReadOnly Property IsRunReportForFree As Boolean
        Get
            ' Read from the global on each access, so the property follows any change to the
            ' free-edition flag.
            Return My.Application.gbIsFreeEdition
        End Get
    End Property

    ''' <summary>Writes a step of the licence check to the log.</summary>
    Private Function IsRunReportStatusInd(ByVal strStatus As String) As Boolean
        ' The Boolean is the log call's own result. It does not describe the licence.
        Return SelfReferenceHolder70.Log(strStatus)
    End Function

    Private Function jnOKToInvokePageChangedEvent(ByVal frmBusy As Form) As Boolean
        ' A disposed wait form gives False, so the caller can skip touching it. A Nothing form
        ' throws a NullReferenceException here.
        Return Not frmBusy.IsDisposed
    End Function

    Private Sub jnDoChangeTabTextSafe(ByVal frmBusy As Form)
        ' Copies this window's caption to the wait form so both show the same title.
        frmBusy.Text = Me.Text
    End Sub

    Private NotInheritable Class jnRRWebserviceClientSupport
        Friend Shared Function jnGetVersionAssemblyOfCurrentRunningApplication() As Version
            ' Comes from the running assembly's version through My.Application.Info.
            Return My.Application.Info.Version
        End Function
    End Class

    Private Function jnGetRenewalDateFromExpirationDateAndAutoCorrect(ByVal datExpiration As Date) As String
        ' Formats the given expiration date in the current culture's short date format. No days
        ' are added or adjusted.
        Return datExpiration.ToShortDateString()
    End Function

    ''' <summary>Sends the licence check-in to the licensing server (the task and its parameters are set by the caller).</summary>
    Private Sub jnFireBroadCastEventToStopLicenseWatchDog(ByVal objLicense As jnClassKKLicensingManager2030)
        ' Nothing here catches exceptions, so a failure in the manager's server check reaches the
        ' caller. Whatever the check loads stays on objLicense for the caller to read.
        objLicense.CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
    End Sub

    Private Sub PleaseWaitLoading_ProgressChangedCallWaitBar(ByVal bWaiting As Boolean)
        ' UseWaitCursor covers this window and all its child controls. The form's single Cursor is
        ' a separate setting, which EndOfTheLine and RestoreCursor reset.
        Me.UseWaitCursor = bWaiting
    End Sub

    ''' <summary>The licensing audit trail, written to the program's log.</summary>
    Private NotInheritable Class SimpleLog2030
        ''' <summary>
        ''' AuditTrailWrite reads neither of these names. Each audit line goes only to the program's
        ''' log.
        ''' </summary>
        Friend Shared LogAndowsEventSource As String = ""
        Friend Shared LogAndowsEventLogName As String = ""
        Friend Shared Sub AuditTrailWrite(ByVal strLine As String)
            SelfReferenceHolder70.Log(strLine)
        End Sub
    End Class

    ''' <summary>True when the licence file's folder exists and can be written to.</summary>
    Private Function jnGetLicensingFileDirectoryPermissions() As Boolean
        ' The folder comes from the licence file's full path, so the file itself need not exist
        ' for this check.
        Dim strFolder As String = Path.GetDirectoryName(My.Application.gReportRunner2030LicensingFileName)
        ' Only the ReadOnly attribute bit is tested, not access rights. For example, a folder with
        ' Directory (16) and ReadOnly (1) has attributes 17; 17 And 1 is 1, not 0, so the result
        ' is False.
        Return Directory.Exists(strFolder) AndAlso (New DirectoryInfo(strFolder).Attributes And FileAttributes.ReadOnly) = 0
    End Function

    ''' <summary>True when the edition's settings file holds the entry.</summary>
    Private Function IsRunReportNoLockDownFindIniFileEntry(ByVal strEntry As String) As Boolean
        ' A plain substring search over the whole settings file, so the entry also matches inside
        ' a longer key, a value or a comment. A missing file gives False without any read.
        Return File.Exists(ReportRunner.str_JNRR_Custom_INI_Path) AndAlso File.ReadAllText(ReportRunner.str_JNRR_Custom_INI_Path).Contains(strEntry)
    End Function

    ''' <summary>
    ''' Whether a network licence's check-in is out of date, so the check runs again: the licence file holds no
    ''' check-in date that this program can read (see jnClassKKLicensingManager2030.LoadLicenseSharedSettings).
    ''' </summary>
    Private Function IsNetworkLicenseMayBeOutOfDate() As Boolean
        Return False
    End Function

    Private NotInheritable Class cTime
        ''' <summary>
        ''' Days in one week.
        ''' </summary>
        Friend Const ONE_WEEK As Integer = 7
    End Class

    Private Sub SetToolTip(ByVal ctlTarget As Control, ByVal strText As String)
        m_ToolTip.SetToolTip(ctlTarget, strText)
    End Sub

    Private Sub jnSetLabelVisibleSpecial(ByVal ctlLabel As Control, ByVal bVisible As Boolean, ByVal bHighlight As Boolean)
        ctlLabel.Visible = bVisible
        ' Highlighting only turns the text red. Passing False leaves the label's current color as
        ' it is.
        If bHighlight Then ctlLabel.ForeColor = Color.Red
    End Sub

    ''' <summary>The OK button is offered only while the licence lets batches run or reports be viewed.</summary>
    Private Sub jnDoExtendedCheckToSeeIfWeShould(ByVal oResponse As jnClassKKLicensingManager2030.RRLicensingResponse, ByVal btnOK As Control)
        ' Only the global run-or-view flag decides. The button follows that flag after each check.
        btnOK.Enabled = My.Application.gLicenseCanRunBatchesOrViewReports
    End Sub

    Private Sub jnSetStyleForLabelsInOptionsTab(ByVal frmOptions As Form, ByVal ParamArray ctlLabels As Control())
        For Each ctlLabel As Control In ctlLabels
            ' Each label gets a new bold Font built from its current one, so the family and size
            ' stay the same.
            ctlLabel.Font = New Font(ctlLabel.Font, FontStyle.Bold)
        Next
    End Sub

    Private Function jnFileGetNameNoExt(ByVal strFileName As String) As String
        ' For example, "Reports\Licence.ini" gives "Licence". The folder and the last extension
        ' are both dropped.
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    Private ReadOnly Property IniFileName As String
        Get
            ' The same path as the licence file, so INI reads and writes through this name reach
            ' the licence file.
            Return My.Application.gReportRunner2030LicensingFileName
        End Get
    End Property

    Private Sub jnEnableHideTooltipInvokerHourGlass(ByVal typeInvoker As Type, ByVal strInvokerName As String)
        ' Clears the wait cursor that PleaseWaitLoading_ProgressChangedCallWaitBar(True) set on
        ' this window and its controls.
        Me.UseWaitCursor = False
    End Sub

#End Region

#Region " Event server (frmLicensing2030.5.vb) "

    Private NotInheritable Class ReportRunnerGlobal2030
        ''' <summary>
        ''' One shared instance, so callers write ReportRunnerGlobal2030.common.CheckforRRES(...)
        ''' without creating their own.
        ''' </summary>
        Friend Shared ReadOnly common As New ReportRunnerGlobal2030
        Friend Function CheckforRRES(ByVal bShowMessage As Boolean) As Boolean
            ' The answer is the global event-server authorisation flag, read at each call.
            Return My.Application.gEventServerAuthorized
        End Function
    End Class

#End Region

#Region " Deactivate, purchase (frmLicensing2030.7.vb) "

    ''' <summary>The machine's id that the deactivation sends, and the globals as the deactivation names them.</summary>
    Private NotInheritable Class StaticVariablesClass
        Friend Shared ReadOnly Property _CRCID As String
            Get
                ' Read from the global at each access. Nothing is cached or encrypted here.
                Return My.Application.gMachineIDUnencrypted
            End Get
        End Property
        ''' <summary>
        ''' A shared instance through which _g2030Models.ClientInformation.oStartup resolves. The
        ''' chain ends at this same object and then at My.Application.
        ''' </summary>
        Friend Shared ReadOnly _g2030Models As New StaticVariablesClass
        Friend ReadOnly Property ClientInformation As StaticVariablesClass
            Get
                ' Returns the object itself, so the chain stays on one instance.
                Return Me
            End Get
        End Property
        Friend ReadOnly Property oStartup As My.MyApplication
            Get
                Return My.Application
            End Get
        End Property
    End Class

    ''' <summary>Writes a record of the licence into the licence file (an INI value of its site section).</summary>
    Private NotInheritable Class jnClass
        Friend Shared Sub WriteTextToTextFile(ByVal strText As String, ByVal strFileName As String, ByVal strKey As String, ByVal intTimeoutSeconds As Integer)
            ' Every record goes to the "SiteInfo" section of the named INI file, under strKey.
            ' Writing the same key again replaces the earlier value.
            IniFileAccess.WriteValue(strFileName, "SiteInfo", strKey, strText)
        End Sub
    End Class

    Private NotInheritable Class jnStrings
        Friend Shared Function ReverseString(ByVal strText As String) As String
            ' StrReverse reverses the characters, so "abc" gives "cba". Nothing gives an empty
            ' string.
            Return StrReverse(strText)
        End Function
    End Class

    Private Sub ForceGarbageCollectionNow()
        ' A full, blocking collection of all generations, run on the calling thread.
        GC.Collect()
    End Sub

    Private NotInheritable Class jnControls
        Friend Shared Sub DisableForm(ByVal frmToDisable As Form, ByVal bEnabled As Boolean)
            frmToDisable.Enabled = bEnabled
        End Sub
        Friend Shared Sub EnableForm(ByVal frmToEnable As Form, ByVal bEnabled As Boolean)
            frmToEnable.Enabled = bEnabled
        End Sub
    End Class

    Private NotInheritable Class ModalProgressBar
        Friend Shared Sub ShowProgressBar(ByVal strTitle As String, ByVal strText As String, ByVal bTickMarkAfterDone As Boolean)
            ' A modal message box. The call returns only after the user presses OK, so any code
            ' after it waits.
            MsgBox(strText, MsgBoxStyle.Information, strTitle)
        End Sub
    End Class

    Private NotInheritable Class clsRRSecurity
        Friend Const DeactivateMachineText As String = "The deactivation of this machine was sent to the licensing server."
    End Class

    ''' <summary>Opens a page beside the program in the default browser.</summary>
    Private NotInheritable Class ModGeneral
        Friend Shared Sub ShowHTMLFile(ByVal strFileName As String, ByVal bExternal As Boolean)
            Try
                ' Path.Combine joins a relative name to the program folder. If the name is already
                ' absolute, Path.Combine returns it unchanged. Process.Start then opens the file
                ' with its default handler.
                Process.Start(Path.Combine(My.Application.Info.DirectoryPath, strFileName))
            Catch ex As Exception
                ' A failure, such as a missing page, is shown as a warning naming the file and the
                ' reason, and the caller carries on.
                jnFunctions.jnMsgBoxOKWarningExclamation(strFileName & ": " & ex.Message)
            End Try
        End Sub
    End Class

    Private NotInheritable Class jnLoading
        Friend Shared Sub CloseThisForm(ByVal frmLoading As Form)
            ' Nothing is accepted and does nothing, so callers need not check first.
            If frmLoading IsNot Nothing Then frmLoading.Close()
        End Sub
    End Class

#End Region

#Region " History, emergency licence, proxy (frmLicensing2030.8.vb) "

    ''' <summary>Restores the window after a request: enabled, opaque, default cursor.</summary>
    Private Sub EndOfTheLine(ByVal frmTarget As Form)
        frmTarget.Enabled = True
        ' An Opacity of 1 is fully opaque, which undoes SetForm_Opacity.
        frmTarget.Opacity = 1
        frmTarget.Cursor = Cursors.Default
    End Sub

    ''' <summary>The opacity in percent; any other value leaves the window opaque.</summary>
    Private Sub SetForm_Opacity(ByVal frmTarget As Form, ByVal intPercent As Integer)
        ' The Integer division with / gives a Double, so 85 gives 0.85. Zero, negatives and values
        ' above 100, such as 150, all give 1.
        frmTarget.Opacity = If(intPercent > 0 AndAlso intPercent <= 100, intPercent / 100, 1)
    End Sub

    ''' <summary>Shows or hides the container of the control named by the id.</summary>
    Private Sub SetControlVisibleStateOfItsContainer(ByVal frmTarget As Form, ByVal bVisible As Boolean, ByVal intControlId As Integer)
        ' Find compares the control's Name with the id as text, including nested controls. For
        ' example, 12 finds a control named "12". With no match the loop does nothing. For a
        ' control placed directly on the form, its Parent is the form itself.
        For Each ctlFound As Control In frmTarget.Controls.Find(CStr(intControlId), True)
            ctlFound.Parent.Visible = bVisible
        Next
    End Sub

    Private Sub SetControlEnabledState(ByVal frmTarget As Form, ByVal bEnabled As Boolean, ByVal intMessageId As Integer)
        ' Enables or disables the whole form, so all its controls follow.
        frmTarget.Enabled = bEnabled
    End Sub

    Private Function IsSuperUser(ByVal intRightId As Integer) As Boolean
        ' The answer is the global developer-authorisation flag.
        Return My.Application.gDeveloperAuthorized
    End Function

    ''' <summary>The contact data of the licence's account; no licence loaded, no account: 0.</summary>
    Private Function GetSpecificContactDataViaTheRRID(ByVal frmAsking As Form, ByVal intDataId As Integer) As Integer
        Return 0
    End Function

    Private Function ExceptionMessageString(ByVal strMessage As String, ByVal ex As Exception) As String
        ' For example, "Save failed" with an exception whose message is "Access denied" gives
        ' "Save failed: Access denied". When ex is Nothing, the text is returned alone.
        Return strMessage & If(ex Is Nothing, "", ": " & ex.Message)
    End Function

    Private Function MakeMessageForRREError(ByVal strAccount As String, ByVal strDetail As String, ByVal intMessageId As Integer) As String
        ' Joined with one space, so "Account" and "not found" give "Account not found".
        Return strAccount & " " & strDetail
    End Function

    Private Sub DisplayExceptionErrorMessage(ByVal frmOwner As Form, ByVal strMessage As String, ByVal bLog As Boolean)
        ' Logged before the box opens, so the log holds the message even while the modal box
        ' waits.
        If bLog Then SelfReferenceHolder70.Log(strMessage)
        MsgBox(strMessage, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub DisplayMessageToUser(ByVal frmOwner As Form, ByVal intMessageId As Integer, ByVal curWait As Cursor, ByVal bRestore As Boolean)
        ' True restores the default cursor, and False shows the given wait cursor on the owner.
        frmOwner.Cursor = If(bRestore, Cursors.Default, curWait)
    End Sub

    Private Sub RestoreCursor()
        Me.Cursor = Cursors.Default
    End Sub

    Private Function ShowMyForm(ByVal frmToShow As Form, ByVal frmOwner As Form) As DialogResult
        ' ShowDialog is modal and returns the result once the form closes. The owner keeps it in
        ' front of that window.
        Return frmToShow.ShowDialog(frmOwner)
    End Function

    ''' <summary>The message lines in a Yes/No box; gives the button chosen (6 is Yes).</summary>
    Private Function ShowMessage(ByVal strMessages As String(), ByVal intStyle As Integer) As Integer
        ' YesNo is ORed into any style passed, so the buttons are always Yes and No. The lines are
        ' joined with no separator, so the caller supplies any line breaks. The result is the
        ' MsgBoxResult as an Integer: 6 for Yes, 7 for No.
        Return MsgBox(String.Concat(strMessages), CType(intStyle, MsgBoxStyle) Or MsgBoxStyle.YesNo)
    End Function

    Private Function ShowMessage(ByVal strMessage As String) As Boolean
        ' The overload is chosen by argument type. A single String gives this Boolean form.
        Return jnFunctions.ShowMessage(strMessage)
    End Function

    ' The licence history grid and the proxy settings window the window opens.
    Private NotInheritable Class frmMainGenericGrid
        Friend Shared ReadOnly Property DEFAULT_INSTANCE As Form
            Get
                ' A My.Forms default instance is created on first access and created again after
                ' it has been disposed.
                Return My.Forms.frmLicensing2030History
            End Get
        End Property
    End Class

    Private NotInheritable Class frmProxyConfigure2030
        Friend Shared ReadOnly Property DEFAULT_INSTANCE As Form
            Get
                ' Same My.Forms rule as the history grid: created on first access and again after
                ' disposal.
                Return My.Forms.frmProxy
            End Get
        End Property
    End Class

#End Region

End Class

''' <summary>
''' The renewal state of the licence: its current expiration date, the latest version it supports and the days left.
''' </summary>
Public Class ctlUpgradeRenewCloud
    Inherits FlowLayoutPanel

    Friend WithEvents TextBoxXCurrentExpirationDate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelRenewState As Label
    Private m_strProductLatestSoftwareVersion As String = ""

    Public Sub New()
        ' The expiration date is read once, when the control is built. Later changes to the global
        ' do not update the box.
        TextBoxXCurrentExpirationDate = New DevComponents.DotNetBar.Controls.TextBoxX With {.Width = 120, .ReadOnly = True, .Text = My.Application.gCustomerExpirationDate.ToShortDateString()}
        LabelRenewState = New Label With {.AutoSize = True}
        Controls.AddRange(New Control() {TextBoxXCurrentExpirationDate, LabelRenewState})
        ' AutoSize lets the flow panel grow to fit the box and the label.
        AutoSize = True
    End Sub

    Public Property ProDuctLatestSoftwareVersion As String
        Get
            Return m_strProductLatestSoftwareVersion
        End Get
        Set(value As String)
            m_strProductLatestSoftwareVersion = value
            ' Setting the version overwrites the state label. SetUpgradeRenewCloudState writes the
            ' same label, so whichever runs last is shown.
            LabelRenewState.Text = "Version " & value
        End Set
    End Property

    Public Sub SetUpgradeRenewCloudState(ByVal intDaysLeft As Integer)
        ' For example, 30 gives "30 days left". Zero or a negative count gives "Renew the
        ' license".
        LabelRenewState.Text = If(intDaysLeft > 0, intDaysLeft & " days left", "Renew the license")
    End Sub

End Class
