Imports System.IO
Imports System.Reflection
Imports Report_Runner
Imports Xunit

' The jobs of the program's helpers, run through its own code: zipping files (jnZip, as the mail senders do),
' speaking a report to a WAV file (jnClassSpeech, as the WAV export does), editing and saving a settings file
' (frmTextEditor), and the file helper of jnFunctions the other jobs copy with. The modules and most members are
' Friend: they are reached by name.
Public Class HelperJobsTests

    ''' <summary>
    ''' The program's assembly, found through a type this project can name. Every module lookup
    ''' below goes through it. Assembly.GetType returns Nothing for a name it cannot find, so a
    ''' wrong module name fails on the next member access with a NullReferenceException.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassSpeech).Assembly

    ''' <summary>
    ''' Module members are shared, so the method is invoked with a Nothing target, and AnyMember
    ''' finds Friend and Private methods too. The name must be unique in the module, because
    ''' GetMethod without parameter types throws AmbiguousMatchException on overloads. The arguments
    ''' must match the method's parameters in count and type, and an exception thrown inside arrives
    ''' wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Function ModuleCall(ByVal moduleName As String, ByVal name As String, ParamArray args As Object()) As Object
        Return Program.GetType("Report_Runner." & moduleName).GetMethod(name, AnyMember).Invoke(Nothing, args)
    End Function

    ''' <summary>
    ''' Returns the FieldInfo rather than its value, so callers can both read and write the shared
    ''' field.
    ''' </summary>
    Private Shared Function ModuleField(ByVal moduleName As String, ByVal name As String) As FieldInfo
        Return Program.GetType("Report_Runner." & moduleName).GetField(name, AnyMember)
    End Function

    ''' <summary>Sets up jnZip as the mail senders do (ZipInitialize, the file list, the archive name and password) and zips.</summary>
    Private Shared Function Zip(ByVal archive As String, ByVal password As String, ParamArray files As String()) As Boolean
        ' Runs before the field reads below, so they see the list and settings in place after
        ' initialising.
        ModuleCall("jnZip", "ZipInitialize")
        ' GetValue hands back the list object itself, so AddRange fills the list held in the
        ' module's field.
        Dim list As ArrayList = CType(ModuleField("jnZip", "strZipArrayListFiles").GetValue(Nothing), ArrayList)
        list.AddRange(files)
        ModuleField("jnZip", "strZipFileNameSaveAs").SetValue(Nothing, archive)
        ModuleField("jnZip", "strZipPassword").SetValue(Nothing, password)
        Return CBool(ModuleCall("jnZip", "ZipFiles"))
    End Function

    <Fact>
    Public Sub Zip_PutsTheExportedFilesIntoOneArchive()
        Dim folder As String = NewFolder("helpers")
        Dim report As String = Path.Combine(folder, "Sales.pdf")
        Dim data As String = Path.Combine(folder, "Sales.csv")
        File.WriteAllText(report, "%PDF-1.4 report")
        File.WriteAllText(data, "Region,Total" & vbCrLf & "North,42")
        Dim archive As String = Path.Combine(folder, "Sales.zip")

        ' An empty password is used here. Reading the entry back below with System.IO.Compression
        ' only works for unencrypted entries, because that library does not decrypt.
        Assert.True(Zip(archive, "", report, data))

        Using zipped As Compression.ZipArchive = Compression.ZipFile.OpenRead(archive)
            ' Names are compared in order and as bare file names: the archive must hold the files
            ' flat, in the order they were passed.
            Assert.Equal({"Sales.pdf", "Sales.csv"}, zipped.Entries.Select(Function(entry) entry.FullName).ToArray())
            Using reader As New StreamReader(zipped.GetEntry("Sales.csv").Open())
                Assert.Equal("Region,Total" & vbCrLf & "North,42", reader.ReadToEnd())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Zip_WithAPassword_EncryptsTheEntries_AndAMissingFileWritesNoArchive()
        Dim folder As String = NewFolder("helpers")
        Dim report As String = Path.Combine(folder, "Report.txt")
        File.WriteAllText(report, "secret figures")
        Dim locked As String = Path.Combine(folder, "Locked.zip")

        ' The archive begins with the first entry's local header: a 4-byte signature, a 2-byte
        ' version, then the 2-byte flags. That is why the check reads a UInt16 at offset 6.
        Assert.True(Zip(locked, "pass word", report))
        ' Bit 0 of the first entry's general purpose flags marks it encrypted.
        Assert.Equal(1, BitConverter.ToUInt16(File.ReadAllBytes(locked), 6) And 1)

        ' A source file that does not exist makes ZipFiles report False, and no archive is left on
        ' disk.
        Dim missing As String = Path.Combine(folder, "Missing.zip")
        Assert.False(Zip(missing, "", Path.Combine(folder, "NotThere.txt")))
        Assert.False(File.Exists(missing))
    End Sub

    <Fact>
    Public Sub Speech_SpeaksTheReportTextToAWavFile()
        Dim folder As String = NewFolder("helpers")
        Dim wave As String = Path.Combine(folder, "Report.wav")
        ' CreateInstance with True also accepts a non-public constructor.
        Dim speech As jnClassSpeech = CType(Activator.CreateInstance(GetType(jnClassSpeech), True), jnClassSpeech)
        speech.TextToSpeak = "Sales by region. North: forty two."
        speech.OutputFileName = wave
        ' Dispose runs before the file is read back, so the test inspects the output only after
        ' the speech object is released.
        speech.GetType().GetMethod("Speak", AnyMember).Invoke(speech, Nothing)
        speech.GetType().GetMethod("Dispose", AnyMember).Invoke(speech, Nothing)

        ' A WAV file is a RIFF container, with "RIFF" at bytes 0–3 and "WAVE" at bytes 8–11 around
        ' the size field. More than 1000 bytes means there is content past the header.
        Dim bytes As Byte() = File.ReadAllBytes(wave)
        Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        Assert.Equal("WAVE", Text.Encoding.ASCII.GetString(bytes, 8, 4))
        Assert.True(bytes.Length > 1000)
    End Sub

    <Fact>
    Public Sub TextEditor_LoadsTheFile_AndSavesTheEditedText()
        Dim folder As String = NewFolder("helpers")
        Dim settings As String = Path.Combine(folder, "Batch.ini")
        File.WriteAllText(settings, "[Options]" & vbLf & "Subject=Monthly sales")
        Dim editor As New frmTextEditor
        Try
            ' The file name is set before Show, and DoEvents then runs the messages Show queued,
            ' before the loaded text is checked.
            CType(Member(editor, "TextBoxFileName"), Control).Text = settings
            editor.Show()
            Windows.Forms.Application.DoEvents()
            Dim text As RichTextBox = CType(Member(editor, "TextBoxFileContents"), RichTextBox)
            Assert.Equal("[Options]" & vbLf & "Subject=Monthly sales", text.Text)

            ' With the caret moved to the end, setting SelectedText inserts there. This appends
            ' the new line without replacing the existing text.
            text.SelectionStart = text.TextLength
            text.SelectedText = vbLf & "ZipPassword=open"
            ' The save button's Click handler is called directly, with a Nothing sender.
            editor.GetType().GetMethod("JnButtonEditorSave_Click", AnyMember).Invoke(editor, New Object() {Nothing, EventArgs.Empty})

            Assert.Equal("[Options]" & vbLf & "Subject=Monthly sales" & vbLf & "ZipPassword=open", File.ReadAllText(settings))
        Finally
            editor.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TextEditor_SavingASqlFile_PutsTheMarkerOnALineOfItsOwn()
        Dim settings As String = Path.Combine(NewFolder("helpers"), "Sales.sql")
        File.WriteAllText(settings, "SELECT Region FROM Sales")
        Dim editor As New frmTextEditor
        Try
            CType(Member(editor, "TextBoxFileName"), Control).Text = settings
            ' With the ".SQL" suffix set, saving puts the "-- --EndOfFile" line before the query,
            ' as the expected lines show.
            editor.strFileNameSuffix = ".SQL"
            editor.Show()
            Windows.Forms.Application.DoEvents()
            editor.GetType().GetMethod("JnButtonEditorSave_Click", AnyMember).Invoke(editor, New Object() {Nothing, EventArgs.Empty})

            ' ReadAllLines splits on both CRLF and LF, so the check does not depend on which
            ' ending follows the marker.
            Assert.Equal({"-- --EndOfFile", "SELECT Region FROM Sales"}, File.ReadAllLines(settings))
        Finally
            editor.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CopyFile_ReportsAFailedCopy_InsteadOfThrowing()
        Dim folder As String = NewFolder("helpers")
        Dim source As String = Path.Combine(folder, "a.txt")
        File.WriteAllText(source, "a")

        ' A successful copy returns True and the destination holds the source's text. A missing
        ' source returns False, and no destination file is created.
        Assert.True(CBool(ModuleCall("jnFunctions", "jnCopyFile", source, Path.Combine(folder, "b.txt"), True)))
        Assert.Equal("a", File.ReadAllText(Path.Combine(folder, "b.txt")))
        Assert.False(CBool(ModuleCall("jnFunctions", "jnCopyFile", Path.Combine(folder, "none.txt"), Path.Combine(folder, "c.txt"), True)))
        Assert.False(File.Exists(Path.Combine(folder, "c.txt")))
    End Sub

    ''' <summary>jnRegistry's value helpers and log listings (the machine hive is MONO_REGISTRY_PATH's folder, tests/run.sh).</summary>
    <Fact>
    Public Sub Registry_DeletesANestedValue_ListsTheOdbcEntries_AndReadsTheDotNetRelease()
        ' The log starts empty, so what is read back later is only what this test's calls write.
        Dim log As String = Path.Combine(NewFolder("registry"), "product.log")
        File.WriteAllText(log, "")
        ' Passing the Type makes SetMember set ReportRunner's shared members, with a Nothing
        ' target.
        SetMember(Program.GetType("Report_Runner.ReportRunner"), "bDebugLogOn", True)
        SetMember(Program.GetType("Report_Runner.ReportRunner"), "strProductLogFileName", log)
        Dim odbc As String = "SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\"
        ' Each driver's default value points at the program's own file, so its file version is
        ' expected after the path in the listing.
        Dim version As String = FileVersionInfo.GetVersionInfo(Program.Location).FileVersion
        Try
            ModuleCall("jnRegistry", "jnSetRegistryCurrentUserKeyValue", "Software\RegistryTest\Nested", "Value", "1")
            ModuleCall("jnRegistry", "jnDeleteRegistryCurrentUserKey", "Software\RegistryTest\Nested", "Value")
            ' After the delete, reading the value gives Nothing.
            Assert.Null(ModuleCall("jnRegistry", "jnGetRegistryCurrentUserKeyValue", "Software\RegistryTest\Nested", "Value"))

            ' The value name "" sets the key's default value.
            Microsoft.Win32.Registry.LocalMachine.CreateSubKey(odbc & "systemdriver").SetValue("", Program.Location)
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(odbc & "userdriver").SetValue("", Program.Location)
            ModuleCall("jnRegistry", "jnShowDSNsInLogFile")
            Dim listing As String = File.ReadAllText(log)
            ' The system driver must appear before the "USER ENTRIES" heading, so only the text
            ' before it is searched. If the heading is absent, IndexOf gives -1 and Substring
            ' throws.
            Assert.Contains("systemdriver, ," & Program.Location & "," & version, listing.Substring(0, listing.IndexOf("USER ENTRIES")))
            Assert.Contains("userdriver, ," & Program.Location & "," & version, listing)

            Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full").SetValue("Release", 528040)
            Assert.Equal("4.5.2 or higher (528040)", ModuleCall("jnRegistry", "jnGetDotNet4Version"))
        Finally
            ' DeleteSubKeyTree with False does not throw when a key is already gone, so cleanup
            ' holds even if the test stopped early.
            SetMember(Program.GetType("Report_Runner.ReportRunner"), "bDebugLogOn", False)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\RegistryTest", False)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(odbc & "userdriver", False)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(odbc & "systemdriver", False)
        End Try
    End Sub

    <Fact>
    Public Sub DataConnectionPanel_AServerGiven_PassesItsRequiredCheck_ABlankOneIsMarked()
        ' The panel is hosted on a shown form so that focus can move between its controls.
        Dim window As New Form
        Dim panel As New ctrlDataConnectionInfo
        Try
            window.Controls.Add(panel)
            window.Show()
            Dim server As Control = CType(Member(panel, "cboDSN"), Control)
            Dim errors As ErrorProvider = CType(Member(panel, "ErrorProvider1"), ErrorProvider)
            ' Moving focus from cboDSN to txtID makes the server box lose focus, and DoEvents
            ' processes the resulting messages. "ReportsDSN" leaves an empty error, while ""
            ' leaves "This field is required".
            For Each value As String In {"ReportsDSN", ""}
                server.Text = value
                server.Focus()
                CType(Member(panel, "txtID"), Control).Focus()
                Windows.Forms.Application.DoEvents()
                Assert.Equal(If(value = "", "This field is required", ""), errors.GetError(server))
            Next
        Finally
            ' Disposing the form also disposes the panel it contains.
            window.Dispose()
        End Try
    End Sub

End Class
