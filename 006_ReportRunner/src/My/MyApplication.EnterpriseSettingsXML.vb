Imports System.IO
Imports System.Xml.Linq

' The helpers that the other folders and the enterprise-viewer logon settings (My.Application.jnSetOtherFolders,
' MyApplication.OtherFolders.vb) call.

Friend Module jnFileSystem
    ''' <summary>
    ''' Path.Combine joins the three parts; an empty strSubFolder gives strRoot\strFolder.
    ''' CreateDirectory also makes missing parent folders and does nothing when the folder already
    ''' exists.
    ''' </summary>
    Friend Sub CreateDirectory(ByVal strRoot As String, ByVal strFolder As String, ByVal strSubFolder As String)
        Directory.CreateDirectory(Path.Combine(strRoot, strFolder, strSubFolder))
    End Sub
End Module

Friend Module jnEnterpriseSettingsXML

    ''' <summary>The text of element strName inside element strSection (the root when strSection is ""); strDefault when the file or the element is missing.</summary>
    Friend Function GetXMLValue(ByVal strXMLFile As String, ByVal strName As String, ByVal strSection As String, ByVal strDefault As String) As String
        ' A missing file, section or element each gives Nothing, which maps to strDefault. An
        ' element that exists but is empty returns "" rather than the default.
        Dim xeValue As XElement = jnFindXMLElement(strXMLFile, strName, strSection)
        Return If(xeValue Is Nothing, strDefault, xeValue.Value)
    End Function

    Friend Function GetXMLValue(ByVal strValue As String, ByVal strDefault As String) As String
        ' In Visual Basic, Nothing compares equal to "", so both give strDefault.
        Return If(strValue = "", strDefault, strValue)
    End Function

    Friend Function gFileExists(ByVal strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

    ''' <summary>
    ''' The section may be the root itself, and strName matches at any depth below it, taking the
    ''' first in document order. A malformed file makes XDocument.Load throw here.
    ''' </summary>
    Private Function jnFindXMLElement(ByVal strXMLFile As String, ByVal strName As String, ByVal strSection As String) As XElement
        If Not File.Exists(strXMLFile) Then Return Nothing
        Dim xeSection As XElement = XDocument.Load(strXMLFile).Root
        If strSection <> "" Then xeSection = xeSection.DescendantsAndSelf(strSection).FirstOrDefault()
        ' ?. returns Nothing for a missing section instead of throwing.
        Return xeSection?.Descendants(strName).FirstOrDefault()
    End Function

End Module

''' <summary>The logon settings file's passwords: kept encoded ("ENCODED..."), read back decoded.</summary>
Friend Module gFunctions
    Friend Function Encode(ByVal strValue As String) As String
        Return My.Application.DecryptSettingsSimple(Trim(strValue))
    End Function

    Friend Sub SetXMLValue(ByVal strXMLFile As String, ByVal strName As String, ByVal strValue As String, ByVal bEncode As Boolean)
        ' A missing file is silently skipped. When no element matches, a new one is appended
        ' directly under the root, and the whole document is saved.
        If Not File.Exists(strXMLFile) Then Return
        Dim xdSettings As XDocument = XDocument.Load(strXMLFile)
        ' No section is used here, so the first strName anywhere in the file is updated.
        Dim xeValue As XElement = xdSettings.Root.Descendants(strName).FirstOrDefault()
        If xeValue Is Nothing Then
            xeValue = New XElement(strName)
            xdSettings.Root.Add(xeValue)
        End If
        xeValue.Value = If(bEncode, My.Application.EncryptSettingsSimple(strValue), strValue)
        xdSettings.Save(strXMLFile)
    End Sub
End Module
