Module jnMedia
    ''' <summary>
    ''' These paths are fixed when the module is first used, so later changes to gMireNiaFolder do
    ''' not move them.
    ''' </summary>
    Friend Sound_Close_Viewer_Window As String = jnGlobals.gMireNiaFolder & "close_sound.wav"
    Friend Sound_Batch_Job_Complete As String = jnGlobals.gMireNiaFolder & "batch_job_complete.wav"
    Friend Sound_Batch_Complete As String = jnGlobals.gMireNiaFolder & "batch_complete.wav"
    Friend Sound_Batch_Error As String = jnGlobals.gMireNiaFolder & "batch_error.wav"
    Friend Sound_Alert_Buzzer As String = jnGlobals.gMireNiaFolder & "alert.wav"

    Friend Sub jnPlayWAV(strFileNameWAV As String)
        Try
            If gPlaySounds = True Then
                ' Background mode returns at once, and a missing or unplayable file is only
                ' logged. Mono reads the file on another thread, where a missing one ends the program:
                ' it is read here first, so that the error comes to the Catch below.
                Call New System.Media.SoundPlayer(strFileNameWAV).Load()
                My.Computer.Audio.Play(strFileNameWAV, AudioPlayMode.Background)
            End If
        Catch ex As Exception
            LogIt("   ERROR - jnPlayWAV - " & ex.Message)
        End Try
    End Sub
End Module
