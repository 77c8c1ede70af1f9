' Password-protects a PDF and then runs a small script of form-field commands against it.
' jnQuickPDF_PasswordProtectOnly encrypts the file through the PDF library into a work-in-progress
' copy and renames that copy over the original. Only after that succeeds, and only if a script
' file is named, does it pass the same password to jnQuickPDF_DoPDFFormFieldProcessing. That
' routine splits each script line into a command list whose first item picks the action. It then
' makes two passes: one that only checks Get and Check commands, and one that runs Get, Modify and
' Save in script order against a shared list holding one field at a time. Option Compare Text
' makes every command-name comparison below case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ChilkatDotNet48
Imports System.Reflection
Imports System.Management
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports System.ServiceProcess
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports DevComponents.DotNetBar.Schedule
Imports CrystalDecisions.ReportSource
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.Editors
Imports System.Math
Imports DevComponents.WinForms
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.Data.Sql


Partial Module jnQuickPDF


    ''' <summary>
    ''' Returns False at the first step that fails, logging it on the way out. Nothing here rolls
    ''' back work done by earlier script lines, so any Save already run in the second pass stays in
    ''' the PDF.
    ''' </summary>
    Private Function jnQuickPDF_DoPDFFormFieldProcessing(ByVal strPDFFileName As String, ByVal strPasswordForOpening As String, ByVal strPDFFormFieldsScriptFileName As String) As Boolean

        Dim booReturnResult As Boolean = True

        ' The password is checked before the script is read, so a file that cannot be opened never
        ' has its commands parsed.
        If jnQuickPDF_CheckPDFPasswordIsCorrect(strPDFFileName, strPasswordForOpening) = False Then
            booReturnResult = False
            jnQuickPDF_Log(jnQuickPDF_PDF_Password_Is_Wrong, strPDFFileName, 2021)
            Return booReturnResult
        End If

        Dim alCommandLines As New ArrayList
        ' A script file that cannot be read returns False without adding a log entry in this
        ' method.
        Dim booGotScriptFile As Boolean = jnQuickPDF_Get_Commandlines_From_Script_File(strPDFFormFieldsScriptFileName, alCommandLines)
        If booGotScriptFile = False Then
            booReturnResult = False
            Return booReturnResult
        End If

        ' One command list is reused for every line, which is why it is cleared before each
        ' extraction; otherwise items left over from a longer earlier line would sit at the higher
        ' indices.
        Dim alCommands As New ArrayList

        'first do the actual reading of the form - without doing anything
        For x As Integer = 0 To jnArrayList_GetCount(alCommandLines) - 1 Step 1

            jnList_Clear(alCommands)

            Dim booExtractedCommandsOK As Boolean = jnQuickPDF_Extract_Commands_From_Commandline(jnArray_ToString(jnArrayList_GetValue(alCommandLines, x)), alCommands)
            If booExtractedCommandsOK = False Then
                booReturnResult = False
                Return booReturnResult
            End If

            ' Item 0 is the command name, and items 2 to 6 are the arguments for the field check;
            ' item 1 is not read by this pass.
            If jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Get_Entry Or jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Check_Entry_Exists Then
                ' This pass only validates: it keeps no field state and never modifies or saves. A
                ' bad Get or Check anywhere in the script therefore fails before any Save in the
                ' second pass can write to the file.
                If jnQuickPDF_Do_PDF_Form_Field_Processing(strPDFFileName, strPasswordForOpening, jnArray_ToString(jnArrayList_GetValue(alCommands, 2)), jnArray_ToString(jnArrayList_GetValue(alCommands, 3)), jnArray_ToString(jnArrayList_GetValue(alCommands, 4)), jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnArray_ToBoolean(jnArrayList_GetValue(alCommands, 6))) = False Then
                    ' Each failure is logged twice, once to the form-field error log in the errors
                    ' folder and once against the PDF itself.
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1972)
                    booReturnResult = False
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1969)
                    Return booReturnResult
                End If
            End If
        Next

        'now do the processing
        Dim alPDFFormFields As New ArrayList

        ' The second pass starts here. alPDFFormFields carries one field's values from a Get,
        ' through any Modify lines, to the Save. Its slots are addressed by the
        ' jnQuickPDF_PDFFormFieldEntry...ArrayIndexNumber constants.
        For x As Integer = 0 To jnArrayList_GetCount(alCommandLines) - 1 Step 1

            jnList_Clear(alCommands)

            Dim booExtractedCommandsOK As Boolean = jnQuickPDF_Extract_Commands_From_Commandline(jnArray_ToString(jnArrayList_GetValue(alCommandLines, x)), alCommands)
            If booExtractedCommandsOK = False Then
                booReturnResult = False
                Return booReturnResult
            End If

            ' A Get repeats the same field check as the first pass, then loads that field's values
            ' into alPDFFormFields.
            If jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Get_Entry Then
                '100,511,20,3,50D, name
                If jnQuickPDF_Do_PDF_Form_Field_Processing(strPDFFileName, strPasswordForOpening, jnArray_ToString(jnArrayList_GetValue(alCommands, 2)), jnArray_ToString(jnArrayList_GetValue(alCommands, 3)), jnArray_ToString(jnArrayList_GetValue(alCommands, 4)), jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnArray_ToBoolean(jnArrayList_GetValue(alCommands, 6))) = False Then
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1974)
                    booReturnResult = False
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1971)
                    Return booReturnResult
                End If

                ' Reaching three or more stored items here means the previous Get was never
                ' followed by a Save. This logs, shows a message and drops the unsaved values; processing continues.
                If jnArrayList_GetCount(alPDFFormFields) >= 3 Then
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1981)
                    jnMsgBox(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, 2020)
                    jnList_Clear(alPDFFormFields)
                End If

                'get the value that's in the PDF form into the list
                If jnQuickPDF_Get_PDF_Form_Field_Entry_Into_List(strPDFFileName, strPasswordForOpening, jnArray_ToString(jnArrayList_GetValue(alCommands, 2)), jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), alPDFFormFields) = False Then
                    ' A failed load stops the whole run, leaving whatever the list held from
                    ' earlier lines unused.
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1978)

                    booReturnResult = False
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1972)
                    Return booReturnResult

                End If

            ElseIf jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Modify_Entry Then

                ' A Modify edits the text slot of the field loaded by the most recent Get. The
                ' edited string is written back to the same slot after the branch, so consecutive
                ' Modify lines act on each other's results.
                Dim strModifiedText As String

                strModifiedText = jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryTextArrayIndexNumber)

                ' Item 5 selects the operation family. Core commands take items 4 to 7, while
                ' string functions take items 4 to 11; empty items between commas still hold their
                ' positions.
                If jnStringInArray(jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnQuickPDF_Modify_Field_Core_Commands) = True Then

                    If jnQuickPDF_Modify_PDF_Form_Field_Entry(strModifiedText, jnArray_ToString(jnArrayList_GetValue(alCommands, 4)), jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnArray_ToString(jnArrayList_GetValue(alCommands, 6)), jnArray_ToString(jnArrayList_GetValue(alCommands, 7))) = False Then
                        jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1976)
                        booReturnResult = False
                        jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1973)
                        Return booReturnResult
                    End If

                    '"1100,511,20,3,50D, name, substring, some,,,10"
                ElseIf jnStringInArray(jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnQuickPDF_Modify_Field_String_Functions) = True Then
                    '100,511,20,3,50D,name,pos,"Rte78",10,compare,,10 
                    '1100,511,20,3,50D, name, substring, some,,,10
                    'strString:   This is some nice text

                    If jnQuickPDF_Modify_PDF_Form_Field_Entry_String_Functions(strModifiedText, jnArray_ToString(jnArrayList_GetValue(alCommands, 4)), jnArray_ToString(jnArrayList_GetValue(alCommands, 5)), jnArray_ToString(jnArrayList_GetValue(alCommands, 6)), jnArray_ToString(jnArrayList_GetValue(alCommands, 7)), jnArray_ToString(jnArrayList_GetValue(alCommands, 8)), jnArray_ToString(jnArrayList_GetValue(alCommands, 9)), jnArray_ToString(jnArrayList_GetValue(alCommands, 10)), jnArray_ToString(jnArrayList_GetValue(alCommands, 11))) = False Then
                        jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1975)
                        booReturnResult = False
                        jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1974)
                        Return booReturnResult
                    End If

                Else
                    ' An operation name found in neither list is treated as a script error, and
                    ' the whole run fails.
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1977)
                    booReturnResult = False
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1975)
                    Return booReturnResult
                End If

                ' The text slot is only written back once the chosen modify call has succeeded.
                jnList_SetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryTextArrayIndexNumber, strModifiedText)

            ElseIf jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Save_Entry Then

                'save the field back into the PDF meta data
                If jnQuickPDF_Save_PDF_Form_Field(strPDFFileName,
                                                  strPasswordForOpening,
                                                  jnArray_ToString(jnArrayList_GetValue(alCommands, 2)),
                                                  jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryNameArrayIndexNumber),
                                                  jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryTextArrayIndexNumber),
                                                  jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryRGBArrayIndexNumber),
                                                  jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryFontArrayIndexNumber),
                                                  jnList_GetValue(alPDFFormFields, jnQuickPDF_PDFFormFieldEntryFontSizeArrayIndexNumber)) = False Then

                    ' A failed Save returns before the list is cleared. The values sent to the
                    ' save are the ones from the last Get plus any Modify steps made since.
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strErrors_Folder & jnQuickPDF_PDF_FormField_Error_Log_File_Name, 1983)
                    booReturnResult = False
                    jnQuickPDF_Log(jnQuickPDF_PDF_Form_Fields_Get_Entry_Error & strPDFFileName, strPDFFileName, 1976)
                    Return booReturnResult
                End If

                'reset the list
                jnList_Clear(alPDFFormFields)

            ElseIf jnArray_ToString(jnArrayList_GetValue(alCommands, 0)) = jnQP_PDF_Form_Fields_Check_Entry_Exists Then

            End If
        Next

        ' Check lines do nothing in this pass because they were already run in the first pass. A
        ' script with no lines returns True.
        Return booReturnResult

    End Function

    ''' <summary>
    ''' Returns True when encryption, the rename and any form script all succeed. A password of zero
    ''' or one character skips encryption but still returns True and still runs the form script with
    ''' that password.
    ''' </summary>
    Public Function jnQuickPDF_PasswordProtectOnly(ByVal strPDFFileName As String, ByVal strPassword As String, ByVal strPermissions As String, ByVal strPDFFormFieldsScriptFileName As String) As Boolean

        Dim booReturnResult As Boolean = True
        jnGetTokensFromDatabase()

        Dim objDebenuPDFLibrary As New DebenuPDFLibraryDLL1811.PDFLibrary(strQuickPDF_DLL_Location)
        Dim strReturnFile As String
        ' The library writes the encrypted output to this work-in-progress file, so the original
        ' is only replaced after SetPassword succeeds.
        strReturnFile = jnGet_Temp_File_Name_Work_In_Progress_From_File_Name(strErrors_Folder, strPDFFileName)

        ' If the unlock key is rejected, encryption and the form script are both skipped, and the
        ' method returns False.
        Dim intErrorCheck As Integer = objDebenuPDFLibrary.UnlockKey(strQuickPDFUnlockKey)

        If intErrorCheck = jnQP_Succeeded Then

            ' The test is length greater than one, so a single-character password is handled the
            ' same as no password.
            If jnString_Length(strPassword) > 1 Then

                Dim intNoModify As Integer
                Dim intNoCopy As Integer
                Dim intNoExtract As Integer
                Dim intNoAdd As Integer
                Dim intNoFill As Integer
                Dim intNoAssemble As Integer
                Dim intNoPrint As Integer
                Dim intNoDigital As Integer
                Dim intNoPrintHighRes As Integer

                ' Each one-character slice of strPermissions, at positions 1 to 9, becomes one
                ' flag in SetPassword's argument order. For example, "010000100" gives NoCopy and
                ' NoPrint as 1 and every other flag as 0, as read by jnGetInteger.
                intNoModify = jnGetInteger(jnGetSubstring(strPermissions, 1, 1))

                ' Without the pro-line key, NoModify is forced to 1 whatever the permission string
                ' says.
                If objDebenuPDFLibrary.CheckKey(jnProductVersionProLine) = jnQP_CheckKeyOK Then

                Else
                    intNoModify = jnNumberOne
                End If

                intNoCopy = jnGetInteger(jnGetSubstring(strPermissions, 2, 1))
                intNoExtract = jnGetInteger(jnGetSubstring(strPermissions, 3, 1))
                intNoAdd = jnGetInteger(jnGetSubstring(strPermissions, 4, 1))
                intNoFill = jnGetInteger(jnGetSubstring(strPermissions, 5, 1))
                intNoAssemble = jnGetInteger(jnGetSubstring(strPermissions, 6, 1))
                intNoPrint = jnGetInteger(jnGetSubstring(strPermissions, 7, 1))
                intNoDigital = jnGetInteger(jnGetSubstring(strPermissions, 8, 1))
                intNoPrintHighRes = jnGetInteger(jnGetSubstring(strPermissions, 9, 1))

                ' Without the pro-line key, NoPrintHighRes is forced to 0, overriding position 9
                ' of the permission string.
                If objDebenuPDFLibrary.CheckKey(jnProductVersionProLine) = jnQP_CheckKeyOK Then

                Else
                    intNoPrintHighRes = jnNumberZero
                End If

                Dim intEncryptionLevel As Integer = 3

                ' SetPassword reads the original file and writes the encrypted copy to
                ' strReturnFile, leaving the original unchanged until the rename below.
                Dim intProtectResult As Integer = objDebenuPDFLibrary.SetPassword(strPDFFileName, strReturnFile, strPassword, intEncryptionLevel,
                                            intNoModify, intNoCopy, intNoExtract, intNoAdd, intNoFill, intNoAssemble, intNoPrint, intNoDigital, intNoPrintHighRes)

                If intProtectResult <> jnQP_Succeeded Then

                    ' The log entry appends the library's own error text. The work-in-progress
                    ' file is not renamed, and the form script is skipped.
                    jnQuickPDF_Log(jnQuickPDF_Password_Protection_Failed & " - " & jnQuickPDF_FunctionErrorString(), strPDFFileName, 2105)
                    booReturnResult = False

                Else
                    ' The rename overwrites the original PDF. If it fails, the method returns
                    ' False and the form script is skipped.
                    If jnRenameFileAndOverwriteIfNeeded(strReturnFile, strPDFFileName, jnNumberOne) = False Then
                        booReturnResult = False
                    End If
                End If

            End If

        Else
            booReturnResult = False
            ' This log call passes no file name, unlike the other failures in this method.
            jnQuickPDF_Log(jnQuickPDF_Invalid_Trial_Version_Key_For_QuickPDF, 2110)
        End If

        ' The library object is released before the form script runs, because that script opens
        ' the now-encrypted file again using the same password.
        objDebenuPDFLibrary = Nothing
        '**********************************************************
        'password protection complete, now do the form field processing
        '**********************************************************

        If booReturnResult = True Then

            ' An empty script name means only the password protection is wanted.
            If strPDFFormFieldsScriptFileName <> jnEmptyString() Then
                'does the form fields have an entry
                If jnQuickPDF_DoPDFFormFieldProcessing(strPDFFileName, strPassword, strPDFFormFieldsScriptFileName) = False Then

                    'Most likely thrown in QUick PDF code so log above message
                    jnQuickPDF_Log(jnQuickPDF_Password_Protection_Failed, 26035)
                    ' Encryption has already been applied by this point, so a failed form script
                    ' leaves the file protected but returns False under the password-protection
                    ' message.
                    booReturnResult = False

                Else
                    'would do form field processing here (eg delete form field)
                End If
            End If
        End If

        ' Each failing branch above sets the result to False, and the form script runs only while
        ' it is still True.
        Return booReturnResult

    End Function

End Module
