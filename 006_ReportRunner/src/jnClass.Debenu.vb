' Prints one PDF file through a PDF library wrapper that is loaded from a DLL in the application
' folder. jnPrintPDF first resolves the DLL path through jnSetPDFDLLLocation, then unlocks the
' library and opens the file with its password. If the given INI file exists, it copies numeric
' values from its "Printer Settings" and "Printer Watermark" sections into the library's print
' settings. It then prints. Failures are reported in message boxes and turn the Boolean result
' False.
Imports System.Runtime.InteropServices

Imports Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary

Public Class jnClassDebenu

    ''' <summary>
    ''' Full path of the wrapper DLL. An empty string means it has not been resolved yet; once set,
    ''' it is reused for the life of this instance.
    ''' </summary>
    Private strQuickPDF_DLL_Location As String = ""
    ''' <summary>
    ''' Passed to UnlockKey before any file is opened; if UnlockKey does not return NoError,
    ''' jnPrintPDF leaves without opening or printing the file.
    ''' </summary>
    Private strQuickPDFUnlockKey As String = "YOUR-QUICKPDF-UNLOCK-KEY"

    ''' <summary>
    ''' Picks the x64 or x86 wrapper DLL from the application directory and stores its path in
    ''' strQuickPDF_DLL_Location, which the PDFLibrary constructor in jnPrintPDF needs.
    ''' </summary>
    Private Sub jnSetPDFDLLLocation()

        ' A path that is already set is kept, so the bitness check runs only on the first call per
        ' instance.
        If Not strQuickPDF_DLL_Location = "" Then Exit Sub

        ' When IsWOW64 returns True the x64 DLL name is used, otherwise the x86 one.
        If IsWOW64() Then
            strQuickPDF_DLL_Location = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "PDFLibraryNet_x64.dll")
        Else
            strQuickPDF_DLL_Location = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "PDFLibraryNet_x86.dll")
        End If

        Dim bolRetVal As Boolean = System.IO.File.Exists(System.IO.Path.Combine(strQuickPDF_DLL_Location))

    End Sub

    ''' <summary>
    ''' Returns True unless the password is rejected, PrintFile reports an error, or an exception is
    ''' thrown. Each of those cases shows an error box before returning False. The INI file is
    ''' optional, and a missing file means printing with the plain printer name and no custom
    ''' settings.
    ''' </summary>
    Public Function jnPrintPDF(ByVal strPDFFileName As String, ByVal strPDFPassword As String, ByVal strPrinterName As String, ByVal strINIFileName As String) As Boolean

        Dim bolRetVal As Boolean = True

        Try

            ' Must run before the library object is built, because the constructor loads the DLL
            ' from the stored path.
            jnSetPDFDLLLocation()

            Dim objPDF As Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary = New Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary(strQuickPDF_DLL_Location)

            ' Only NoError lets the method go on to open the file.
            If Not objPDF.UnlockKey(strQuickPDFUnlockKey) = CommonPDF.NoError Then GoTo ExitFunction

            ' Only InvalidPasswordError stops the method here; the file is named in the message so
            ' the user can find it in the queue directory.
            Select Case objPDF.OpenFileEx(strPDFFileName, strPDFPassword)
                Case CommonPDF.InvalidPasswordError
                    System.Windows.Forms.MessageBox.Show(System.String.Format("The password on {0} is incorrect. The file cannot be opened. The file will be left in the report queue directory, the program cannot do anything with it until the password is corrected.", strPDFFileName), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bolRetVal = False
                    GoTo ExitFunction
                Case Else

            End Select

            Dim iHOffset As Integer = 0
            Dim iVOffset As Integer = 0

            Dim iLeftMargin As Integer = 0
            Dim iTopMargin As Integer = 0
            Dim iRightMargin As Integer = 0
            Dim iBottomMargin As Integer = 0

            ' Holds the name handed to PrintFile. It stays the raw printer name unless the INI
            ' file exists, in which case EncodePrintName replaces it.
            Dim strPrinterName1 As String = strPrinterName

            ' Without an INI file, all setting code is skipped, including the name encoding below.
            If Not System.IO.File.Exists(strINIFileName) = True Then GoTo PrintNow

            ' The encoded name is what every SetPrintSettingsInt call and the final PrintFile use,
            ' so settings apply to that same name.
            strPrinterName1 = objPDF.EncodePrintName(strPrinterName)
            Dim strKeyValue As String = ""

            ' Each block below follows one pattern. Read a key with "" as default. Skip it when it
            ' is blank or not numeric. Otherwise pass the value with a fixed setting id for that
            ' key, and show a confirmation box when the call returns NoError.
            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Hoffset", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                ' The value is converted with CDbl then CInt, so decimal text is rounded: "2.6"
                ' becomes 3, and "2.5" becomes 2 because CInt rounds halves to even.
                iHOffset = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "Hoffset", "")))
                ' Confirmations appear only on success; a setting the library rejects is skipped
                ' silently, and the run continues.
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 2, iHOffset), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Hoffset to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Voffset", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                iVOffset = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "Voffset", "")))
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 4, iVOffset), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Voffset to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "LeftMargin", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                iLeftMargin = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "LeftMargin", "")))
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 6, iLeftMargin), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Left Margin to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "TopMargin", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                iTopMargin = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "TopMargin", "")))
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 7, iTopMargin), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Top Margin to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "RightMargin", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                iRightMargin = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "RightMargin", "")))
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 8, iRightMargin), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Right Margin to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "BottomMargin", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                iBottomMargin = CInt(CDbl(GetIniValue(strINIFileName, "Printer Settings", "BottomMargin", "")))
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 9, iBottomMargin), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Bottom Margin to {0}", strKeyValue))
            End If

            ' From here on, the parsed value goes straight into the call and is not kept in a
            ' local variable.
            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Copies", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 20, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Number of Copies to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "PaperSelect", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 1, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Paper Size to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "BinSelect", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 5, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Bin to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Orientation", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 72, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Orientation to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Duplex", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 12, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Duplex to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Settings", "Collate", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 73, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Collate to {0}", strKeyValue))
            End If

            ' The watermark keys come from a separate INI section but are applied through the same
            ' SetPrintSettingsInt call and printer name.
            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "Opacity", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 83, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark Opacity to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "Placement", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 84, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark Placement to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "Scale", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 85, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark Scale to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "Angle", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 86, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark Angle to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "Dodge", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 87, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark Dodge to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "HOffset", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 88, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark HOffset to {0}", strKeyValue))
            End If

            strKeyValue = GetIniValue(strINIFileName, "Printer Watermark", "VOffset", "")
            If Not strKeyValue = "" And IsNumeric(strKeyValue) Then
                If System.Int32.Equals(objPDF.SetPrintSettingsInt(strPrinterName1, 89, CInt(CDbl(strKeyValue))), CommonPDF.NoError) Then MsgBox(System.String.Format("Set Watermark VOffset to {0}", strKeyValue))
            End If

