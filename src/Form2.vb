' A file search window: when TextBox1 holds text, the folder tree rooted at Form1.UserType is
' walked recursively, and every folder and file whose full path contains that text is listed in
' FilesLV with an icon. SearchDrive puts folders in group 0 and files in group 1, and GetMyIcons
' runs after it over the finished list. Selecting a row stores its index in SelectedListItem,
' which the double-click handler later reads to pass that row's second column to Form1.SearchIt.
' ClearSearchIt is raised while the box is being emptied, so the TextChanged handler does not
' start a search.
Imports System.io
Imports System.IO.DirectoryInfo
Imports System.Windows.Forms.TreeView
Public Class Form2
    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    Private Const FO_DELETE = &H3
    Private Const FOF_ALLOWUNDO = &H40
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0

    Private Const MAX_PATH As Integer = 260
    ''' <summary>
    ''' Set to "files" on load and switched to "folders" by a double-click; after that switch,
    ''' Button1 only clears the list.
    ''' </summary>
    Public What As String
    Private strKeyAllUsers As String

    ''' <summary>
    ''' Keeps the last selected row's index even after the selection is cleared, because
    ''' SelectedIndexChanged returns early when nothing is selected.
    ''' </summary>
    Public SelectedListItem As Integer
    Public ClearSearchIt As Boolean

    Private Structure SHFILEOPSTRUCT
        Public hwnd As Integer
        Public wFunc As Integer
        Public pFrom As String
        Public pTo As String
        Public fFlags As Short
        Public fAnyOperationsAborted As Boolean
        Public hNameMappings As Integer
        Public lpszProgressTitle As String
    End Structure

    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" Alias _
    "SHGetFileInfo" (ByVal pszPath As String, ByVal dwFileAttributes As Int32, _
    ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Int32, _
    ByVal uFlags As Int32) As IntPtr
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Integer

    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> _
        Public szDisplayName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure

    ''' <summary>
    ''' Asks the shell for the file's icon and exits without adding anything if no handle comes
    ''' back. The icon is copied into a bitmap before the native handle is destroyed, and the image
    ''' list stores that bitmap keyed by the path.
    ''' </summary>
    Private Sub AddImages(ByVal strFileName As String, ByVal IsFolder As Boolean)
        Dim imgBit As Bitmap
        Dim shInfo As New SHFILEINFO()

        ' The buffers are filled to the same lengths as the SizeConst values used to marshal them.
        shInfo.szDisplayName = New String(Chr(0), MAX_PATH)
        shInfo.szTypeName = New String(Chr(0), 80)

        SHGetFileInfo(strFileName, 0, shInfo, System.Runtime.InteropServices.Marshal.SizeOf(shInfo), SHGFI_ICON)

        If shInfo.hIcon = IntPtr.Zero Then Exit Sub
        imgBit = System.Drawing.Icon.FromHandle(shInfo.hIcon).ToBitmap
        DestroyIcon(shInfo.hIcon)
        ImageList1.Images.Add(strFileName, imgBit)

    End Sub

    ''' <summary>
    ''' Clears the list, then searches again only while What is still "files".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FilesLV.Items.Clear()
        If What = "files" Then
            SearchDrive(Form1.UserType)
        End If

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        What = "files"
    End Sub

    Private Sub ClearSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSearch.Click
        ClearSearchIt = True
        FilesLV.Items.Clear()
        TextBox1.Text = ""
        ClearSearchIt = False
    End Sub

    Sub SearchDrive(ByVal Path As String)

        Dim d As Integer
        Try
            Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Path)
            Dim diar1 As IO.DirectoryInfo() = di.GetDirectories
            Dim fi As IO.FileInfo() = di.GetFiles
            For Each dra As IO.DirectoryInfo In diar1
                ' Both sides are lowercased, so the match ignores case. For example, a search for
                ' "doc" matches "C:\Docs".
                d = InStr(1, LCase(dra.FullName), LCase(TextBox1.Text), vbBinaryCompare)
                Dim j As ListViewItem
                Dim p As Integer
                ' For "C:\RECYCLER\x", "recycler" starts at position 4, so entries under a drive
                ' root's RECYCLER folder are skipped. For "D:\a\recycler", it starts at position
                ' 6, so that path is still listed.
                p = InStr(LCase(dra.FullName), "recycler", vbBinaryCompare)
                If d <> 0 AndAlso p <> 4 Then
                    j = FilesLV.Items.Add(dra.FullName)
                    j.Group = FilesLV.Groups.Item(0)
                    ' A folder row stores its own path in the second column, while a file row
                    ' stores its parent directory there. A double-click therefore opens either the
                    ' folder itself or the folder holding the file.
                    j.SubItems.Add(dra.FullName)

                End If

                ' The recursion runs whether or not the folder matched. Each call has its own Try,
                ' so an unreadable subfolder drops only that subtree and the rest of the search
                ' carries on.
                SearchDrive(dra.FullName)

            Next

            Dim fra As IO.FileInfo
            For Each fra In fi
                d = InStr(1, LCase(fra.FullName), LCase(TextBox1.Text), vbBinaryCompare)
                Dim j As ListViewItem
                Dim p As Integer
                p = InStr(LCase(fra.FullName), "recycler", vbBinaryCompare)
                If d <> 0 Then
                    If p <> 4 Then
                        j = FilesLV.Items.Add(fra.FullName)
                        j.Group = FilesLV.Groups.Item(1)
                        j.SubItems.Add(fra.DirectoryName)
                    End If

                End If

            Next

        Catch
        End Try

    End Sub

    Private Sub FilesLV_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FilesLV.MouseDoubleClick
        What = "folders"
        ' Uses the stored SelectedListItem rather than the row under the mouse.
        Form1.SearchIt(What, FilesLV.Items(SelectedListItem).SubItems(1).Text, False)
    End Sub

    ''' <summary>
    ''' Uses the small or large image list depending on the view. Each item's ImageIndex comes from
    ''' ihIcons.Extract, which is given the image list and the item's first column, its full path.
    ''' </summary>
    Public Function GetMyIcons()
        ' Get the icons for each item in the ListView
        Dim ihIcons As New ExtractIcons
        With FilesLV
            .BeginUpdate()
            If .View = View.Details Then
                .SmallImageList = ImageList1
                Dim lstItem As ListViewItem
                For Each lstItem In .Items
                    lstItem.ImageIndex = ihIcons.Extract(ImageList1, lstItem.SubItems(0).Text)
                Next
            Else
                .LargeImageList = ImageList2
                Dim lstItem As ListViewItem
                For Each lstItem In .Items
                    lstItem.ImageIndex = ihIcons.Extract(ImageList2, lstItem.SubItems(0).Text)
                Next
            End If
            .EndUpdate()
        End With
    End Function

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Stops the clear operation in ClearSearch_Click from starting a search on an empty box.
        If ClearSearchIt = True Then Exit Sub
        If TextBox1.Text = "" Then
            FilesLV.Items.Clear()
        Else
            FilesLV.BeginUpdate()
            Cursor = Cursors.WaitCursor
            ToolStripStatusLabel1.Text = "Searching..."
            FilesLV.Items.Clear()

            ' The whole recursive search runs on the UI thread every time the text changes.
            ' BeginUpdate and EndUpdate stop the list from repainting while it fills.
            SearchDrive(Form1.UserType)
            GetMyIcons()

            Cursor = Cursors.Arrow
            FilesLV.EndUpdate()
            ToolStripStatusLabel1.Text = "Finished..."
            ' The count includes matched folders as well as files.
            ToolStripStatusLabel2.Text = FilesLV.Items.Count & " Files found."
        End If

    End Sub

    Private Sub FilesLV_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilesLV.MouseHover
    End Sub

    Private Sub FilesLV_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilesLV.SelectedIndexChanged
        If FilesLV.SelectedIndices.Count <= 0 Then
            Return
        End If
        Dim intselectedindex As Object
        intselectedindex = FilesLV.SelectedIndices(0)

        If intselectedindex >= 0 Then
            SelectedListItem = intselectedindex
        End If
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup

    End Sub
End Class
