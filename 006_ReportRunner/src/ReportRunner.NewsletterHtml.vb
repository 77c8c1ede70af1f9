' Fills the newsletter HTML template held in a global string with either preview values or real
' newsletter data, then saves the result to a temporary file. When the newsletter ID matches the
' numeric query placeholder, it builds a preview: it fills in the image base path and sender, and
' shows or hides the header and footer sections. Otherwise it writes each supplied field into its
' matching placeholder. The global template must be loaded before the call, because both paths
' start from it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports DevComponents.DotNetBar

Partial Module ReportRunner

    ''' <summary>
    ''' Returns True on failure and False on success, which is the reverse of a success flag, so
    ''' callers must test for True to detect an error. Only the ID decides which path runs.
    ''' </summary>
    Private Function jnReplaceNewsletterHTML(strTempFileName As String, strNewsletterID As String, strTitle As String, strHeader As String, strFooter As String, strMessage As String, strCustom1 As String, strCustom2 As String, strCustom3 As String, strCustom4 As String, strCustom5 As String, strCustom6 As String, strCustom7 As String, strCustom8 As String, strCustom9 As String, strCustom10 As String, strAddressAndPhone As String) As Boolean

        ' Stays False unless the file write fails or an exception is caught, so False means the
        ' file was written.
        Dim blnFault As Boolean = False
        Dim strContent As String = ""

        '===
        Try
            'If the Newsletter ID is the template placeholder...
            If strNewsletterID = jnGlobals.gjnStrQueryConstantNumericPlaceholder Then
                'Load template content
                strContent = gjnStrNewsletterTemplate

                'Replace image base path
                Dim strFilePath As String = jnGetSetting(jnGlobals.gjnConstantLastLogoFilePathSettingName)
                ' An empty setting falls back to the images folder under the application data
                ' folder. Either path has its trailing slash trimmed before it is converted to
                ' HTML path form.
                If strFilePath <> "" Then
                    strFilePath = jnFilePathToHtmlPath(jnTrimTrailingSlash(strFilePath))
                Else
                    strFilePath = jnFilePathToHtmlPath(jnTrimTrailingSlash(App.gAppDataFolder & jnGlobals.gjnConstantImagesFolderName))
                End If

                strContent = jnReplace(strContent, jnGlobals.gjnConstantTemplateImageBasePathPlaceholder, strFilePath)

                'Replace from address.
                strContent = jnReplace(strContent, jnNewsletterHandler.constFrom_Name, jnNewsletterHandler.constFrom_Text)

                'Hide header and footer if blank.
                If strHeader <> "" Then
                    ' With a header present, the header/footer wrapper tags are removed so that
                    ' the section's markup stays in the output.
                    strContent = jnReplace(strContent, jnGlobals.gjnConstantStartHeaderFooterTag, "")
                    strContent = jnReplace(strContent, jnGlobals.gjnConstantEndHeaderFooter2Tag, "")
                    strContent = jnReplace(strContent, jnGlobals.gjnConstantEndHeaderFooterTag, "")
                    strContent = jnReplace(strContent, jnNewsletterHandler.constHeader_Text, strHeader)
                    ' If there is a header but no footer, the footer placeholder is blanked so
                    ' that its literal text does not show in the preview.
                    If strFooter = "" Then strContent = jnReplace(strContent, jnNewsletterHandler.constFooter_Text, "")
                    ' Turning these markers into "<!--" and "-->" makes the markup between them an
                    ' HTML comment, so the part meant for newsletters without a header or footer
                    ' does not render.
                    strContent = jnReplace(strContent, jnNewsletterHandler.constStartNotHeaderFooterTag, "<!--")
                    strContent = jnReplace(strContent, jnNewsletterHandler.constEndNotHeaderFooterTag, "-->")
                End If

                ' This runs whether or not a header was given, so the start tag is stripped even
                ' when the header block above was skipped.
                strContent = jnReplace(strContent, jnGlobals.gjnConstantStartHeaderFooterTag, "")
                strContent = jnReplace(strContent, jnNewsletterHandler.constMessage_Text, strMessage)
                strContent = jnReplace(strContent, jnGlobals.gjnConstantMessageEndTag, "")

                'Hide footer if blank.
                If strFooter <> "" Then
                    ' The footer gets the same treatment as the header, and the not-header/footer
                    ' region is hidden here too when only a footer is supplied.
                    strContent = jnReplace(strContent, jnGlobals.gjnConstantStartHeaderFooterTag, "")
                    strContent = jnReplace(strContent, jnGlobals.gjnConstantEndHeaderFooter2Tag, "")
                    strContent = jnReplace(strContent, jnNewsletterHandler.constFooter_Text, strFooter)
                    strContent = jnReplace(strContent, jnNewsletterHandler.constStartNotHeaderFooterTag, "<!--")
                    strContent = jnReplace(strContent, jnNewsletterHandler.constEndNotHeaderFooterTag, "-->")
                End If

                strContent = jnReplace(strContent, jnGlobals.gjnConstantStartHeaderFooterTag, "")
            Else
                'Load template content
                strContent = gjnStrNewsletterTemplate

                ' Every placeholder is replaced, including those with blank values. Empty
                ' arguments simply leave blanks, and no section is hidden on this path.
                strContent = jnReplace(strContent, jnNewsletterHandler.constTitle_Text, strTitle)
                strContent = jnReplace(strContent, jnNewsletterHandler.constMessage_Text, strMessage)
                strContent = jnReplace(strContent, jnNewsletterHandler.constHeader_Text, strHeader)
                strContent = jnReplace(strContent, jnNewsletterHandler.constFooter_Text, strFooter)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom1_Text, strCustom1)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom2_Text, strCustom2)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom3_Text, strCustom3)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom4_Text, strCustom4)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom5_Text, strCustom5)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom6_Text, strCustom6)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom7_Text, strCustom7)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom8_Text, strCustom8)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom9_Text, strCustom9)
                strContent = jnReplace(strContent, jnNewsletterHandler.constCustom10_Text, strCustom10)
                strContent = jnReplace(strContent, jnNewsletterHandler.constAddressAndPhone_Text, strAddressAndPhone)
            End If

            'Save file with replacement data
            If Not jnWriteStringToFileStream(strTempFileName, strContent) Then
                Dim blnLogged As Boolean = jnLogError("Problem saving newsletter file.")
                blnFault = True
            End If
        Catch ex As Exception
            ' An exception during replacement or writing is logged with its details and reported
            ' as a fault, without being rethrown.
            Dim blnReturn As Boolean = jnLogError("Problem replacing newsletter data: " & gjnNL & gjnNL & jnExceptionToString(ex))
            blnFault = True
        End Try

        Return blnFault

    End Function


End Module
