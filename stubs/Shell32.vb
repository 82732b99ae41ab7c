' Stand-in for Windows' "Shell Controls and Automation" COM library (Shell32), which Mono
' lacks: only the members that Form1.getShortcutTarget calls. ShellLinkObject.Path reads a
' real .lnk file in the Shell Link binary format (MS-SHLLINK).
Imports System.IO
Imports System.Text

Namespace Shell32

    Public Class Shell
        Public Function [NameSpace](ByVal vDir As String) As Folder
            Return New Folder(vDir)
        End Function
    End Class

    Public Class Folder
        Private ReadOnly FolderPath As String

        Friend Sub New(ByVal vDir As String)
            FolderPath = vDir
        End Sub

        ''' <summary>
        ''' Nothing where the folder holds no file of that name.
        ''' </summary>
        Public Function ParseName(ByVal bName As String) As FolderItem
            Dim strFile As String = Path.Combine(FolderPath, bName)
            If Not File.Exists(strFile) Then Return Nothing
            Return New FolderItem(strFile)
        End Function
    End Class

    Public Class FolderItem
        Private ReadOnly ItemPath As String

        Friend Sub New(ByVal strFile As String)
            ItemPath = strFile
        End Sub

        Public ReadOnly Property GetLink() As ShellLinkObject
            Get
                Return New ShellLinkObject(ItemPath)
            End Get
        End Property
    End Class

    Public Class ShellLinkObject
        Private Const HasLinkTargetIDList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private ReadOnly LinkPath As String

        Friend Sub New(ByVal strFile As String)
            LinkPath = strFile
        End Sub

        ''' <summary>
        ''' The target: LinkInfo's local base path and common path suffix, after the header and
        ''' any LinkTargetIDList. A link without LinkInfo gives "".
        ''' </summary>
        Public ReadOnly Property Path() As String
            Get
                Dim data() As Byte = File.ReadAllBytes(LinkPath)
                Dim flags As Integer = BitConverter.ToInt32(data, 20)
                Dim pos As Integer = BitConverter.ToInt32(data, 0)
                If (flags And HasLinkTargetIDList) <> 0 Then pos += 2 + BitConverter.ToUInt16(data, pos)
                If (flags And HasLinkInfo) = 0 Then Return ""
                Dim basePath As Integer = pos + BitConverter.ToInt32(data, pos + 16)
                Dim suffix As Integer = pos + BitConverter.ToInt32(data, pos + 24)
                Return CString(data, basePath) & CString(data, suffix)
            End Get
        End Property

        Private Shared Function CString(ByVal data() As Byte, ByVal start As Integer) As String
            Dim finish As Integer = Array.IndexOf(data, CByte(0), start)
            Return Encoding.Default.GetString(data, start, finish - start)
        End Function
    End Class

End Namespace
