Imports System.IO

''' <summary>
''' Reads the fields of the viewer-log entries, and the profile that a viewer log's name tells: the profile's name,
''' then its events, as in "Sales_Event_001.viewer".
''' </summary>
Friend NotInheritable Class Helpers

    Friend Shared Function ExtractField(ByVal strEntry As String, ByVal iIndex As Integer, ByVal strDelimiter As String) As String
        Return GetDelimitedField(strEntry, iIndex, strDelimiter)
    End Function

    ''' <summary>The events part of a log's name, from its first "Event_" on; "" when it names none.</summary>
    Friend Shared Function ExtractProfileID(ByVal strFileName As String) As String
        Dim strName As String = Path.GetFileNameWithoutExtension(strFileName)
        Dim iEvents As Integer = strName.IndexOf("Event_")
        If iEvents < 0 Then Return ""
        Return strName.Substring(iEvents)
    End Function

    ''' <summary>Whether the log's name holds a profile's name before its events.</summary>
    Friend Shared Function HasProfileName(ByVal strFileName As String) As Boolean
        Dim strName As String = Path.GetFileNameWithoutExtension(strFileName)
        Dim iEvents As Integer = strName.IndexOf("Event_")
        If iEvents >= 0 Then strName = strName.Substring(0, iEvents)
        Return strName.Trim("_"c, " "c) <> ""
    End Function

End Class

''' <summary>The names of the suite's programs that the Processes tab tells apart.</summary>
Friend Module CommandLibrary
    ''' <summary>The cache engine's program name in upper case: its processes are left out of the list.</summary>
    Friend Const CacheEngineFileNameOnly As String = "CACHEENGINE"
End Module
