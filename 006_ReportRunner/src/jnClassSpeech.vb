Imports Microsoft.Win32.TaskScheduler
Imports System.Collections.ObjectModel
Imports System.Speech.Synthesis

Public Class jnClassSpeech

    Private __Text As String = ""
    Private __SavePathAndFileName As String = ""

    Private oSpeechSynthesizer As New SpeechSynthesizer


    Public Property _Text As String
        Set(value As String)
            __Text = value
        End Set

        Get
            Return __Text
        End Get
    End Property

    Public Property _SavePathAndFileName As String
        Set(value As String)
            __SavePathAndFileName = value
        End Set

        Get
            Return __SavePathAndFileName
        End Get
    End Property

    Friend Sub New()
        jnCApplySettings_ReportRunner("jnClassSpeechVoiceName")

        Dim installedVoices As ReadOnlyCollection(Of InstalledVoice)
        Dim oInstalledVoice As VoiceInfo
        ' Any failure while reading voices is caught and logged rather than rethrown.
        Try
            installedVoices = oSpeechSynthesizer.GetInstalledVoices(Globalization.CultureInfo.CurrentCulture)
            If installedVoices.Count > 5 Then oInstalledVoice = installedVoices.Item(5).VoiceInfo

            For Each InstalledVoice As InstalledVoice In installedVoices
                oInstalledVoice = InstalledVoice.VoiceInfo

                jnCApplySettings_ReportRunner("Installed voice: " & oInstalledVoice.Culture.Name)
            Next

        Catch ex As Exception
            jnCApplySettings_ReportRunner("Error in loop of voices" & ex.Message)
        End Try

        jnCApplySettings_ReportRunner("jnClassSpeech ready")

    End Sub

    Friend Sub SayText()
        jnCApplySettings_ReportRunner("SayText start")

        ' Empty, blank or Nothing text is skipped, since Trim returns "" for Nothing.
        If Trim(Me._Text) <> "" Then
            ' Output is set on every call because SaveTextToWAVFile leaves the shared synthesizer
            ' with null output; without this, speech would not be heard.
            oSpeechSynthesizer.SetOutputToDefaultAudioDevice()
            oSpeechSynthesizer.Speak(Me._Text)
        End If

        jnCApplySettings_ReportRunner("SayText end")
    End Sub

    Friend Sub SaveTextToWAVFile()
        jnCApplySettings_ReportRunner("SaveTextToWAVFile start")

        If Trim(Me._Text) <> "" Then
            ' Output is moved to null after writing so the file is closed, which is why SayText
            ' resets it. Speak blocks until the whole text is written.
            oSpeechSynthesizer.SetOutputToWaveFile(Me._SavePathAndFileName)
            oSpeechSynthesizer.Speak(Me._Text)
            oSpeechSynthesizer.SetOutputToNull()
        End If

        jnCApplySettings_ReportRunner("SaveTextToWAVFile end")
    End Sub


    Friend Sub Dispose()

        'clean up resources
        oSpeechSynthesizer.Dispose()
    End Sub

End Class
