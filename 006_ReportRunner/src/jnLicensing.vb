Module jnLicensing

    ''' <summary>
    ''' Both arguments are numeric strings; CInt throws on text that is not a number, and nothing
    ''' here catches it. Only Major and Revision are compared, so Minor and Build never affect the
    ''' result.
    ''' </summary>
    Public Function jnCheckVersion_DoINeedToDownload(intMajorAvailableForDownload As String, intRevisionAvailableForDownload As String) As Boolean
        Dim blnDownload As Boolean = False
        Dim intMajorInstalled As Integer = My.Application.Info.Version.Major
        Dim intRevisionInstalled As Integer = My.Application.Info.Version.Revision

        ' If either argument is empty, no download is offered.
        If intMajorAvailableForDownload = "" Or intRevisionAvailableForDownload = "" Then
            blnDownload = False
        Else
            ' Worked example with 3.x.x.7 installed: ("3","9") matches the first Case since 7 < 9,
            ' giving True; ("4","0") matches Is < 4, giving True; ("2","99") matches neither Case,
            ' so the result stays False.
            Select Case intMajorInstalled
                Case CInt(intMajorAvailableForDownload)
                    If intRevisionInstalled < CInt(intRevisionAvailableForDownload) Then
                        blnDownload = True
                    End If
                Case Is < CInt(intMajorAvailableForDownload)
                    blnDownload = True
            End Select
        End If

        Return blnDownload
    End Function

    Friend Sub jnUpdateMainLicenseStatusBar()
        If Trim(gBatchLicenseEdition) = "" Then
            gBatchLicenseEdition = ""
        End If
        If Trim(gViewerLicenseEdition) = "" Then
            gViewerLicenseEdition = ""
        End If

        ' Each arm fills the customer and licence labels of one status bar on frmMain and then
        ' repaints it; no other bar is touched.
        Select Case UCase(gProductShortName)
            Case ""
                frmMain.barBatchStatus.lblBatchStatusCustomer.Text = gCustomerName
                If gbCustomerIsFullInfinity Then
                    frmMain.barBatchStatus.lblBatchStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                ElseIf gbCustomerIsBatchInfinity Then
                    frmMain.barBatchStatus.lblBatchStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                Else
                    ' Only this fallback prefixes the edition name; the Infinity flags show the
                    ' renewal text alone.
                    frmMain.barBatchStatus.lblBatchStatusLicense.Text = gBatchLicenseEdition & "" & Trim(gCustomerRenewalDate) & ""
                End If
                ' IsDate guards the conversion to Date that jnGetExpirationText needs, so an
                ' unparseable value leaves the existing tooltip unchanged instead of throwing.
                If IsDate(gCustomerExpirationDate) Then
                    frmMain.barBatchStatus.lblBatchStatusLicense.Tooltip = jnGetExpirationText(gCustomerExpirationDate)
                End If
                frmMain.barBatchStatus.Refresh()

            Case ""
                frmMain.barViewerStatus.lblViewerStatusCustomer.Text = gCustomerName
                If gbCustomerIsFullInfinity Then
                    frmMain.barViewerStatus.lblViewerStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                ElseIf gbCustomerIsViewerInfinity Then
                    frmMain.barViewerStatus.lblViewerStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                ElseIf gbCustomerIsViewerDesktopInfinity Then
                    frmMain.barViewerStatus.lblViewerStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                ElseIf gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense Then
                    ' A viewer that is allowed through a batch licence is shown like an Infinity
                    ' customer, without the viewer edition.
                    frmMain.barViewerStatus.lblViewerStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                Else
                    ' Edition and renewal text are joined as they stand; a blank edition just
                    ' leaves the renewal text.
                    frmMain.barViewerStatus.lblViewerStatusLicense.Text = gViewerLicenseEdition & "" & Trim(gCustomerRenewalDate) & ""
                End If
                If IsDate(gCustomerExpirationDate) Then
                    frmMain.barViewerStatus.lblViewerStatusLicense.Tooltip = jnGetExpirationText(gCustomerExpirationDate)
                End If
                frmMain.barViewerStatus.Refresh()

            Case ""
                frmMain.barOtherStatus.lblOtherStatusCustomer.Text = gCustomerName
                If gbCustomerIsFullInfinity Then
                    frmMain.barOtherStatus.lblOtherStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                Else
                    frmMain.barOtherStatus.lblOtherStatusLicense.Text = "" & Trim(gCustomerRenewalDate) & ""
                End If
                If IsDate(gCustomerExpirationDate) Then
                    frmMain.barOtherStatus.lblOtherStatusLicense.Tooltip = jnGetExpirationText(gCustomerExpirationDate)
                End If
                ' Refresh repaints the bar so that the new text and tooltip appear without waiting
                ' for the next paint.
                frmMain.barOtherStatus.Refresh()
        End Select
    End Sub

    ''' <summary>The tooltip of the licence in the status bar: its expiration date.</summary>
    Private Function jnGetExpirationText(ByVal datExpiration As Date) As String
        ' ToLongDateString formats with the current culture's long date pattern, so the wording of
        ' the date follows the user's regional settings.
        Return "The license expires on " & datExpiration.ToLongDateString() & "."
    End Function

End Module
