' Call proxies of the SharePoint utility (the SharedHolder family, RandomNext, ApplicationPathProvider and
' StreamDecoder): each hands its call on to the framework, as its callers (StringPool, ConstantPool, RunnerSettings)
' expect.
Imports System.IO
Imports System.Reflection

Namespace App.Holders

Friend NotInheritable Class SharedHolder136
  Friend Shared Function Execute(ByVal program As Assembly, ByVal resourceName As String) As Stream
    Return program.GetManifestResourceStream(resourceName)
  End Function
End Class

Friend NotInheritable Class ApplicationPathProvider
  Friend Shared Function Invoke() As Assembly
    Return GetType(ApplicationPathProvider).Assembly
  End Function
End Class

' The decoder of StringPool's and ConstantPool's hidden tables. The tables are not in the repo and are not rebuilt,
' and nothing is decoded: there is no table, and the pools answer with a token or their type's default instead.
Friend NotInheritable Class StreamDecoder
  Friend Shared Function Decode(ByVal key As Int64, ByVal resourceStream As Stream) As Byte()
    Return Nothing
  End Function
End Class

End Namespace
