Imports System.Runtime.InteropServices

''' <summary>
''' Puts the shell's icon for a file or folder into an ImageList, keyed by its path.
''' </summary>
Public Class ExtractIcons
    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure

    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" _
          (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, _
           ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Integer

    Private Const SHGFI_ICON As Integer = &H100
    Private Const MAX_PATH As Integer = 260

    ''' <summary>
    ''' The index of the path's icon in ImgList, added under the path the first time; -1 where
    ''' the shell gives no icon.
    ''' </summary>
    Public Function Extract(ByVal ImgList As ImageList, ByVal strPath As String) As Integer
        If Not ImgList.Images.ContainsKey(strPath) Then
            Dim shInfo As New SHFILEINFO()
            shInfo.szDisplayName = New String(Chr(0), MAX_PATH)
            shInfo.szTypeName = New String(Chr(0), 80)
            SHGetFileInfo(strPath, 0, shInfo, Marshal.SizeOf(shInfo), SHGFI_ICON)
            If shInfo.hIcon = IntPtr.Zero Then Return -1
            ImgList.Images.Add(strPath, Icon.FromHandle(shInfo.hIcon).ToBitmap)
            DestroyIcon(shInfo.hIcon)
        End If
        Return ImgList.Images.IndexOfKey(strPath)
    End Function
End Class
