' Stand-in for Windows Script Host's object model (IWshRuntimeLibrary), which Mono lacks:
' only the members that Form1.CreateShortCut calls. Save writes a real .lnk file in the
' Shell Link binary format (MS-SHLLINK).
Imports System.IO
Imports System.Text

Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class IWshShortcut
        Private Shared ReadOnly LinkCLSID As New Guid("00021401-0000-0000-C000-000000000046")
        Private Const HasLinkInfo As Integer = &H2
        Private Const HasArguments As Integer = &H20
        Private Const HasIconLocation As Integer = &H40
        Private Const IsUnicode As Integer = &H80
        Private ReadOnly FullName As String

        Public IconLocation As String
        Public TargetPath As String
        Public Arguments As String

        Friend Sub New(ByVal PathLink As String)
            FullName = PathLink
        End Sub

        ''' <summary>
        ''' Writes the header, a LinkInfo holding the target as its local base path, the string
        ''' data for the arguments and icon location that were set, and the terminal block.
        ''' </summary>
        Public Sub Save()
            Dim flags As Integer = HasLinkInfo Or IsUnicode
            If Not String.IsNullOrEmpty(Arguments) Then flags = flags Or HasArguments
            If Not String.IsNullOrEmpty(IconLocation) Then flags = flags Or HasIconLocation
            Dim basePath() As Byte = Encoding.Default.GetBytes(TargetPath & Chr(0))
            Using writer As New BinaryWriter(File.Create(FullName))
                writer.Write(&H4C)
                writer.Write(LinkCLSID.ToByteArray())
                writer.Write(flags)
                writer.Write(0)                  ' file attributes
                writer.Write(New Byte(23) {})    ' creation, access and write times
                writer.Write(0)                  ' file size
                writer.Write(0)                  ' icon index
                writer.Write(1)                  ' show command: normal window
                writer.Write(New Byte(11) {})    ' hot key and reserved fields
                ' LinkInfo: a 28-byte header, an empty VolumeID, the base path, an empty suffix.
                Dim volumeID() As Byte = {17, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, 16, 0, 0, 0, 0}
                writer.Write(28 + volumeID.Length + basePath.Length + 1)
                writer.Write(28)
                writer.Write(1)                  ' VolumeIDAndLocalBasePath
                writer.Write(28)
                writer.Write(28 + volumeID.Length)
                writer.Write(0)
                writer.Write(28 + volumeID.Length + basePath.Length)
                writer.Write(volumeID)
                writer.Write(basePath)
                writer.Write(CByte(0))
                If (flags And HasArguments) <> 0 Then WriteString(writer, Arguments)
                If (flags And HasIconLocation) <> 0 Then WriteString(writer, IconLocation)
                writer.Write(0)                  ' terminal block
            End Using
        End Sub

        Private Shared Sub WriteString(ByVal writer As BinaryWriter, ByVal text As String)
            writer.Write(CUShort(text.Length))
            writer.Write(Encoding.Unicode.GetBytes(text))
        End Sub
    End Class

End Namespace
