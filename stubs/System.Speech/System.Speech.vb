' Stand-in for the framework's System.Speech.Synthesis (Windows only, not in Mono): the members the suite calls.
' Speech is made by Debian's espeak-ng (on the PATH), to the sound device or to a WAV file.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO

Namespace System.Speech.Synthesis

    ''' <summary>A voice that espeak-ng has, with the culture of its language.</summary>
    Public Class VoiceInfo
        Friend Sub New(name As String, culture As CultureInfo)
            Me.Name = name
            Me.Culture = culture
        End Sub

        ''' <summary>The espeak-ng voice name (passed to -v).</summary>
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As CultureInfo
    End Class

    Public Class InstalledVoice
        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub

        Public ReadOnly Property VoiceInfo As VoiceInfo
    End Class

    ''' <summary>Speaks text with espeak-ng: to the default sound device, or to the WAV file last set, or nowhere after SetOutputToNull.</summary>
    Public Class SpeechSynthesizer
        Implements IDisposable

        Private Const EspeakProgram As String = "espeak-ng"
        Private waveFile As String = Nothing
        Private nullOutput As Boolean
        Private disposed As Boolean

        ''' <summary>The voices listed by espeak-ng --voices whose language is that of the culture (all when Nothing).</summary>
        Public Function GetInstalledVoices(culture As CultureInfo) As ReadOnlyCollection(Of InstalledVoice)
            Dim voices As New List(Of InstalledVoice)
            Dim listing As String = RunEspeak("--voices", Nothing)
            For Each line As String In listing.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                ' Pty Language Age/Gender VoiceName File [Other Languages]
                Dim fields As String() = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If fields.Length < 5 OrElse Not IsNumeric(fields(0)) Then Continue For
                Dim voiceCulture As CultureInfo = CultureOf(fields(1))
                If voiceCulture Is Nothing Then Continue For
                If culture Is Nothing OrElse voiceCulture.TwoLetterISOLanguageName = culture.TwoLetterISOLanguageName Then
                    voices.Add(New InstalledVoice(New VoiceInfo(fields(1), voiceCulture)))
                End If
            Next
            Return New ReadOnlyCollection(Of InstalledVoice)(voices)
        End Function

        ''' <summary>The culture of an espeak-ng language name, else of its longest known prefix ("en-gb-scotland": en-GB).</summary>
        Private Shared Function CultureOf(language As String) As CultureInfo
            Dim name As String = language
            While name <> ""
                Try
                    Return CultureInfo.GetCultureInfo(name)
                Catch ex As CultureNotFoundException
                    Dim dash As Integer = name.LastIndexOf("-"c)
                    name = If(dash < 0, "", name.Substring(0, dash))
                End Try
            End While
            Return Nothing
        End Function

        Public Sub SetOutputToDefaultAudioDevice()
            waveFile = Nothing
            nullOutput = False
        End Sub

        Public Sub SetOutputToWaveFile(path As String)
            If String.IsNullOrEmpty(path) Then Throw New ArgumentNullException(NameOf(path))
            waveFile = path
            nullOutput = False
        End Sub

        ''' <summary>Sends later speech nowhere (and lets go of the WAV file last set).</summary>
        Public Sub SetOutputToNull()
            waveFile = Nothing
            nullOutput = True
        End Sub

        ''' <summary>Speaks the text and returns when espeak-ng has finished.</summary>
        Public Sub Speak(textToSpeak As String)
            If disposed Then Throw New ObjectDisposedException(NameOf(SpeechSynthesizer))
            If textToSpeak Is Nothing Then Throw New ArgumentNullException(NameOf(textToSpeak))
            If nullOutput Then Return
            Dim arguments As String = "--stdin"
            If waveFile IsNot Nothing Then arguments &= " -w """ & Path.GetFullPath(waveFile) & """"
            RunEspeak(arguments, textToSpeak)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            disposed = True
        End Sub

        Private Shared Function RunEspeak(arguments As String, input As String) As String
            Dim start As New ProcessStartInfo(EspeakProgram, arguments) With {
                .UseShellExecute = False,
                .RedirectStandardInput = True,
                .RedirectStandardOutput = True,
                .RedirectStandardError = True}
            Using process As Process = Process.Start(start)
                If input IsNot Nothing Then process.StandardInput.Write(input)
                process.StandardInput.Close()
                Dim errorText As Threading.Tasks.Task(Of String) = process.StandardError.ReadToEndAsync()
                Dim output As String = process.StandardOutput.ReadToEnd()
                process.WaitForExit()
                If process.ExitCode <> 0 Then
                    Throw New InvalidOperationException(EspeakProgram & " failed: " & errorText.Result.Trim())
                End If
                Return output
            End Using
        End Function
    End Class

End Namespace
