' HandleException(ex): logs an exception that a handler caught and tells the handler what to do next: carry on.
Partial Module jnFunctions
    Friend Function HandleException(ex As Exception) As ExceptionResult
        jnLogError(ex)
        Return ExceptionResult.Continue
    End Function
End Module

''' <summary>What a handler does after HandleException: rethrow, leave the method, leave the Try, or carry on.</summary>
Friend Enum ExceptionResult
    [Throw]
    ExitFunction
    ExitTry
    [Continue]
End Enum
