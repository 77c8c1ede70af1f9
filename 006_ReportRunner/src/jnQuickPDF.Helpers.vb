' The helpers that jnQuickPDF's PDF jobs (merge, linearize, content streams, bookmark title, image, counts) and
' jnClassDebenu's print call: the library object, the results that the library's calls are compared with, file copies
' and the log.
Imports Report_Runner.DebenuPDFLibraryDLL1811

Partial Module jnQuickPDF

    ' the results of jnQuickPDF_MergeFileList
    Friend Const VERIFIED_AND_OK As Boolean = True
    Friend Const VERIFIED_AND_FAILED As Boolean = False

    ' jnQuickPDF_MergeFileList's permissions text: one digit a permission (1 allows it), in the order of EncodePermissions
    Friend Const PRINT_THE_DOCUMENT_DOT_POSITION As Integer = 1
    Friend Const COPY_OR_EXTRACT_DOT_POSITION As Integer = 2
    Friend Const ALLOW_MODIFY_DOT_POSITION As Integer = 3
    Friend Const ANNOTATE_FORMS_DOT_POSITION As Integer = 4
    Friend Const FILL_IN_FORMS_DOT_POSITION As Integer = 5
    Friend Const ALLOW_SCREEN_READER_DOT_POSITION As Integer = 6
    Friend Const ASSEMBLE_DOCUMENT_DOT_POSITION As Integer = 7
    Friend Const ALLOW_DEGRADED_PRINTING_DOT_POSITION As Integer = 8
    Friend Const PERMISSIONS_YES_ALLOW_PRINTING_PDF As Integer = 1

    ' the library's answer to a call that did its work, and its "true" option
    Friend Const QUICKPDF_SUCCESS As Integer = 1
    Friend Const QUICKPDF_TRUE As Integer = 1

    Friend Enum ProcessAction
        Failed = 0
        Success = 1
    End Enum

    ''' <summary>The library: a new instance of the wrapper, loaded from the given DLL.</summary>
    Friend Function jnQuickPDF_Init(ByVal strDLLLocation As String) As PDFLibrary
        Return New PDFLibrary(strDLLLocation)
    End Function

    Friend Function jnQuickPDF_GetLibrary(ByVal strDLLLocation As String) As PDFLibrary
        Return jnQuickPDF_Init(strDLLLocation)
    End Function

    Friend Function ConstructPDFLibraryExt(ByVal strDLLLocation As String) As PDFLibrary
        Return jnQuickPDF_Init(strDLLLocation)
    End Function

    ''' <summary>Sets where the library's DLL is, before the library is made.</summary>
    Friend Sub jnLoadQuickPDFLibrary()
        jnSetPDFDLLLocation()
    End Sub

    Friend Sub jnCommon_Initialize_Variables()
        jnSetPDFDLLLocation()
    End Sub

    Friend Function jnQuickPDF_Directory() As String
        jnSetPDFDLLLocation()
        Return System.IO.Path.GetDirectoryName(strQuickPDF_DLL_Location)
    End Function

    ''' <summary>The key that unlocks the library in that folder: the module's own key.</summary>
    Friend Function jnQuickPDF_GetUnlockKey(ByVal strDirectory As String) As String
        Return strQuickPDFUnlockKey
    End Function

    ''' <summary>Unlocks the library with the key.</summary>
    Friend Function jnQuickPDF_Load(ByVal objLibrary As PDFLibrary, ByVal strDLLLocation As String, ByVal strUnlockKey As String) As Integer
        If objLibrary.UnlockKey(strUnlockKey) = QUICKPDF_SUCCESS Then Return ProcessAction.Success
        Return ProcessAction.Failed
    End Function

    Friend Function jnQuickCrystalPDF_Load(ByVal objLibrary As PDFLibrary, ByVal strPDFFileName As String) As Integer
        Return objLibrary.LoadFromFile(strPDFFileName, "")
    End Function

    ''' <summary>Records the page, image and document counts of the loaded PDF for the report's variables.</summary>
    Friend Sub jnQuickPDF_GetPDFVariables(ByVal objLibrary As PDFLibrary)
        ReportRunner.vPDFPageCount = objLibrary.PageCount()
        ReportRunner.vPDFImageCount = objLibrary.ImageCount()
        ReportRunner.vPDFDocumentCount = objLibrary.DocumentCount()
    End Sub

    Friend Function Copy_File(ByVal strFrom As String, ByVal strTo As String, ByVal bOverwrite As Boolean) As Boolean
        Try
            System.IO.File.Copy(strFrom, strTo, bOverwrite)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function Delete_File(ByVal strFileName As String) As Boolean
        Try
            If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Copies the processed PDF over the report's PDF.</summary>
    Friend Function jnLoadPDFFileToCrystalViewer(ByVal strProcessedFileName As String, ByVal strPDFFileName As String, ByVal bOverwrite As Boolean) As Boolean
        Return Copy_File(strProcessedFileName, strPDFFileName, bOverwrite)
    End Function

    ''' <summary>Lets go of the processed PDF once it has been copied: the work file is deleted.</summary>
    Friend Function jnCloseCrystalReportMemoryStream(ByVal strProcessedFileName As String) As Boolean
        Return Delete_File(strProcessedFileName)
    End Function

    Friend Sub AppendTextToLog(ByVal strText As String)
        ReportRunner.jnJNRRLogFileUpdate(strText)
    End Sub

    Friend Sub jnLogMsg(ByVal strText As String)
        ReportRunner.jnJNRRLogFileUpdate(strText)
    End Sub

    ''' <summary>The PDF jobs' log: the program's log file.</summary>
    Friend NotInheritable Class jnTextLog
        Friend Shared Sub writeLineToLogFile(ByVal strText As String)
            ReportRunner.jnJNRRLogFileUpdate(strText)
        End Sub
    End Class

    ''' <summary>The licence data the PDF jobs read (the batch licence edition): the program's globals.</summary>
    Friend ReadOnly Property GetLicense As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Friend Function Get_BatchLicenseEdition() As String
        Return My.Application.gBatchLicenseEdition
    End Function

    ''' <summary>A setting of the PDF jobs (such as the image DPI of each type), kept with the program's settings.</summary>
    Friend Function jnGetSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return Interaction.GetSetting(Application.ProductName, strSection, strKey, "")
    End Function

    ''' <summary>Encrypts a PDF in place, 128-bit RC4, with the user password and every permission.</summary>
    Friend NotInheritable Class PdfEncryption
        Friend Shared Function SetRCEncryption128Bit(ByVal strPDFFileName As String, ByVal strPassword As String) As Boolean
            Dim objLibrary As PDFLibrary = jnQuickPDF_Init(strQuickPDF_DLL_Location)
            If objLibrary.UnlockKey(strQuickPDFUnlockKey) <> QUICKPDF_SUCCESS Then Return False
            Dim strTempFile As String = System.IO.Path.GetTempFileName()
            Dim bEncrypted As Boolean = objLibrary.EncryptFile(strPDFFileName, strTempFile, Guid.NewGuid().ToString(), strPassword, 1, objLibrary.EncodePermissions(1, 1, 1, 1, 1, 1, 1, 1)) = QUICKPDF_SUCCESS AndAlso Copy_File(strTempFile, strPDFFileName, True)
            Return Delete_File(strTempFile) AndAlso bEncrypted
        End Function
    End Class

    Friend NotInheritable Class DebugHelp
        Friend Shared Sub WriteLine(Optional ByVal strText As String = "")
            System.Diagnostics.Debug.WriteLine(strText)
        End Sub
    End Class

    Friend NotInheritable Class modUtilities
        Friend Shared Function GetTempFileName() As String
            Return System.IO.Path.GetTempFileName()
        End Function
    End Class

    ''' <summary>Puts a folder on the process's search path, so that a DLL there can be loaded.</summary>
    Friend NotInheritable Class SystemEnvironmentPath
        Friend Shared Sub Add(ByVal strFolder As String)
            Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
            If Array.IndexOf(strPath.Split(System.IO.Path.PathSeparator), strFolder) < 0 Then
                Environment.SetEnvironmentVariable("PATH", strFolder & System.IO.Path.PathSeparator & strPath)
            End If
        End Sub
    End Class

    ''' <summary>The parts of a piped value list (a form field's values, colours or border style), split at the separator.</summary>
    Private Sub jnQuickPDFGetCommands(ByVal strText As String, ByVal strSeparator As String, ByVal aParts As ArrayList)
        aParts.Clear()
        For Each strPart As String In Split(strText, strSeparator)
            aParts.Add(strPart)
        Next
    End Sub

End Module

''' <summary>The results of the PDF library as jnClassDebenu compares them: the library's own codes.</summary>
Friend NotInheritable Class CommonPDF
    ' a call that did its work
    Friend Const NoError As Integer = 1
    ' OpenFileEx: the password does not open the file
    Friend Const InvalidPasswordError As Integer = Global.DebenuPDFLibrary.NativeLibrary.ErrorWrongPassword
    ' PrintFile's options: show the printer set-up dialog over the program's window; and the pages' normal appearance
    Friend Const ShowPrintSetupDlgFromParentWnd As Integer = 1
    Friend Const AppearanceNormal As Integer = 0
End Class

Partial Public Class jnClassDebenu

    ''' <summary>True when the program runs as a 64-bit process (the 64-bit library is then loaded).</summary>
    Private Shared Function IsWOW64() As Boolean
        Return Environment.Is64BitProcess
    End Function

    Private Shared Function GetIniValue(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, strDefault)
    End Function

End Class

Partial Friend NotInheritable Class jnFiles

    Friend Shared Function DeleteFile(ByVal strFileName As String) As Boolean
        Try
            If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
            Return Not System.IO.File.Exists(strFileName)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Shared Function MoveFile(ByVal strFrom As String, ByVal strTo As String, ByVal bOverwrite As Boolean) As Boolean
        Try
            If bOverwrite AndAlso System.IO.File.Exists(strTo) Then System.IO.File.Delete(strTo)
            System.IO.File.Move(strFrom, strTo)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

Partial Module ReportRunner

    ''' <summary>
    ''' The run's named parameters that the PDF bookmark job reads (the document profile, bookmark headings by section):
    ''' no part of the program sets one, so each reads as not set.
    ''' </summary>
    Friend ReadOnly jnRR_Params As New jnReportRunnerParameters

End Module

Friend NotInheritable Class jnReportRunnerParameters

    Private ReadOnly values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Friend Function [Get](ByVal strName As String) As String
        Dim strValue As String = Nothing
        Return If(values.TryGetValue(strName, strValue), strValue, "")
    End Function

    Friend Function [Get](ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Dim strValue As String = Nothing
        Return If(values.TryGetValue(strSection & "|" & strKey, strValue), strValue, strDefault)
    End Function

End Class