' Reached either after all INI settings are applied or directly when the INI file is missing.
PrintNow:

            ' This flag is passed as PrintFile's options, so the library's print setup dialog is
            ' requested when printing.
            Dim iFlag As Integer = CommonPDF.ShowPrintSetupDlgFromParentWnd

            ' Any return other than NoError counts as a failed print and makes the method return
            ' False.
            If Not objPDF.PrintFile(strPrinterName1, _
                                1, _
                                iFlag, _
                                CommonPDF.AppearanceNormal, _
                                0, _
                                strPDFFileName) = CommonPDF.NoError Then
                System.Windows.Forms.MessageBox.Show(System.String.Format("Report Runner failed to print to PDF file {0} on and printer {1}.", strPDFFileName, strPrinterName), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolRetVal = False
            End If

            ' Drops this method's reference to the library object before returning.
            objPDF = Nothing

        Catch Excp As System.Exception
            ' Any exception from loading, opening, configuring or printing ends up here. It
            ' produces a message box and a False result and is not rethrown.
            bolRetVal = False
            System.Windows.Forms.MessageBox.Show(System.String.Format("Report Runner failed with the error: {0}", Excp.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

' Shared exit for the early jumps after a failed unlock or a wrong password and for normal
' completion; the function returns whatever bolRetVal holds at that point.
ExitFunction:
        Return bolRetVal
    End Function

End Class
