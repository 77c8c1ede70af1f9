' Holds the state and fixed user-facing wording for a licensing form. The messages cover expired,
' nearly expired and current licenses, and LTM deactivation, with separate texts for LTM and
' non-LTM licenses. Public flags and a licensing-manager object can be read and set from outside
' the form, and the constructor only builds the designer controls.
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports System.Management


Partial Public Class frmLicensing2030

    Private strCRCID_For_Encrypting As String = ""

    ''' <summary>
    ''' The non-LTM expired text adds walking the license off as a way out, which the LTM text
    ''' leaves out.
    ''' </summary>
    Private strMessageLicenseIsExpiredLTM As String = "The license FOR THIS MACHINE has expired and has not been renewed....The machine will only be allowed to use the f5 key commands and shift+delete for reset until the expired license is refreshed and current...Please renew your YEARLY license to avoid this message"
    Private strMessageLicenseIsExpiredNotLTM As String = "The license FOR THIS MACHINE has expired and has not been renewed....The machine will only be allowed to use the f5 key commands and shift+delete for reset until the expired license is refreshed and current, or walked off...Please renew your YEARLY license to avoid this message"
    Private strMessageLicenseAlmostExpiredLTM As String = "The license FOR THIS MACHINE is about to expire....Please ensure that your credit card on file is one that can be charged for continued FULL SUPPORT, and AUTOMATED UPGRADES!"
    Private strMessageLicenseAlmostExpiredNotLTM As String = "The license FOR THIS MACHINE is about to expire....Please ensure that you update the LICENSE. Please contact Lantalin Census Research!"

    ''' <summary>
    ''' Ends in spaces so a value appended after it stays separated.
    ''' </summary>
    Private strMessageLicenseGood As String = "The license is current and will expire on:   "
    Public bCloseLicensingManager As Boolean = False
    Private bIsLTMLicense As Boolean = False

    Private strMessageLTMDeactivation As String = "Sorry, but as of July 1, 2021 all LTM licenses CANNOT BE DEACTIVATED....Please call for pricing on REPORT RUNNER SINGLE PC STANDARD (RRVSTD)....Accordingly, this option is disabled for LTM licenses"
    Private strMessageUpdateSoftware As String = "UPDATE"


    ''' <summary>
    ''' Created by a field initializer, so it exists before InitializeComponent runs.
    ''' </summary>
    Public oLicensingHISTORY As jnClassKKLicensingManager2030 = New jnClassKKLicensingManager2030
    Public bRefreshAfterHistoryView As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
