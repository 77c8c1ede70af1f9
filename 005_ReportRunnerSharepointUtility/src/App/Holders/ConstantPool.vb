' Loads one byte table at type initialization and hands out values from it by byte offset. The
' shared constructor turns a Base64 literal into a resource name through SingletonHolder005, opens
' that resource through SharedHolder136 and decodes the stream with StreamDecoder into Data. The
' Read functions pass Data and an offset to helper readers, and CopyBytes copies a length-prefixed
' run of bytes into the caller's array.
Imports System.IO

Namespace App.Holders
Friend NotInheritable Class ConstantPool
  Friend Shared ReadOnly Data As Byte()
  Friend ReadOnly Seed As Int32

  Shared Sub New()
    If Data Is Nothing Then
      Dim resourceName As String = "UmVwb3J0IFJ1bm5lciBTaGFyZXBvaW50IFV0aWxpdHkl"
      Dim nameBytes As Byte() = Convert.FromBase64String(resourceName)
      resourceName = SingletonHolder005.Execute(SingletonHolder010.Invoke(), nameBytes, 0, nameBytes.Length)
      Dim resourceStream As Stream = SharedHolder136.Execute(ApplicationPathProvider.Invoke(), resourceName)
      Data = StreamDecoder.Decode(97L, resourceStream)
    End If
  End Sub

  Friend Shared Function ReadInt32(ByVal offset As Int32) As Int32
    Return SingletonHolder1042.Invoke(Data, offset)
  End Function

  Friend Shared Function ReadInt64(ByVal offset As Int32) As Int64
    Return SingletonHolder112.Invoke(Data, offset)
  End Function

  Friend Shared Function ReadSingle(ByVal offset As Int32) As Single
    Return SingletonHolder0842.Invoke(Data, offset)
  End Function

  Friend Shared Function ReadDouble(ByVal offset As Int32) As Double
    Return SingletonHolder094.Invoke(Data, offset)
  End Function

  Friend Shared Sub CopyBytes(ByVal target As Array, ByVal offset As Int32)
    Dim length As Int32 = 0
    ' The top two bits of the first byte set the prefix width. 0x means one byte holding 0 to 127,
    ' 10 means two bytes holding a 14-bit length, and 11 means four bytes holding a 30-bit length.
    ' For example, bytes &H81 &H02 give (1 << 8) Or 2 = 258, and copying starts at offset + 2.
    If (CInt(Data(offset)) And 128) = 0 Then
      length = CInt(Data(offset))
      offset += 1
    ElseIf (CInt(Data(offset)) And 64) = 0 Then
      length = ((CInt(Data(offset)) And &H7F) << 8) Or CInt(Data(offset + 1))
      offset += 2
    Else
      length = ((CInt(Data(offset)) And &H3F) << 24) Or (CInt(Data(offset + 1)) << 16) Or (CInt(Data(offset + 2)) << 8) Or CInt(Data(offset + 3))
      offset += 4
    End If

    If length < 1 Then Return
    ' The target must hold at least length bytes from index 0, or BlockCopy throws.
    Buffer.BlockCopy(Data, offset, target, 0, length)
  End Sub
End Class
End Namespace
