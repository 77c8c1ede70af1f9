' The rest of jnClassSpeech: the members its callers use (the export to WAV in jnCrystal.ExportToFile.vb and
' frmCrystalViewerExportOptions.Export.vb), each on the text, output file and synthesizer of jnClassSpeech.vb.
Partial Public Class jnClassSpeech

    ''' <summary>The text to speak (the same as _Text).</summary>
    Public Property TextToSpeak As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property

    ''' <summary>The WAV file to speak to (the same as _SavePathAndFileName); empty speaks to the sound device.</summary>
    Public Property OutputFileName As String
        Get
            Return _SavePathAndFileName
        End Get
        Set(value As String)
            _SavePathAndFileName = value
        End Set
    End Property

    ''' <summary>Speaks the text to the WAV file when one is set, else to the sound device.</summary>
    Friend Sub Speak()
        If Trim(_SavePathAndFileName) <> "" Then
            SaveTextToWAVFile()
        Else
            SayText()
        End If
    End Sub

    ''' <summary>Sends the speech to the WAV file of that name (without its extension).</summary>
    Friend Sub SpeakToFileWav(strFileNameMinusExtension As String)
        _SavePathAndFileName = strFileNameMinusExtension & ".wav"
    End Sub

    ''' <summary>Speaks the text of the file.</summary>
    Friend Sub SpeakFromFile(strTextFileName As String)
        _Text = IO.File.ReadAllText(strTextFileName)
        Speak()
    End Sub

    ''' <summary>Ends the speech to the file: later speech goes to the sound device.</summary>
    Friend Sub [Stop]()
        _SavePathAndFileName = ""
        oSpeechSynthesizer.SetOutputToDefaultAudioDevice()
    End Sub

    ''' <summary>The steps of the speech, written to the product log.</summary>
    Private Sub jnCApplySettings_ReportRunner(strMessage As String)
        jnLog("jnClassSpeech: " & strMessage)
    End Sub

End Class
