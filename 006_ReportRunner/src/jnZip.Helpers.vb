' The rest of jnZip: the calls its callers make under other names (jnMail.ChilkatSmtp.vb: ZipInitialize/ZipFiles)
' and the helpers jnZip.vb uses, each on the archive of jnZip.vb.
Partial Module jnZip

    ''' <summary>Makes the archive object on first use and clears the settings of the last archive.</summary>
    Public Sub ZipInitialize()
        If ckZip Is Nothing Then ckZip = New Chilkat.Zip
        jnClearZipSettings()
    End Sub

    ''' <summary>Writes strZipFileNameSaveAs from strZipArrayListFiles (Chilkat_Zip); True when the archive was written.</summary>
    Public Function ZipFiles() As Boolean
        If ckZip Is Nothing Then ZipInitialize()
        Return Chilkat_Zip()
    End Function

    ''' <summary>The name of the progress window as strChilkatForm holds it.</summary>
    Private Function jnChangeToFormName(strName As String) As String
        Return Trim(strName)
    End Function

    ''' <summary>The zip setting under the program's registry key (key, value); "" when it was never saved.</summary>
    Private Function jnGetRegistrySettingGlobal(strKey As String, strValueName As String) As String
        Return jnRegistry_Get("Software\Report Runner\" & strKey, strValueName)
    End Function

    Private Sub jnDebugLine(strMessage As String)
        If strMessage <> "" Then jnLog("jnZip: " & strMessage)
    End Sub

    ''' <summary>Deletes the file, also when it is read-only.</summary>
    Private Sub jnForceDelete(strFileName As String)
        Try
            If IO.File.Exists(strFileName) Then
                IO.File.SetAttributes(strFileName, IO.FileAttributes.Normal)
                IO.File.Delete(strFileName)
            End If
        Catch ex As Exception
            jnLog("jnZip: could not delete " & strFileName & ": " & ex.Message)
        End Try
    End Sub

End Module
