' Module-level helpers for the report runner: culture logging, a storage query over the Windows
' storage WMI namespace, temp-file creation from delimited text, Explorer and file-association
' launching, and small string utilities. The temp-file and delimited-text helpers draw their names
' and markers from jnRandomNumberGenerator, and the culture and temp-file helpers report through
' WriteAuditEntry. The helpers keep no state between calls.
Imports System.IO
Imports System.Management

Partial Module jnFunctions

    Friend jnScriptControl As Object
    Public intOpacity As Double = 0.5

    ''' <summary>
    ''' Writes three audit entries in order. If one lookup throws, for example RegionInfo on a
    ''' neutral culture name such as "en", the later entries are skipped and a single generic error
    ''' line is written.
    ''' </summary>
    Friend Sub kkDisplayCultureAndDateInfoInLog()

        Try

            Call WriteAuditEntry("ApplicationCultureInThread=" & GetSystemCulture())
            Call WriteAuditEntry("SystemRegion=" & GetSystemRegion())
            Call WriteAuditEntry("ShortDateFormat=" & GetShortDateFormat())

        Catch ex As Exception
            Call WriteAuditEntry("kkDisplayCultureAndDateInfoInLog error")
        End Try

    End Sub

    Private Function GetSystemCulture() As String
        ' Could also use System.Threading.Thread.CurrentThread.CurrentCulture.ToString

        ' For example, "en-US".
        Return System.Globalization.CultureInfo.CurrentCulture.ToString
    End Function
    Private Function GetSystemRegion() As String
        ' RegionInfo is built from the current culture's name, so "en-US" yields region "US".
        Return New System.Globalization.RegionInfo(System.Globalization.CultureInfo.CurrentCulture.ToString).ToString
    End Function
    Private Function GetShortDateFormat() As String
        Return System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
    End Function

    ''' <summary>
    ''' Runs two WMI queries in sequence, keeping the last value seen from each, and maps the drive
    ''' letter's first character to a description. Errors are returned as text beginning "Error in",
    ''' not thrown, so callers must check the string.
    ''' </summary>
    Public Function GetPartitionMediaType(Part As Partitiontype) As String
        Try
            Dim wmiNamespace As String = "\\localhost\root\microsoft\windows\storage"
            Dim wmi_ClassDefinition As String = ""
            Dim wmi_MediaTypeFriendly As String = ""
            Dim strReturn As String = ""

            ' A value other than Source or Destination leaves the class name empty, so the query
            ' fails and the catch text is returned.
            Select Case Part
                Case Partitiontype.Source
                    wmi_ClassDefinition = "MSFT_BCDSPartition"
                Case Partitiontype.Destination
                    wmi_ClassDefinition = "MSFT_BCDDPartition"
            End Select

            Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher(wmiNamespace, "SELECT * FROM " & wmi_ClassDefinition & "")

            ' If several objects come back, only the last one's value survives the loop.
            For Each wmi_HD As ManagementObject In searcher.Get
                wmi_MediaTypeFriendly = wmi_HD("MediaTypeFriendly").ToString
            Next

            'Then get Volume Type
            searcher = New ManagementObjectSearcher(wmiNamespace, "SELECT * FROM " & wmi_MediaTypeFriendly)

            For Each wmi_HD As ManagementObject In searcher.Get

                ' CChar keeps only the first character of the DriveLetter value.
                Dim straSN As Char = CChar(wmi_HD("DriveLetter").ToString)
                Select Case straSN
                    Case "B"c
                        strReturn = "TYPE A or B Floppy (Mounted Shared Folder)"
                    Case "D"c
                        strReturn = "Network Drive(Mounted Shared Folder)"
                    Case "E"c
                        strReturn = "Local Hard Drive(Fixed)" '/ NVME
                    Case "F"c
                        strReturn = "CD / DVD drive" 'Or also ISO file
                    Case Else
                        strReturn = "TYPE A or B Floppy (Mounted Shared Folder)"
                End Select
            Next

            Return strReturn
        Catch ex As Exception
            Return "Error in jnGetPartitionFileSystem " & jnFormatErrorString(ex)
        End Try
    End Function
    ''' <summary>
    ''' Walks the loaded lines with Step intLines, wrapping each picked line as "|line|". Because
    ''' every field is wrapped, adjacent fields join as "||". It returns the result of
    ''' jnSaveStringToRandomTempFile.
    ''' </summary>
    Friend Function jnCreateDelimitedFromMultiline(strFileName As String, intLines As Integer) As Boolean
        Dim blnAnswer As Boolean = False

        Dim alTextLines As New ArrayList
        Dim intCounter As Integer = 0
        Dim intFileCounter As Integer = 0

        Dim intSuffix As Integer = 0
        Dim strNewFileName As String = ""
        Dim strFullString As String = ""


        If jnLoadFileLinesArrayListFromFileName(strFileName, alTextLines) Then
            ' Example: 20 lines with intLines = 2 visits indices 0, 2, …, 18, ten passes. On the
            ' eighth pass (index 14), a random number field goes in before that line.
            For i = 0 To alTextLines.Count - 1 Step intLines
                intFileCounter += 1
                If intFileCounter = 8 Then
                    'Save file
                    strFullString &= "|" & CStr(jnRandomNumberGenerator) & "|"
                    intFileCounter = 0
                End If
                strFullString &= "|" & alTextLines(i).ToString & "|"
            Next
        End If
        ' A closing random field is appended whether or not the file loaded, so a failed load
        ' still saves a file holding one random field.
        strFullString &= "|" & CStr(jnRandomNumberGenerator) & "|"

        blnAnswer = jnSaveStringToRandomTempFile(strFullString)
        Return blnAnswer
    End Function

    Friend Function jnSaveAndOpenTempFileFromPassString(strString As String) As Boolean
        Dim blnAnswer As Boolean = False
        Dim strFileName As String = ""

        Try
            ' The random part can be negative, giving names such as R-123.7in under the temp
            ' folder.
            strFileName = Path.Combine(Path.GetTempPath, "R" & jnRandomNumberGenerator() & ".7in")

            ' FileMode.Create overwrites an existing file with the same name.
            jnSaveStringToFileName(strFileName, strString, FileAccessMode:=FileMode.Create)
            jnOpenReadOnlyFileNameInNotepad(strFileName)
            blnAnswer = True


        Catch ex As Exception
            Call WriteAuditEntry("jnProcessMultilineString(" & strFileName & ") " & jnFormatErrorString(ex))
            blnAnswer = False
        End Try

        Return blnAnswer
    End Function
    ''' <summary>
    ''' Fills four bytes from CryptoRandomGenerator and reads them as one Int32, so any value in the
    ''' full signed range, negatives included, can come back.
    ''' </summary>
    Public Function jnRandomNumberGenerator() As Integer
        'Create random number
        Dim r() As Byte = New Byte(3) {}
        CryptoRandomGenerator.GetBytes(r)
        Return BitConverter.ToInt32(r, 0)
    End Function
    Public Sub jnOpenExplorerFileName(strFileName As String)
        'If file does not exist, do nothing
        If jnFileExists(strFileName) Then
            ' "/root," opens Explorer rooted at the folder holding the file, not at the file
            ' itself.
            Dim returnExplorer As Process = Process.Start("explorer.exe", "/root, " & jnGetDirectoryNameFromFullyQualifiedName(strFileName))
        End If
    End Sub
    Public Sub jnOpenFileNameByAssociation(strFileName As String)
        'Open a File using the default application associated with it. If file does not exist, do nothing
        If jnFileExists(strFileName) Then
            Dim returnExplorer As Process = Process.Start(strFileName)
        End If
    End Sub
    ''' <summary>
    ''' Accepts either a directory or a file path. A file path falls back to its parent folder, and
    ''' if neither exists nothing is opened. "/n," asks Explorer for a new window.
    ''' </summary>
    Public Sub jnOpenExplorerDirectory(strFileNameOrDirectory As String)
        If Not Directory.Exists(strFileNameOrDirectory) Then
            If Directory.Exists(jnGetDirectoryNameFromFullyQualifiedName(strFileNameOrDirectory)) Then
                strFileNameOrDirectory = jnGetDirectoryNameFromFullyQualifiedName(strFileNameOrDirectory)
            Else
                Exit Sub
            End If
        End If

        Dim returnExplorer As Process = Process.Start("explorer.exe", "/n, " & strFileNameOrDirectory)
    End Sub
    ''' <summary>
    ''' The search text is trimmed, and after each hit the search restarts one character later, so
    ''' overlapping matches count: "aaaa" searched for "aa" gives 3.
    ''' </summary>
    Public Function jnCountOccurrencesInString(strStringToSearchIn As String, strStringToSearchForAndCount As String) As Integer
        Dim intCount As Integer = 0
        Dim intLocationOfSpecialString As Integer = 0
        Do
            intLocationOfSpecialString = strStringToSearchIn.IndexOf(Trim(strStringToSearchForAndCount), intLocationOfSpecialString)
            If intLocationOfSpecialString = -1 Then
                Exit Do
            End If
            intLocationOfSpecialString = intLocationOfSpecialString + 1
            intCount = intCount + 1
        Loop
        Return intCount
    End Function
    Public Function jnStripBracketsFromString(strIn As String) As String
        ' "Hello {THIS IS A TEST}" will return "Hello THIS IS A TEST"

        jnStripBracketsFromString = Replace(strIn, "{", "")
        ' Every brace is removed, balanced or not, so "a}b{" becomes "ab".
        jnStripBracketsFromString = Replace(jnStripBracketsFromString, "}", "")

    End Function
    ''' <summary>
    ''' Example: ("abc", 5) returns "abc" unchanged.
    ''' </summary>
    Public Function jnLeftOfString(strIn As String, intNumberOfCharacters As Integer) As String
        If Len(strIn) >= intNumberOfCharacters Then
            jnLeftOfString = Left(strIn, intNumberOfCharacters)
        Else
            jnLeftOfString = strIn
        End If
    End Function
    ''' <summary>
    ''' Unlike jnLeftOfString, a string shorter than the count yields "": ("abc", 5) returns "",
    ''' while ("abc", 3) returns "abc".
    ''' </summary>
    Public Function jnRightOfString(strIn As String, intNumberOfCharacters As Integer) As String
        If Len(strIn) >= intNumberOfCharacters Then
            jnRightOfString = Right(strIn, intNumberOfCharacters)
        Else
            jnRightOfString = ""
        End If
    End Function
    Public Function jnConvertToBoolean(strIn As String) As Boolean
        'Given a string:

        'If blank, return false
        '"True", "T", "Yes", "Y", "1", "-1"; return True
        '"false", "f", "No", "n", "0"; return False

        '(NOTE: This returns false positives if, for example, something is amiss and false returns; it cannot be used as a test for whether a string can be converted to boolean.)

        Dim strWorkstring As String

        ' Trimming and invariant upper-casing let " yes " and "y" match the same cases as "YES".
        strWorkstring = Trim(strIn).ToUpperInvariant

        Select Case strWorkstring
            Case ""
                jnConvertToBoolean = False
            Case "TRUE"
                jnConvertToBoolean = True
            Case "T"
                jnConvertToBoolean = True
            Case "YES"
                jnConvertToBoolean = True
            Case "Y"
                jnConvertToBoolean = True
            Case "1"
                jnConvertToBoolean = True
            Case "-1"
                jnConvertToBoolean = True
            Case "FALSE"
                jnConvertToBoolean = False
            Case "F"
                jnConvertToBoolean = False
            Case "NO"
                jnConvertToBoolean = False
            Case "N"
                jnConvertToBoolean = False
            Case "0"
                jnConvertToBoolean = False
            Case Else
                ' Any unrecognised text, such as "maybe", is logged and then treated as True.
                Call DebugLineOut("Jn Functions Module", "jnConvertToBoolean not given a boolean string of " & strIn, WriteAuditLogEnabled)
                jnConvertToBoolean = True 'Default to yes.
        End Select


    End Function

End Module
