' Reads a ReportRunner setting, trims it, and returns one of two flag-derived Booleans depending
' on whether it differs from a resource string.
Imports Singletons

Module jnINIDocumentor

    Friend Function jnINI_CheckForDisableNewsAndUpdatesCheck() As Boolean
        Dim encResult As Boolean = IntConstants.GetFlag(147940) <> 0

        ' The comparison mode and both results come from IntConstants.GetFlag lookups, not from
        ' literals.
        If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(618185))), StringResources.GetString(4016), IntConstants.GetFlag(147944) <> 0) <> 0 Then
            encResult = IntConstants.GetFlag(147948) <> 0
        Else
            encResult = IntConstants.GetFlag(147952) <> 0
        End If

        Return encResult
    End Function

End Module
