' Part of the licensing form that loads the license state when the form opens, rechecks the
' license file after it changes, and shows each product's activation state. The Load handler sets
' up the window, the on-screen keyboard, the expiry date and the masked registration key, then
' calls PopulateLicensing last. RefreshLicensingAfterLicensingFileUpdates builds a separate
' license manager for a one-off check. The four Set…ActivatedOrNot methods show per-product status
' using the shared product-family values held in gpDetails.
Imports Microsoft.Win32
Partial Public Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Returns the manager's RegistrationKeyRequires value only when a good license loads and
    ''' ProductUpdatesExist reports updates for its expiration date against the product's version
    ''' date. In every other case it returns False.
    ''' </summary>
    Private Function RefreshLicensingAfterLicensingFileUpdates() As Boolean
        Dim bReturnValue As Boolean = False

        Dim WorkerClass As New jnClassKKLicensingManager2030
        ' Set up the manager before the file check, because Check2030LicensingFile receives this
        ' same instance.
        WorkerClass.LicenceCheckIsRunning = False
        WorkerClass._LogSession = False
        WorkerClass._LicenseFileName = gpDetails.gReportRunner2030LicensingFileName
        'this is legit because we have just backed this up in a separate directory
        modMain.Check2030LicensingFile(WorkerClass)
        If WorkerClass.GoodLicenseLoaded Then
            ' The expiration date goes through ParseSerialDate before it is compared with the
            ' encrypted product version date.
            If modMain.ProductUpdatesExist(pLShared.ParseSerialDate(WorkerClass.ExpirationDate), gpDetails.GetProductVersionDateEncrypted, WorkerClass.ProductUpdatesExist) Then
                bReturnValue = WorkerClass.RegistrationKeyRequires
            End If
            ' Clears the loaded state whatever the update check found, so a later check starts
            ' from scratch; this only runs when a good license was loaded.
            modMain.RemoveGoodLicenseLoadedState(WorkerClass)
        End If
        WorkerClass = Nothing
        Return bReturnValue
    End Function

    Private Sub frmLicensing2030_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stored in the shared gpDetails before anything else on the form runs, so later license
        ' handling can see whether the key file may be read-only.
        gpDetails.gbLicenseKeyFileMayBeReadOnly = modMain.FileIsReadOnly(gpDetails.gReportRunner2030LicensingFileName)
        HandlePrefPopUpLocation.Form_Load(Me, False)
        HandleFontSize.FontSize(Me.Font)
        '---- default to the current date
        PopulateEnvironmentVariables(Me)
        ' Whether the keyboard was already visible is captured once and passed to both the start
        ' and stop calls, so those two calls must stay paired around the key setup below.
        Dim WasShowing As Boolean = modMain.OnScreenKeyboardVisible()
        pb_startShowingKeyboard(WasShowing, txtRegistrationKey.Bounds)


        ' The stored date string passes through ParseSerialDate twice, and the text box shows the
        ' result of the second call.
        txtLicenseExpirationDate.Text = pLShared.ParseSerialDate(pLShared.ParseSerialDate(gDateStrForReportRunner2030))
        PopulateAboutForm(Me, "'Report Runner'")

        ' Reads the stored value, decrypts it with gCgn, and falls back to the fixed literal below
        ' when the result is empty.
        Dim sRemoveText As String = pLShared.Decrypt2030Password(SubFiles.Strings.GetData(strPasswordStringFile, "intContact", "274", ""), gCgn)
        If pLShared.IsEmpty(sRemoveText) Then
            sRemoveText = "BelveZa"
        End If
        SubApps.Strings.Replace(txtRegistrationKey.Text, DateFile.GetData(strDateFile, "AnniversaryDay"), sRemoveText)
        ' Masks the key with asterisks so it is not shown in plain text once the form is visible.
        txtRegistrationKey.PasswordChar = "*"

        pb_stopShowingKeyboard(WasShowing)
        ' Runs last so it sees the date, key and keyboard state set up above.
        PopulateLicensing()
    End Sub

    ''' <summary>
    ''' The busy form is looked up by the caption in m_BusyFormShowing for each call. The two Try
    ''' blocks keep dispose and CloseBusyForm running even if completion or Close throws, and all
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub RemoveBusyPleaseWait()
        Try
            pb_frmBusy_Completed(HandleBusy.GetBusyFormByFormCaption(m_BusyFormShowing))
            HandleBusy.GetBusyFormByFormCaption(m_BusyFormShowing).Close()
        Catch ex As Exception
        End Try

        Try
            HandleBusy.GetBusyFormByFormCaption(m_BusyFormShowing).Dispose()
            CloseBusyForm(m_BusyFormShowing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When activated, the icon turns green and the counts read Free/Consultant/Power; for example,
    ''' quantities 2, 1 and 0 give "2/1/0". The second caption does the same for the Std keys.
    ''' </summary>
    Private Sub SetRRVActivatedOrNot(ByVal bActivated As Boolean, ByVal bIsInfinity As Boolean)
        If bActivated Then
            SetControlEnabledStatusAndImage(Me.m_rrvActivated, ImageTypeGreen)
            SetControlCaption(m_nRRVLicenseCountFree, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.Free), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Consultant), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Power)))
            SetControlCaption(m_nRRVLicenseCountConsultantStd, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.FreeStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.ConsultantStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.PowerStd)))
            ' bIsInfinity decides whether the checkboxes show the infinity flag or the demo flag
            ' for the Free and FreeStd families.
            If bIsInfinity Then
                Me.chkRRVHasInfinity.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.Free)
                Me.chkRRVHasInfinityStd.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.FreeStd)
            Else
                Me.chkRRVHasInfinity.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.Free)
                Me.chkRRVHasInfinityStd.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.FreeStd)
            End If
        Else
            SetControlEnabledStatusAndImage(Me.m_rrvActivated, ImageTypeRed)
            SetControlCaption(m_nRRVLicenseCountFree, GetConst.NONE_LITERAL)
            SetControlCaption(m_nRRVLicenseCountConsultantStd, GetConst.NONE_LITERAL)
            Me.chkRRVHasInfinity.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.Free)
            Me.chkRRVHasInfinityStd.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.FreeStd)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same logic as SetRRVActivatedOrNot but targets the RRVTS controls, and reads the
    ''' same Free/Consultant/Power families, so the counts shown match.
    ''' </summary>
    Private Sub SetRRVTSActivatedOrNot(ByVal bActivated As Boolean, ByVal bIsInfinity As Boolean)
        If bActivated Then
            SetControlEnabledStatusAndImage(Me.m_rrvtsActivated, ImageTypeGreen)
            SetControlCaption(m_nRRVTSLicenseCountFree, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.Free), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Consultant), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Power)))
            SetControlCaption(m_nRRVTSLicenseCountConsultantStd, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.FreeStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.ConsultantStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.PowerStd)))
            If bIsInfinity Then
                Me.chkRRVTSHasInfinity.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.Free)
                Me.chkRRVTSHasInfinityStd.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.FreeStd)
            Else
                Me.chkRRVTSHasInfinity.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.Free)
                Me.chkRRVTSHasInfinityStd.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.FreeStd)
            End If
        Else
            SetControlEnabledStatusAndImage(Me.m_rrvtsActivated, ImageTypeRed)
            SetControlCaption(m_nRRVTSLicenseCountFree, GetConst.NONE_LITERAL)
            SetControlCaption(m_nRRVTSLicenseCountConsultantStd, GetConst.NONE_LITERAL)
            Me.chkRRVTSHasInfinity.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.Free)
            Me.chkRRVTSHasInfinityStd.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.FreeStd)
        End If
    End Sub


    ''' <summary>
    ''' Uses the same pattern for the RRB controls, and again reads the same product-family keys as
    ''' the RRV and RRVTS methods.
    ''' </summary>
    Private Sub SetRRBActivatedOrNot(ByVal bActivated As Boolean, ByVal bIsInfinity As Boolean)
        If bActivated Then
            SetControlEnabledStatusAndImage(Me.m_rrbActivated, ImageTypeGreen)
            SetControlCaption(m_nRRBLicenseCountFree, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.Free), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Consultant), gpDetails.GetProductFamilyQuantity(GetLicenseKey.Power)))
            SetControlCaption(m_nRRBLicenseCountConsultantStd, String.Format("{0}/{1}/{2}", gpDetails.GetProductFamilyQuantity(GetLicenseKey.FreeStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.ConsultantStd), gpDetails.GetProductFamilyQuantity(GetLicenseKey.PowerStd)))
            If bIsInfinity Then
                Me.chkRRBHasInfinity.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.Free)
                Me.chkRRBHasInfinityStd.Checked = gpDetails.GetProductFamilyIsInfinity(GetLicenseKey.FreeStd)
            Else
                Me.chkRRBHasInfinity.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.Free)
                Me.chkRRBHasInfinityStd.Checked = gpDetails.GetProductFamilyIsDemo(GetLicenseKey.FreeStd)
            End If
        Else
            SetControlEnabledStatusAndImage(Me.m_rrbActivated, ImageTypeRed)
            SetControlCaption(m_nRRBLicenseCountFree, GetConst.NONE_LITERAL)
            SetControlCaption(m_nRRBLicenseCountConsultantStd, GetConst.NONE_LITERAL)
            Me.chkRRBHasInfinity.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.Free)
            Me.chkRRBHasInfinityStd.Checked = gpDetails.GetProductFamilyUnlimited(GetLicenseKey.FreeStd)
        End If
    End Sub


    ''' <summary>
    ''' Puts everything on one control: the Free/Consultant/Power counts go in the caption and the
    ''' Std counts in the tooltip. There are no infinity checkboxes here.
    ''' </summary>
    Private Sub SetRRDActivatedOrNot(ByVal bActivated As Boolean)
        If bActivated Then
            SetControlEnabledStatusAndImage(Me.m_rrdActivated, ImageTypeGreen)
            SetControlCaption(Me.m_rrdActivated, FormatLicenseCounts(GetLicenseKey.Free, GetLicenseKey.Consultant, GetLicenseKey.Power))
            SetControlToolTip(Me.m_rrdActivated, FormatLicenseCounts(GetLicenseKey.FreeStd, GetLicenseKey.ConsultantStd, GetLicenseKey.PowerStd))
        Else
            ' The tooltip is cleared to an empty string so Std counts from an earlier activated
            ' state do not stay visible.
            SetControlEnabledStatusAndImage(Me.m_rrdActivated, ImageTypeRed)
            SetControlCaption(Me.m_rrdActivated, GetConst.NONE_LITERAL)
            SetControlToolTip(Me.m_rrdActivated, String.Empty)
        End If
    End Sub

End Class
