' The project's file helpers.
Partial Module jnFunctions

    Friend Function jnFileExists(fileName As String) As Boolean
        Return System.IO.File.Exists(fileName)
    End Function

    ''' <summary>Deletes the file when it is there (jnDeleteFileName); True unless that fails.</summary>
    Friend Function jnDeleteFile(fileName As String, Optional logFailure As Boolean = False) As Boolean
        Return jnDeleteFileName(fileName)
    End Function

    ''' <summary>Used as jnDeleteFile.DeleteFile(file): the same delete, as an object.</summary>
    Friend Function jnDeleteFile() As jnFileDeleter
        Return New jnFileDeleter()
    End Function

    Friend Class jnFileDeleter
        Public Function DeleteFile(fileName As String) As Boolean
            Return jnDeleteFileName(fileName)
        End Function
    End Class

    Friend Function CopyFile(source As String, target As String, overwrite As Boolean) As Boolean
        Return jnCopyFile(source, target, overwrite)
    End Function

End Module
