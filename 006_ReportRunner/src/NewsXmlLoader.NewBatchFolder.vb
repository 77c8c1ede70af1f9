' Makes a new batch subfolder under gTempFolderUnique and returns its path, trying up to four
' times.
Partial Module NewsXmlLoader
    Friend Function jnNewBatch() As String

        Dim gRetry As Integer = 0
        Dim s As String = ""

        For gRetry = 0 To 3
            Try
                s = jnGeneral.jnUniqueFolderPath(gTempFolderUnique, "jnNewBatch", "subfolder", 20)

                If Not IO.Directory.Exists(s) Then
                    IO.Directory.CreateDirectory(s)
                End If
                Exit For

            Catch
                ' Cleared so that if all four attempts fail, the caller gets an empty string.
                s = ""
                jnGeneral.jnSleepBackground(1.0)
            End Try
        Next

        Return s

    End Function

End Module
