' Handles the reports assistant form's close button and restores the Crystal report viewer
' settings to their defaults before another report runs. The close handler records which button
' ended the form and then closes it. The reset method clears the shared parameter list, the twenty
' parameter strings and the option flags, then reloads the logon and data source values from the
' registry.
Imports Report_Runner.Crystal
Imports Microsoft.Win32
Imports System.Management
Imports System.Windows.Forms.Application
Imports System.Security
Imports System.Security.Permissions
Imports System.Xml.XPath
Imports Crystal_Utilities
Imports System.Security.Principal

Partial Public Class frmGMReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonClose.Click
        ' Set before Close so code that reads strLastButton after the form shuts can tell which
        ' button ended it.
        Me.strLastButton = "Cancel"

        Me.Close()
    End Sub

    Friend Sub ResetViewerSettingsForNextReport()
        Call InitializeParameterArray(myParameterArrayList)

        pCrystalParm1 = ""
        pCrystalParm2 = ""
        pCrystalParm3 = ""
        pCrystalParm4 = ""
        pCrystalParm5 = ""
        pCrystalParm6 = ""
        pCrystalParm7 = ""
        pCrystalParm8 = ""
        pCrystalParm9 = ""
        pCrystalParm10 = ""
        pCrystalParm11 = ""
        pCrystalParm12 = ""
        pCrystalParm13 = ""
        pCrystalParm14 = ""
        pCrystalParm15 = ""
        pCrystalParm16 = ""
        pCrystalParm17 = ""
        pCrystalParm18 = ""
        pCrystalParm19 = ""
        pCrystalParm20 = ""

        pCrystalSetLogon = False
        ' Each logon and data source value is read from the registry and passed through
        ' EncryptString with one fixed key string.
        pCrystalID = EncryptString(ReadKey(K.RegistryMasterKey, "CRDB", "CRDBID", ReadKeyEncryptionKey()), "ALSADEX")
        pCrystalPassword = EncryptString(ReadKey(K.RegistryMasterKey, "CRDB", "CRDBPassword", ReadKeyEncryptionKey()), "ALSADEX")

        pCrystalOverrideDSN = False
        pCrystalOverrideDatabase = False
        pCrystalDSN = EncryptString(ReadKey(K.RegistryMasterKey, "CRDB", "CRDSN", ReadKeyEncryptionKey()), "ALSADEX")
        pCrystalDatabase = EncryptString(ReadKey(K.RegistryMasterKey, "CRDB", "CRDatabase", ReadKeyEncryptionKey()), "ALSADEX")

        pCrystalKeepSavedDataBoolean = False
        pCrystalCustomViewerLogo = ""
        pCrystalPrintOnly = False
        pCrystalSetParms = False
        pbCrystalCommandTableLocated = False
        ' These global flags are also cleared here, so each report run must set them again.
        gDeveloperAuthorized = False
        gbRunningCommandLine = False
    End Sub

End Class
