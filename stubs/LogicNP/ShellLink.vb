' Stand-in for the LogicNP ShellObjects shell link (shortcut) component: the members the suite calls.
' It reads and writes real .lnk files in the published Shell Link binary format: the target as the link's local base
' path, then its description, working folder, arguments and icon as the link's strings.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Namespace LogicNP.ShellObjects

    Public Enum ShowCommand
        Normal = 1
    End Enum

    ''' <summary>An item of the file system: a file, folder or drive.</summary>
    Public Class ShellItem
        Public Sub New(fileSystemPath As String)
            Me.FileSystemPath = fileSystemPath
        End Sub

        Public ReadOnly Property FileSystemPath As String

        Public Overrides Function ToString() As String
            Dim name As String = Path.GetFileName(FileSystemPath.TrimEnd(Path.DirectorySeparatorChar))
            Return If(name = "", FileSystemPath, name)
        End Function
    End Class

    Public Class ShellLink
        Inherits Component

        Private Const HeaderSize As Integer = &H4C
        Private Shared ReadOnly LinkClassId As New Guid("00021401-0000-0000-C000-000000000046")
        Private Const HasLinkTargetIdList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private Const HasName As Integer = &H4
        Private Const HasRelativePath As Integer = &H8
        Private Const HasWorkingDir As Integer = &H10
        Private Const HasArguments As Integer = &H20
        Private Const HasIconLocation As Integer = &H40
        Private Const IsUnicode As Integer = &H80

        Private linkFile As String

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Target As String = ""
        Public Property Title As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property Arguments As String = ""
        Public Property IconPath As String = ""
        Public Property IconIndex As Integer
        Public Property ShowCommand As ShowCommand = ShowCommand.Normal

        ''' <summary>The link's target.</summary>
        Public ReadOnly Property ShellItem As ShellItem
            Get
                Return New ShellItem(Target)
            End Get
        End Property

        ''' <summary>The link's file: setting it writes the link there.</summary>
        Public Property FileName As String
            Get
                Return linkFile
            End Get
            Set(value As String)
                linkFile = value
                Save()
            End Set
        End Property

        ''' <summary>Starts a new, empty link.</summary>
        Public Sub Create()
            linkFile = Nothing
            Target = ""
            Title = ""
            WorkingDirectory = ""
            Arguments = ""
            IconPath = ""
            IconIndex = 0
            ShowCommand = ShowCommand.Normal
        End Sub

        ''' <summary>Reads a link file; False when it is missing or not a link.</summary>
        Public Function Open(fileName As String) As Boolean
            If Not File.Exists(fileName) Then Return False
            Dim data As Byte() = File.ReadAllBytes(fileName)
            If data.Length < HeaderSize OrElse BitConverter.ToInt32(data, 0) <> HeaderSize Then Return False
            Dim classId(15) As Byte
            Array.Copy(data, 4, classId, 0, 16)
            If New Guid(classId) <> LinkClassId Then Return False
            Create()
            linkFile = fileName
            Dim flags As Integer = BitConverter.ToInt32(data, &H14)
            IconIndex = BitConverter.ToInt32(data, &H38)
            ShowCommand = CType(BitConverter.ToInt32(data, &H3C), ShowCommand)
            Dim position As Integer = HeaderSize
            ' A link whose target is stored only as an ID list, with no LinkInfo, gets an empty
            ' Target here (or one built from its relative path), whereas the Windows shell's link
            ' interface resolves the ID list itself to a path.
            If (flags And HasLinkTargetIdList) <> 0 Then position += 2 + BitConverter.ToUInt16(data, position)
            If (flags And HasLinkInfo) <> 0 Then
                Dim infoSize As Integer = BitConverter.ToInt32(data, position)
                Dim infoHeaderSize As Integer = BitConverter.ToInt32(data, position + 4)
                Dim infoFlags As Integer = BitConverter.ToInt32(data, position + 8)
                If (infoFlags And 1) <> 0 Then
                    If infoHeaderSize >= &H24 Then
                        Target = ReadUnicodeZ(data, position + BitConverter.ToInt32(data, position + &H1C))
                    Else
                        Target = ReadAnsiZ(data, position + BitConverter.ToInt32(data, position + &H10))
                    End If
                    Target &= ReadAnsiZ(data, position + BitConverter.ToInt32(data, position + &H18))
                End If
                position += infoSize
            End If
            Dim unicode As Boolean = (flags And IsUnicode) <> 0
            If (flags And HasName) <> 0 Then Title = ReadCounted(data, position, unicode)
            Dim relativePath As String = If((flags And HasRelativePath) <> 0, ReadCounted(data, position, unicode), "")
            If (flags And HasWorkingDir) <> 0 Then WorkingDirectory = ReadCounted(data, position, unicode)
            If (flags And HasArguments) <> 0 Then Arguments = ReadCounted(data, position, unicode)
            If (flags And HasIconLocation) <> 0 Then IconPath = ReadCounted(data, position, unicode)
            If Target = "" AndAlso relativePath <> "" Then
                Target = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(fileName)), relativePath))
            End If
            Return True
        End Function

        Private Sub Save()
            Using stream As New MemoryStream(), writer As New BinaryWriter(stream)
                Dim flags As Integer = HasLinkInfo Or HasName Or HasWorkingDir Or HasArguments Or HasIconLocation Or IsUnicode
                writer.Write(HeaderSize)
                writer.Write(LinkClassId.ToByteArray())
                writer.Write(flags)
                writer.Write(If(Directory.Exists(Target), &H10, &H80))  ' directory or normal file
                writer.Write(New Byte(23) {})                            ' creation, access and write times
                writer.Write(If(File.Exists(Target), CInt(Math.Min(New FileInfo(Target).Length, Integer.MaxValue)), 0))
                writer.Write(IconIndex)
                writer.Write(CInt(ShowCommand))
                writer.Write(New Byte(11) {})                            ' hot key and reserved fields

                ' LinkInfo: a volume (a fixed drive without label) and the target as local base path.
                Dim basePath As Byte() = Encoding.Default.GetBytes(If(Target, "") & ChrW(0))
                Dim volume As Byte() = {&H11, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, &H10, 0, 0, 0, 0}
                Dim infoHeaderSize As Integer = &H1C
                Dim infoSize As Integer = infoHeaderSize + volume.Length + basePath.Length + 1
                writer.Write(infoSize)
                writer.Write(infoHeaderSize)
                writer.Write(1)                                          ' volume id and local base path
                writer.Write(infoHeaderSize)                             ' volume id offset
                writer.Write(infoHeaderSize + volume.Length)             ' local base path offset
                writer.Write(0)                                          ' no network path
                writer.Write(infoSize - 1)                               ' common path suffix offset
                writer.Write(volume)
                writer.Write(basePath)
                writer.Write(CByte(0))                                   ' empty common path suffix

                For Each text As String In {Title, WorkingDirectory, Arguments, IconPath}
                    text = If(text, "")
                    writer.Write(CUShort(text.Length))
                    writer.Write(Encoding.Unicode.GetBytes(text))
                Next
                writer.Write(0)                                          ' terminal block
                File.WriteAllBytes(linkFile, stream.ToArray())
            End Using
        End Sub

        Private Shared Function ReadAnsiZ(data As Byte(), start As Integer) As String
            Dim finish As Integer = Array.IndexOf(data, CByte(0), start)
            Return Encoding.Default.GetString(data, start, finish - start)
        End Function

        Private Shared Function ReadUnicodeZ(data As Byte(), start As Integer) As String
            Dim finish As Integer = start
            While BitConverter.ToUInt16(data, finish) <> 0
                finish += 2
            End While
            Return Encoding.Unicode.GetString(data, start, finish - start)
        End Function

        Private Shared Function ReadCounted(data As Byte(), ByRef position As Integer, unicode As Boolean) As String
            Dim count As Integer = BitConverter.ToUInt16(data, position)
            position += 2
            Dim length As Integer = If(unicode, count * 2, count)
            Dim text As String = If(unicode, Encoding.Unicode.GetString(data, position, length), Encoding.Default.GetString(data, position, length))
            position += length
            Return text
        End Function
    End Class

End Namespace
