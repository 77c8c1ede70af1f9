' The rest of jnMedia: the sounds and play calls its callers use under other names (jnMedia.PlaySound,
' Sound_Batch_Next_Yes, SOUND_Question), each played by jnPlayWAV of jnMedia.vb.
Partial Module jnMedia
    Friend Sound_Batch_Next_Yes As String = jnGlobals.gMireNiaFolder & "batch_next_yes.wav"
    Friend SOUND_Question As String = jnGlobals.gMireNiaFolder & "question.wav"

    Friend Sub PlaySound(strFileNameWAV As String)
        jnPlayWAV(strFileNameWAV)
    End Sub

End Module
