' Manages Start Menu folders in a Windows Forms window. A tree of folders is rooted at either the
' all-users or the current user's Start Menu path and loads its subfolders on demand. A list shows
' the files of the selected folder with their shell icons. Folders can be renamed, created,
' recycled and moved by drag, and files can be moved by drag or copied and cut through a hidden
' ListBox that acts as a clipboard. Mouse handlers record the pressed node in shared fields before
' any context-menu command reads them, and each node's Tag holds its directory path. Other buttons
' work on the taskbar by window handle, and one opens the shell Properties sheet.
Imports System
Imports System.Collections, Microsoft.Win32
Imports System.String, System.Int32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ComponentModel
Public Class Form1

    'Declare  the structure for the file.
    Private Structure SHFILEOPSTRUCT
        ''' <summary>
        ''' Fields are declared in the order of the native structure, because SHFileOperation
        ''' receives it by reference. After the call, the code reads fAnyOperationsAborted to decide
        ''' whether to drop the deleted entry from the view.
        ''' </summary>
        Dim hwnd As IntPtr
        Dim wFunc As Integer
        Dim pFrom As String
        Dim pTo As String
        Dim fFlags As Int16
        Dim fAnyOperationsAborted As Boolean
        Dim hNameMappings As IntPtr
        Dim lpszProgressTitle As String
    End Structure

    'Private structure using with SHGetFileInfo API
    Private Structure SHFILEINFO
        Dim hIcon As IntPtr ' icon
        Dim iIcon As Integer
        Dim dwAttributes As Integer
        ''' <summary>
        ''' ByValTStr with fixed sizes makes the marshaled structure carry inline character buffers.
        ''' That way Marshal.SizeOf in AddImages reports the size that SHGetFileInfo expects for
        ''' cbFileInfo.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=MAX_PATH)> Dim szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)> Dim szTypeName As String
    End Structure

    ''' <summary>
    ''' ListView1_MouseDown fills both fields from the item at SelectedListItem: the item text,
    ''' which is the file name without its last four characters, and its Tag, which is the full
    ''' path.
    ''' </summary>
    Public SelectedFileToMove As String
    Public SelectedFileToMoveFull As String
    ''' <summary>
    ''' Root path of the tree: the all-users Start Menu path read at load, or the current user's
    ''' Start Menu folder. Every rebuild adds it as the single root node's text, so the FullPath of
    ''' any node below it is a real file system path.
    ''' </summary>
    Public UserType As String
    ''' <summary>
    ''' Untyped on purpose in use: TreeView1_DragOver stores the TreeNode under the pointer, and
    ''' TreeView1_NodeMouseHover stores a FullPath string. AddNewDirectory reads the value as the
    ''' parent folder path.
    ''' </summary>
    Public SelectedTreeNode
    ''' <summary>
    ''' TreeView1_MouseDown captures these, and so does a right-click in the list, before a context
    ''' menu opens. Rename, DeleteFolder, AddNewDirectory and the paste handlers act on these
    ''' captured values rather than on whatever is selected when the command runs.
    ''' </summary>
    Public NodeSelected
    Public NodeSelectedFullPath
    Public NodeIndex As Integer
    Public MyItems(256) As String
    Dim mcolPaths As Collection = New Collection()
    Public Ftn As TreeNode
    Dim lintNodeCount As Integer

    ''' <summary>
    ''' The ANSI entry point is bound here. The structure goes by reference so the shell can write
    ''' fAnyOperationsAborted back into it.
    ''' </summary>
    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpWindowName As String) As IntPtr
    Private Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hWnd1 As IntPtr, ByVal hWnd2 As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal lpsz1 As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpsz2 As String) As IntPtr
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal nCmdShow As Int32) As IntPtr
    Private Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpString As String) As Boolean
    Private Declare Function EnableWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal bEnable As Boolean) As Int32
    Private Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpString As String, ByVal nMaxCount As Int32) As Int32
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Integer

    ''' <summary>
    ''' Holds a tree search that is started through SearchTreeNode. Dispose only sets a flag,
    ''' because the class holds no resources. SearchIt still disposes it in a Finally block.
    ''' </summary>
    Private Class TreeNodeSearch
        Implements IDisposable

        Private disposedValue As Boolean = False
        Private TreeN As TreeNode

        ''' <summary>
        ''' No managed or unmanaged resources exist to release. The method only records that
        ''' disposal happened, so repeated calls are harmless.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Depth-first search over TnC. When Clear is True, the routine only resets images and
        ''' returns. Otherwise it compares each node case-insensitively and recurses into the
        ''' children of every node that did not match.
        ''' </summary>
        Public Shared Sub SearchTreeNode_Sub(ByVal Search As String, ByVal SearchBy As NodeSearch, ByRef TnC As TreeNodeCollection, ByVal Clear As Boolean)

            Dim TN As TreeNode = Nothing

            ' Clear mode sets ImageIndex 1 on the nodes of this one collection only; it does not
            ' descend into children.
            If Clear = True Then
                For Each TN In TnC
                    TN.ImageIndex = 1
                Next
                Exit Sub
            End If

            Try
                For Each TN In TnC
                    If SearchBy = NodeSearch.ByText Then
                        ' ByText matches a substring of the node label, for example "acc" matches
                        ' "Accessories". It expands the ancestors but leaves the selection
                        ' unchanged.
                        If InStr(1, UCase(TN.Text), UCase(Search)) > 0 Then
                            ExpandParents(TN.Parent)
                            ' Exit Sub leaves only the current recursion level. The caller's loop
                            ' then goes on to later siblings, so a later match elsewhere in the
                            ' tree is also expanded.
                            Exit Sub
                        End If
                    ElseIf SearchBy = NodeSearch.ByPath Then
                        ' With the tree's default "\" separator, the Replace maps it to the
                        ' platform directory separator, which is "\" on Windows. A search such as
                        ' "programs\accessories" therefore matches the FullPath of that folder,
                        ' with case ignored.
                        If InStr(1, UCase(TN.FullPath.Replace("\"c, Path.DirectorySeparatorChar)), UCase(Search)) > 0 Then
                            ExpandParents(TN.Parent)
                            TN.EnsureVisible()
                            ' The selection goes through the default Form1 instance rather than
                            ' the TreeView that was passed in. The match is made visible and
                            ' becomes the selected node, which raises AfterSelect and fills the
                            ' file list.
                            Form1.TreeView1.SelectedNode = TN
                            Exit Sub
                        End If
                    End If

                    ' Only nodes that did not match reach this call, so the children of a matching
                    ' node are never searched.
                    SearchTreeNode_Sub(Search, SearchBy, TN.Nodes, Clear)
                Next


            Catch ex As Exception

                ' Errors such as a collection changing during enumeration are shown in a message
                ' box and not rethrown, so the search simply stops at that level.
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Walks up the chain of parents recursively and expands each node from the innermost
        ''' outward. A Nothing parent at the top ends the recursion.
        ''' </summary>
        Private Shared Sub ExpandParents(ByVal TN As TreeNode)
            Try
                If TN IsNot Nothing Then
                    TN.Expand()
                    ExpandParents(TN.Parent)
                    TN.EnsureVisible()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End Sub


        ''' <summary>
        ''' Instance entry point that starts the shared recursive search at the top-level nodes of
        ''' Tv.
        ''' </summary>
        Public Sub SearchTreeNode(ByVal Search As String, ByVal SearchBy As NodeSearch, ByVal Tv As TreeView, ByVal Clear As Boolean)
            Try
                SearchTreeNode_Sub(Search, SearchBy, Tv.Nodes, Clear)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        Public Enum NodeSearch
            ByText = 0
            ByPath = 1
        End Enum

    End Class
    ''' <summary>
    ''' Sequential layout, declared as a class. Passing it ByVal hands ShellExecuteEx a pointer to
    ''' these fields in this order, and cbSize must be set from Marshal.SizeOf before the call.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Class SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As Integer
        <MarshalAs(UnmanagedType.LPWStr)> <VBFixedString(255)> Public lpVerb As String = ""
        <MarshalAs(UnmanagedType.LPWStr)> <VBFixedString(255)> Public lpFile As String = ""
        <MarshalAs(UnmanagedType.LPWStr)> <VBFixedString(255)> Public lpParameters As String = ""
        <MarshalAs(UnmanagedType.LPWStr)> <VBFixedString(255)> Public lpDirectory As String = ""
        Public nShow As Integer
        Public hInstApp As Integer
        Public lpIDList As Integer
        Public lpClass As String
        Public hkeyClass As Integer
        Public dwHotKey As Integer
        Public hIcon As Integer
        Public hProcess As Integer
    End Class

    ''' <summary>
    ''' Used only by ShowPropertiesDialog to invoke the Properties verb on a path.
    ''' </summary>
    Private Declare Auto Function ShellExecuteEX Lib "shell32.dll" Alias "ShellExecuteEx" (ByVal SEI As SHELLEXECUTEINFO) As Integer
    Private Const FOLDER_CLOSED = 0
    Private Const FOLDER_OPEN = 1
    Private Const DESKTOP = 2
    Private Const FLOPPY_DRIVE = 3
    Private Const CD_DRIVE = 4
    Private Const RAM_DRIVE = 5
    Private Const REMOVEABLE_DRIVE = 6
    Private Const MY_COMPUTER = 7
    Private Const MY_DOCUMENTS = 8
    Private Const MY_MUSIC = 9
    Private Const MY_PICTURES = 10
    Private Const MY_VIDEOS = 11
    Private Const MY_SHARED = 12
    Private Const FIXED_DRIVE = 13
    Private Const REMOTE_DRIVE = 14
    Private Const NETWORK_PLACES = 15
    Private Const ENTIRE_NETWORK = 16
    Private Const NETWORKS = 17
    Private Const GROUPS = 18
    Private Const LARGE_FLOPPY = 19
    Private Const TRASH_EMPTY = 20
    Private Const TRASH_FULL = 21
    Private Const CONTROL_PANEL = 22
    Private Const ADMIN_TOOLS = 23
    Private Const FONT_FOLDER = 24
    Private Const NETWORK_CONNECTIONS = 25
    Private Const PRINTER_FOLDER = 26
    Private Const SCANNER_FOLDER = 27
    Private Const SCHEDULEDTASK = 28
    Private Const MY_DIGITAL_CAMERA = 29
    Private Const DOWNLOADED_PROGRAMS = 30
    Private Const OFFLINE_FILES = 31
    Private Const ZIP_FOLDER = 32

    ''' <summary>
    ''' FO_DELETE combined with FOF_ALLOWUNDO sends the items to the Recycle Bin instead of deleting
    ''' them permanently.
    ''' </summary>
    Private Const FO_DELETE = &H3
    Private Const FOF_ALLOWUNDO = &H40

    ''' <summary>
    ''' SHGFI_ICON with no size flag gives the large icon, since SHGFI_LARGEICON is zero.
    ''' </summary>
    Private Const SHGFI_ICON = &H100
    Private Const SHGFI_SMALLICON = &H1
    Private Const SHGFI_LARGEICON = &H0
    Private Const MAX_PATH = 260

    ''' <summary>
    ''' PopupStartMenu sends this down and up pair to the start button.
    ''' </summary>
    Private Const WM_LBUTTONDOWN = &H201
    Private Const WM_LBUTTONUP = &H202
    Private Const SW_HIDE = 0
    Private Const SW_SHOW = 5
    Private Const SW_MINIMIZE = 6
    Private Const SW_MAXIMIZE = 3
    Private Const SW_RESTORE = 9
    Private Const SEE_MASK_INVOKEIDLIST = 12

    Dim strKeyAllUsers As String
    Dim aw
    Public ItemsSelected As Integer = 0
    Public RootKey As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Gets the shell icon for a path and stores it in ImageList1 keyed by the full path. The list
    ''' entries later pass that same path as their image key, which links each row to its icon.
    ''' </summary>
    Private Sub AddImages(ByVal strFileName As String, ByVal IsFolder As Boolean)
        Dim Icn As Bitmap
        Dim shinfo As SHFILEINFO = New SHFILEINFO()
        shinfo.szDisplayName = New String(ControlChars.NullChar, MAX_PATH)
        shinfo.szTypeName = New String(ControlChars.NullChar, 80)
        ' The function fills shinfo.hIcon with a new icon handle that this method now owns.
        SHGetFileInfo(strFileName, 0, shinfo, System.Runtime.InteropServices.Marshal.SizeOf(shinfo), SHGFI_ICON)

        ' ToBitmap makes an independent copy, so the handle can be released right after. Without
        ' DestroyIcon, every file listed would keep a handle open.
        Icn = Icon.FromHandle(shinfo.hIcon).ToBitmap
        DestroyIcon(shinfo.hIcon)
        ImageList1.Images.Add(strFileName, Icn)
    End Sub
    ''' <summary>
    ''' Adds one child node for each direct subdirectory of FolderPath, with the folder name as text
    ''' and the full path in Tag. Each child gets a "Loading..." placeholder so it shows an expand
    ''' glyph before its own subfolders are read.
    ''' </summary>
    Private Sub AddAllFolders(ByVal TNode As TreeNode, ByVal FolderPath As String)
        Dim SubTNode As TreeNode
        Dim strFolder As String

        Try
            For Each strFolder In System.IO.Directory.GetDirectories(FolderPath)
                ' The text after the last separator is the folder name. For example,
                ' "C:\SM\Programs" gives "Programs".
                SubTNode = TNode.Nodes.Add(strFolder.Substring(strFolder.LastIndexOf(Path.DirectorySeparatorChar) + 1))
                SubTNode.Tag = strFolder
                ' BeforeExpand, AfterSelect and AddNewDirectory recognise this exact text as the
                ' placeholder and replace it with real subfolders.
                SubTNode.Nodes.Add("Loading...")
            Next
            ' Expanding the whole root and then collapsing it leaves the root node closed.
            TreeView1.Nodes(0).ExpandAll()
            TreeView1.Nodes(0).Collapse()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Resolves a shortcut to its target through the Shell32 automation objects. shortcutPath is
    ''' the containing folder and shortcutName is the item name as ParseName accepts it, extension
    ''' included.
    ''' </summary>
    Function getShortcutTarget(ByVal shortcutPath As String, ByVal shortcutName As String) As String
        Dim shellClass As Shell32.Shell = New Shell32.Shell()
        Dim folder As Shell32.Folder = shellClass.NameSpace(shortcutPath)
        Dim folderItem As Shell32.FolderItem = folder.ParseName(shortcutName)
        Dim link As Shell32.ShellLinkObject = folderItem.GetLink

        Return link.Path
    End Function

    ''' <summary>
    ''' Renames the folder on disk after an in-place label edit. The edit was started by Rename, and
    ''' OldPath comes from NodeSelectedFullPath, which TreeView1_MouseDown captured.
    ''' </summary>
    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Dim OldPath As String = NodeSelectedFullPath
        '   e.Label is the new label. It may be "" or null
        If e.Label Is Nothing Then Exit Sub
        ' A path without ":" is not drive-rooted. This includes an empty path when no node was
        ' pressed, and such edits are rejected before any disk work.
        If InStr(OldPath, ":") = 0 Then e.CancelEdit = True : MsgBox("Folder cannot be renamed") : Exit Sub

        Try
            Dim newlabel As String = e.Label
            'get the original path of the node
            Dim path As String = OldPath
            Dim res As Int16 'must be signed
            ' InStrRev gives the 1-based position of the last backslash. For "C:\SM\Programs\Old"
            ' it returns 15.
            res = InStrRev(path, "\")
            'Treeview root path ends with \, so the RIGHT search will return 1.
            If res = 1 Then
                path = path.Substring(0, Len(path - 1))
                res = InStrRev(path, "\")
            End If
            ' Substring(0, 15) keeps "C:\SM\Programs\" including the backslash, so appending the
            ' label "New" gives "C:\SM\Programs\New".
            path = path.Substring(0, res)    'take all but the last node from the full path
            path = path + e.Label 'add the new label
            ' If the move succeeds and the edit is not cancelled, the control keeps the new label.
            ' Tag is refreshed from FullPath by the next mouse press on the node.
            Directory.Move(OldPath, path)
        Catch ex As Exception
            MsgBox("Folder cannot be renamed")
            ' On failure, the tree is rebuilt from UserType so no node is left showing a name that
            ' does not exist on disk.
            Me.TreeView1.Nodes.Clear()
            Dim t As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType) 'add the root node
            AddAllFolders(t, Me.UserType)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the file list for the newly selected folder. If the node still holds only its
    ''' placeholder, its subfolders are loaded first, so selecting a folder also prepares it for
    ''' expansion.
    ''' </summary>
    Private Sub Treeview1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim DirectoryPath As String
        Dim strFileExt As String
        Dim File As String
        Dim strLastWriteTime As String

        ListView1.Items.Clear()
        If TreeView1.SelectedNode.Nodes.Count = 1 AndAlso TreeView1.SelectedNode.Nodes(0).Text = "Loading..." Then
            TreeView1.SelectedNode.Nodes.Clear()

            ' FullPath works as a disk path because the root text is the full UserType path.
            AddAllFolders(TreeView1.SelectedNode, TreeView1.SelectedNode.FullPath)

        End If
        DirectoryPath = TreeView1.SelectedNode.FullPath
        ' If FullPath comes out empty, the node label is used as the path instead.
        If DirectoryPath = "" Then DirectoryPath = TreeView1.SelectedNode.Text
        Dim Index As Integer
        If DirectoryPath IsNot Nothing AndAlso Directory.Exists(DirectoryPath) Then
            Try
                For Each File In System.IO.Directory.GetFiles(DirectoryPath)
                    strFileExt = Path.GetExtension(File)
                    strLastWriteTime = System.IO.File.GetLastWriteTime(File).ToString
                    ' The test runs on the whole lowercased path, so any path that contains
                    ' "desktop.ini" is left out of the list.
                    If InStr(LCase(File), "desktop.ini") = 0 Then
                        AddImages(File, False)
                        Dim FileName As String = File.Substring(File.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                        ' The last four characters are dropped, which removes a three-letter
                        ' extension. For example, "Word.lnk" becomes "Word". A name shorter than
                        ' four characters throws, and the Catch below reports it.
                        Dim FileNameWithOutExt As String = FileName.Remove(Len(FileName) - 4, 4)
                        ' The second argument is the image key, the same full path that AddImages
                        ' just used, so the row shows that file's icon.
                        ListView1.Items.Add(FileNameWithOutExt, File)
                        ' The list was cleared above and items are only appended, so Index always
                        ' equals the position of the item just added.
                        ListView1.Items(Index).Tag = File
                        ListView1.Items(Index).SubItems.Add(strFileExt & " File")
                        ListView1.Items(Index).SubItems.Add(strLastWriteTime)
                        Index += 1

                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If Me.ListView1.Items.Count = 0 Then Exit Sub
        ' The first column is sized to fit the longest name. This is skipped for an empty list.
        Me.ListView1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub
    ''' <summary>
    ''' Returns the text before the first NUL character. The input must contain a NUL: IndexOf
    ''' returns -1 when there is none, and Remove then throws.
    ''' </summary>
    Function StripTerminator(ByVal mString As String) As String

        Const gcTERM_CHR As Char = Chr(0)
        Dim lintPosition As Integer
        lintPosition = mString.IndexOf(gcTERM_CHR)
        StripTerminator = mString.Remove(lintPosition, mString.Length - lintPosition)

    End Function
    ''' <summary>
    ''' Loads the real subfolders when a node that still holds only its placeholder is about to
    ''' open.
    ''' </summary>
    Private Sub Treeview1_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text = "Loading..." Then
            e.Node.Nodes.Clear()

            AddAllFolders(e.Node, e.Node.FullPath)

        End If
    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        bb = 0
    End Sub
    Public bb
    ''' <summary>
    ''' Reads the all-users Start Menu path from the machine-wide Shell Folders key and makes it the
    ''' root. It also sets up the three list columns that the file-listing code fills in order:
    ''' name, type and date.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bb = 0
        ' The Using block closes the registry key as soon as the value has been read.
        Using ShellFolders As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")
            strKeyAllUsers = ShellFolders.GetValue("Common Start Menu")
        End Using
        ToolStripButton4.Text = Environment.UserName
        UserType = strKeyAllUsers
        TreeView1.Sort()
        Label1.Text = "All Users"
        ' The root text is the full path, so every FullPath below it can be used with System.IO
        ' directly.
        Dim te As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType)
        AddAllFolders(te, Me.UserType)
        ListView1.Columns.Add("File Name", 150, HorizontalAlignment.Left)
        ListView1.Columns.Add("File Type", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("Date Modified", 150, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Returns every file below Dir as one flat array. The directory's own files come first,
    ''' followed by the files of each subdirectory, recursively, in the order GetDirectories returns
    ''' them.
    ''' </summary>
    Private Function getFilesFromDir(ByVal Dir As String) As FileInfo()
        Dim DI As DirectoryInfo
        DI = New DirectoryInfo(Dir)
        Dim FS() As FileInfo
        Dim DIS() As DirectoryInfo
        Dim idx As Integer

        Dir = DI.FullName
        If Not Dir.EndsWith("\") Then Dir = Dir & "\"

        FS = DI.GetFiles()

        ' With no files, the bounds 0 To -1 give an empty array, so a folder holding only
        ' subfolders still works.
        ReDim getFilesFromDir(0 To FS.Length() - 1)

        For idx = 0 To FS.Length() - 1
            getFilesFromDir.SetValue(FS(idx), idx)
        Next

        DIS = DI.GetDirectories()

        Dim FSx() As FileInfo
        Dim pos As Integer
        For i As Integer = 0 To DIS.Length - 1

            FSx = Me.getFilesFromDir(DIS(i).FullName)
            pos = getFilesFromDir.Length()

            ' The array grows by each subfolder's count. For example, with 2 files here and 3 in
            ' the first subfolder, pos is 2, the array grows to 5 slots, and slots 2 to 4 receive
            ' the subfolder's files.
            ReDim Preserve getFilesFromDir(0 To getFilesFromDir.Length() + FSx.Length() - 1)
            For idx = 0 To FSx.Length() - 1
                getFilesFromDir.SetValue(FSx(idx), idx + pos)
            Next

        Next

    End Function
    Public FileToCopyFullPath As String
    Public FileToCopy As String
    ''' <summary>
    ''' Copies every file under org to the same relative path under des, creating folders as needed.
    ''' Existing targets are skipped with a message and per-file errors are only shown. The result
    ''' is True only when every file was copied. Removing the source is left to the caller.
    ''' </summary>
    Public Function moveit(ByVal org As String, ByVal des As String) As Boolean
        Dim FS() As FileInfo
        Dim FI As FileInfo
        Dim idx As Integer
        Dim iCount As Object = 0

        ' Both roots must end in a backslash so that cutting org.Length characters off a file path
        ' leaves a relative path with no leading separator.
        If Not org.EndsWith("\") Then org = org & "\"
        If Not des.EndsWith("\") Then des = des & "\"

        FS = Me.getFilesFromDir(org)

        '*******************************
        '*        Moving Files         *
        '*******************************

        Dim sDes As String
        Dim FI2 As FileInfo
        For idx = 0 To FS.Length - 1

            ' Example: with org "C:\A\" and file "C:\A\sub\x.lnk", the relative part is
            ' "sub\x.lnk", and des "D:\B\" turns it into "D:\B\sub\x.lnk".
            FI = FS(idx)

            'make the new path for the file to be moved
            sDes = FI.FullName.Substring(org.Length, FI.FullName.Length - org.Length)
            sDes = des & sDes

            FI2 = New FileInfo(sDes)
            Try
                ' A source file that disappeared since the listing is skipped without a message,
                ' and it is not counted.
                If System.IO.File.Exists(FI.FullName) = True Then
                    If System.IO.File.Exists(FI2.FullName) = False Then
                        Dim DI As DirectoryInfo
                        DI = New DirectoryInfo(FI2.DirectoryName)

                        ' Nested subfolders of the source are created on demand under des before
                        ' their files are copied.
                        If Not DI.Exists() Then DI.Create()
                        Dim cpyFS As FileCopyAction
                        ' The copy is polled every 100 ms. DoEvents keeps the window responsive
                        ' until hasCompleted turns True, and only then is the copy object
                        ' disposed.
                        cpyFS = New FileCopyAction(FI.FullName, FI2.FullName)
                        While Not cpyFS.hasCompleted
                            Threading.Thread.Sleep(100)
                            Application.DoEvents()
                        End While


                        cpyFS.Dispose()
                        ' A file is counted only if the target exists afterwards. Skipped, missing
                        ' and failed files make the result False.
                        If System.IO.File.Exists(FI2.FullName) Then iCount += 1

                    Else
                        MsgBox("File already exists: " & sDes & vbNewLine)
                    End If
                Else

                End If
            Catch ex As Exception
                ' One file's failure is reported and the loop carries on with the rest.
                MsgBox(ex.ToString & vbNewLine & "With: From-" & FI.FullName & " To-" & FI2.FullName & vbNewLine & vbNewLine)
            End Try
        Next

        ' An empty source gives 0 = 0, which is True, so the drop handler then deletes the empty
        ' source folder.
        Return iCount = FS.Length

    End Function
    ''' <summary>
    ''' Handles two kinds of drop. A dragged tree node copies its whole folder under the destination
    ''' and removes the source only when the copy is complete. Dragged list items are moved file by
    ''' file into the destination folder.
    ''' </summary>
    Private Sub TreeView1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Dim newNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' During the drag, TreeView1_DragOver keeps SelectedNode on the node under the
            ' pointer, so this is the drop target.
            Dim destinationNode As TreeNode = Me.TreeView1.SelectedNode

            Try
                ' The destination folder is created first, so moveit has a root even when the
                ' source holds no files.
                System.IO.Directory.CreateDirectory(destinationNode.Tag & "\" & newNode.Text)
                ' The node is moved in the tree before the disk work. Its Tag still holds the old
                ' source path, and moveit and the delete below rely on that.
                newNode.Remove()
                If destinationNode Is Nothing Then
                    Me.TreeView1.Nodes.Add(newNode)
                Else
                    destinationNode.Nodes.Add(newNode)
                End If

                ' The source tree is deleted recursively only when moveit copied every file.
                If moveit(newNode.Tag, destinationNode.Tag & "\" & newNode.Text) Then
                    ' The trailing backslash names the folder itself, and True deletes it together
                    ' with all of its contents.
                    System.IO.Directory.Delete(newNode.Tag & "\", True)
                End If


                newNode.EnsureVisible()
                ' Selecting the moved node raises AfterSelect for its new location. The node's Tag
                ' is refreshed from FullPath by the next mouse press or release.
                Me.TreeView1.SelectedNode = newNode
            Catch ex As Exception
                MsgBox("There was an error the folder you selected could not be moved.", MsgBoxStyle.Critical)
            End Try
        Else
            ' List drags arrive under the format name that ListView1_ItemDrag uses. Any other drop
            ' that is not a tree node lands here too and is left alone.
            Dim lvi2 As ListViewItem() = CType(e.Data.GetData("System.Windows.Forms.ListViewItem()"), ListViewItem())
            ' A drop whose data is neither a TreeNode nor a ListViewItem array gives Nothing here
            ' and does nothing.
            If lvi2 Is Nothing Then Exit Sub
            Dim File As String
            Dim strFileExt As String
            Dim strLastWriteTime As String
            ' Files go into the FullPath of the drop target. File.Move throws if a file of that
            ' name already exists there, and nothing in this branch catches that.
            For Each lvi As ListViewItem In lvi2
                ' The moved file keeps its own name, extension included.
                System.IO.File.Move(lvi.Tag, Me.TreeView1.SelectedNode.FullPath & "\" & Path.GetFileName(lvi.Tag))
            Next
            Me.ListView1.Items.Clear()
            ' The refresh reads the target's Tag, not its FullPath. A Tag that is Nothing, as on a
            ' root that was never pressed, skips the refresh and leaves the list empty.
            Dim DirectoryPath As String = Me.TreeView1.SelectedNode.Tag
            Dim Index As Integer
            If DirectoryPath IsNot Nothing AndAlso Directory.Exists(DirectoryPath) Then
                Try
                    For Each File In System.IO.Directory.GetFiles(DirectoryPath)
                        strFileExt = Path.GetExtension(File)
                        strLastWriteTime = System.IO.File.GetLastWriteTime(File).ToString
                        If InStr(LCase(File), "desktop.ini") = 0 Then
                            AddImages(File, True)
                            Dim FileName As String = File.Substring(File.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                            Dim FileNameWithOutExt As String = FileName.Remove(Len(FileName) - 4, 4)
                            Me.ListView1.Items.Add(FileNameWithOutExt, File)
                            Me.ListView1.Items(Index).Tag = File
                            Me.ListView1.Items(Index).SubItems.Add(strFileExt & " File")
                            Me.ListView1.Items(Index).SubItems.Add(strLastWriteTime)
                            Index += 1
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

    End Sub
   
    ''' <summary>
    ''' Searches depth-first for a node whose Tag equals strID, with case ignored. It returns the
    ''' first match, or Nothing once every branch has been searched.
    ''' </summary>
    Public Function SearchChildNodes(ByRef tn As System.Windows.Forms.TreeNode, ByVal strID As String) As System.Windows.Forms.TreeNode
        'traverse all child nodes recursively
        For Each ctn As System.Windows.Forms.TreeNode In tn.Nodes
            'check if we are at the right node
            If LCase(ctn.Tag) = LCase(strID) Then
                MsgBox("h")
                Return ctn
            Else
                MsgBox(tn.Tag)
            End If

            'call the function recursively to find the match
            'in the child node 
            If ctn.Nodes.Count > 0 Then

                Dim tn2 As System.Windows.Forms.TreeNode = SearchChildNodes(ctn, strID)
                MsgBox(ctn.ToString)
                If tn2 IsNot Nothing Then Return tn2
            End If
        Next
    End Function
    Private Sub TreeView1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragEnter
        ' Every drag that enters the tree starts out allowed as a move. DragOver refines this as
        ' the pointer moves.
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub TreeView1_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        ' Drag coordinates come in screen space and must be converted to client space before
        ' GetNodeAt can use them.
        Dim loc As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
        Dim node As TreeNode = Me.TreeView1.GetNodeAt(loc)
        Me.SelectedTreeNode = TreeView1.GetNodeAt(loc)
        If Not Me.TreeView1 Is node Then
            ' The node under the pointer becomes the selection, and TreeView1_DragDrop later takes
            ' it as the drop target.
            Me.TreeView1.SelectedNode = node
            ' For a list drag there is no TreeNode data, so nodeMoving is Nothing and the ancestor
            ' walk below never refuses the drop.
            Dim nodeMoving As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' The walk goes from the target up through its ancestors. If the dragged node is among
            ' them, the drop would put a folder inside itself or its own subtree, so it is
            ' refused.
            While Not node Is Nothing
                If node Is nodeMoving Then
                    e.Effect = DragDropEffects.None
                    Return
                End If
                node = node.Parent
            End While
        End If
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub TreeView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' A TreeNode put into the drag data is stored under its type name,
        ' "System.Windows.Forms.TreeNode", which is the format TreeView1_DragDrop checks first.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        ' The array is sized to the selection count, so an upper bound of Count - 1 holds exactly
        ' the selected items.
        Dim lvi(sender.SelectedItems.Count - 1) As ListViewItem
        Dim lvix As Integer = 0
        For Each item As ListViewItem In sender.SelectedItems()
            lvi(lvix) = item
            lvix = lvix + 1
        Next
        ' The format name is a plain string, and TreeView1_DragDrop must ask for exactly the same
        ' string to get the array back.
        sender.DoDragDrop(New DataObject("System.Windows.Forms.ListViewItem()", lvi), DragDropEffects.Move)
    End Sub
    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ' The Delete key goes through the menu item, so keyboard and menu deletes share one code
        ' path.
        If e.KeyCode = Keys.Delete Then DeleteToolStripMenuItem.PerformClick()
    End Sub
    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick

        MsgBox(Me.ListView1.Items(SelectedListItem).Tag & "   " & Me.ListView1.Items(SelectedListItem).Text & ".lnk")

    End Sub

    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown
        ' Errors are ignored here, for example when the list is empty and SelectedListItem has no
        ' matching item.
        On Error Resume Next
        SelectedFileToMove = Me.ListView1.Items(SelectedListItem).Text
        SelectedFileToMoveFull = Me.ListView1.Items(SelectedListItem).Tag
        ' A right-click in the list records the current tree node as the target for the paste,
        ' rename and delete-folder menu commands.
        If Control.MouseButtons = System.Windows.Forms.MouseButtons.Right Then
            'select the node clicked
            NodeSelected = Me.TreeView1.SelectedNode
            NodeSelectedFullPath = Me.TreeView1.SelectedNode.FullPath
            NodeIndex = Me.TreeView1.SelectedNode.Index
        End If
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim Index As Object
        ' When the selection becomes empty, SelectedListItem keeps its previous value.
        If Me.ListView1.SelectedIndices.Count <= 0 Then Exit Sub

        Index = Me.ListView1.SelectedIndices(0)
        If Index >= 0 Then
            SelectedListItem = Index
        End If
    End Sub

    ''' <summary>
    ''' Sends every selected file that still exists to the Recycle Bin through the shell. A row is
    ''' removed only when the shell reports that nothing was aborted.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim itm As Object
        Dim SHFileOp As SHFILEOPSTRUCT = New SHFILEOPSTRUCT
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Try

            For Each itm In Me.ListView1.SelectedItems
                If File.Exists(itm.Tag) = True Then
                    SHFileOp.wFunc = FO_DELETE
                    SHFileOp.pFrom = itm.Tag & vbNullChar & vbNullChar  'vbNullChar is IMPORTANT
                    SHFileOp.pTo = vbNullChar 'Important, do not terminate with "\"
                    SHFileOp.fFlags = FOF_ALLOWUNDO
                    SHFileOp.lpszProgressTitle = "Sending " & itm.Tag & " to the Recycle Bin"

                    SHFileOperation(SHFileOp)

                    ' If the user cancels the shell's confirmation, fAnyOperationsAborted comes
                    ' back True and the row is kept.
                    If SHFileOp.fAnyOperationsAborted = False Then
                        itm.Remove()
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Could not delete file", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Switches the root back to the all-users Start Menu path read at load and rebuilds the
        ' tree from scratch.
        UserType = strKeyAllUsers
        TreeView1.Nodes.Clear()
        Me.ListView1.Items.Clear()
        Dim t As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType)
        AddAllFolders(t, Me.UserType)
        Label1.Text = "All Users"
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Switches the root to the current user's Start Menu folder. The previous tree and file
        ' list are discarded.
        UserType = System.Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
        TreeView1.Nodes.Clear()
        Me.ListView1.Items.Clear()
        Dim t As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType)
        AddAllFolders(t, Me.UserType)
        Label1.Text = Environment.UserName
    End Sub

    Private Sub DetailsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem1.Click
        Me.ListView1.View = View.Details
        ' The toolbar image is picked by position in ImageList5: 0 for details and 1 for large
        ' icons.
        Me.ToolStripButton5.Image = ImageList5.Images(0)
    End Sub

    Private Sub IconsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconsToolStripMenuItem1.Click
        Me.ListView1.View = View.LargeIcon
        Me.ToolStripButton5.Image = ImageList5.Images(1)
    End Sub


    ''' <summary>
    ''' End stops the whole application immediately.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Searches under the selected node for a Tag equal to "new folder".
        SearchChildNodes(TreeView1.SelectedNode, "new folder")

    End Sub
    ''' <summary>
    ''' Runs before any context menu or label edit, so the commands that read NodeSelected see the
    ''' node that was actually pressed.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Try
            ' The pressed node is taken first.
            NodeSelected = Me.TreeView1.GetNodeAt(e.Location)
            ' When the press lands on empty space, GetNodeAt returns Nothing and this line throws.
            ' The empty Catch then leaves the previous NodeSelectedFullPath and NodeIndex in
            ' place.
            NodeSelectedFullPath = Me.TreeView1.GetNodeAt(e.Location).FullPath
            NodeIndex = Me.TreeView1.GetNodeAt(e.Location).Index
            ' The old selection's full path is read and written back into its Tag, keeping Tag
            ' equal to that node's directory.
            Me.TreeView1.SelectedNode.Tag = Me.TreeView1.SelectedNode.FullPath
            Me.TreeView1.Update()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        On Error Resume Next
        ' Restores the pressed node as the selection and writes its FullPath into Tag. On Error
        ' Resume Next covers a press on empty space, where NodeSelected is Nothing.
        Me.TreeView1.SelectedNode = NodeSelected
        Me.TreeView1.SelectedNode.Tag = Me.TreeView1.SelectedNode.FullPath
    End Sub
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        DeleteFolder()
    End Sub

    Private Sub TreeView1_NodeMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseHoverEventArgs) Handles TreeView1.NodeMouseHover
        ' Stores the hovered folder's path, and AddNewDirectory creates its new folder there.
        SelectedTreeNode = e.Node.FullPath
    End Sub

    ''' <summary>
    ''' Recycles the folder captured at the last mouse press, contents included. Its node is removed
    ''' from the tree only if the shell completed without an abort.
    ''' </summary>
    Public Sub DeleteFolder()

        Dim SHFileOp As SHFILEOPSTRUCT = New SHFILEOPSTRUCT
        Try
            SHFileOp.wFunc = FO_DELETE
            SHFileOp.pFrom = NodeSelectedFullPath & vbNullChar & vbNullChar  'vbNullChar is IMPORTANT
            SHFileOp.pTo = vbNullChar 'Important, do not terminate with "\"
            SHFileOp.fFlags = FOF_ALLOWUNDO
            SHFileOp.lpszProgressTitle = "Sending " & NodeSelectedFullPath & " to the Recycle Bin"

            SHFileOperation(SHFileOp)

            If SHFileOp.fAnyOperationsAborted = False Then
                ' SelectedNode is normally the pressed node, because TreeView1_MouseUp reselects
                ' NodeSelected.
                Me.TreeView1.SelectedNode.Remove()
                If Me.ListView1.Items.Count <> 0 Then Me.ListView1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)

            End If
        Catch ex As Exception
            ' Inside a Catch, VB also fills Err, so the number and description describe the
            ' exception that was caught.
            MsgBox(Err.Number & "' " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a uniquely named folder under the hovered path, then refreshes the selected node's
    ''' children and file list. Finally it adds and selects a node for the new folder under
    ''' NodeSelected.
    ''' </summary>
    Public Sub AddNewDirectory()
        Dim FolderName As String
        Dim strFileExt As String
        Dim strLastWriteTime As String
        Dim ChildNode As TreeNode
        Dim index As Integer
        Dim WhereTo As String
        Dim newDirectory As String
        WhereTo = Me.SelectedTreeNode
        newDirectory = "New Folder"
        Dim num As Integer = 1
        ' In VB, comparing with Nothing is also True for an empty string, so an empty path exits
        ' here before Substring could be given -1.
        If WhereTo = Nothing Then Exit Sub
        If WhereTo.Substring(Len(WhereTo) - 1) <> "\" Then
            WhereTo += "\"
        End If
        ' Paths without a drive colon are rejected, the same rule the rename handler uses.
        If InStr(WhereTo, ":") = 0 Then Exit Sub
        Dim filename As String
        ' The first free name wins. For example, if "New Folder" and "New Folder (1)" exist, the
        ' result is "New Folder (2)". Numbered names are only tried when the plain name is taken.
        If Directory.Exists(WhereTo & newDirectory) Then
            Do
                filename = WhereTo & newDirectory & " (" & num & ")"
                If Directory.Exists(filename) = False Then
                    Exit Do
                End If
                num += 1
            Loop
        Else
            filename = WhereTo & newDirectory
        End If
        Try
            MkDir(filename)
        Catch ex As Exception
            MsgBox("error making folder")
            Exit Sub
        End Try
        ' The placeholder is replaced using Tag, which AddAllFolders set for every child node.
        If Me.TreeView1.SelectedNode.Nodes.Count = 1 AndAlso Me.TreeView1.SelectedNode.Nodes(0).Text = "Loading..." Then
            Me.TreeView1.SelectedNode.Nodes.Clear()
            AddAllFolders(Me.TreeView1.SelectedNode, Me.TreeView1.SelectedNode.Tag)
        End If
        Dim DirectoryPath As String
        DirectoryPath = Me.TreeView1.SelectedNode.Tag
        ' If Tag is empty, the node label is used as the path; if Tag is Nothing, the listing
        ' below is skipped.
        If DirectoryPath = "" Then DirectoryPath = Me.TreeView1.SelectedNode.Text
        Dim ItemIndex As Integer
        If DirectoryPath IsNot Nothing AndAlso Directory.Exists(DirectoryPath) Then
            Dim File As String
            Try
                For Each File In System.IO.Directory.GetFiles(DirectoryPath)
                    strFileExt = Path.GetExtension(File)
                    strLastWriteTime = System.IO.File.GetLastWriteTime(File).ToString
                    If InStr(LCase(File), "desktop.ini") = 0 Then
                        AddImages(File, False)
                        Dim FileNameOnly As String = File.Substring(File.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                        Dim FileNameWithOutExt As String = FileNameOnly.Remove(Len(FileNameOnly) - 4, 4)
                        Me.ListView1.Items.Add(FileNameWithOutExt, File)
                        Me.ListView1.Items(ItemIndex).Tag = File
                        Me.ListView1.Items(ItemIndex).SubItems.Add(strFileExt & " File")
                        Me.ListView1.Items(ItemIndex).SubItems.Add(strLastWriteTime)
                        ItemIndex += 1
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If Me.ListView1.Items.Count <> 0 Then Me.ListView1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        ' InStrRev is 1-based and Substring is 0-based, so the pair yields the text after the
        ' backslash. For example, "C:\SM\New Folder" gives 6, and Substring(6) returns "New
        ' Folder".
        index = InStrRev(filename, "\")
        FolderName = filename.Substring(index)

        ' NodeSelected is untyped, so Nodes.Add is resolved late at run time.
        ChildNode = NodeSelected.nodes.add(FolderName)
        ' The full path goes in Tag so later lazy loads, refreshes and drops can use it.
        ChildNode.Tag = filename
        Me.TreeView1.SelectedNode = ChildNode
    End Sub

    ''' <summary>
    ''' Allows label editing and opens an editor on the node captured at mouse press. The disk
    ''' rename happens in TreeView1_AfterLabelEdit.
    ''' </summary>
    Public Sub Rename()
        Dim Node As TreeNode
        Node = DirectCast(NodeSelected, TreeNode)
        Me.TreeView1.LabelEdit = True
        Node.BeginEdit()
    End Sub

    ''' <summary>
    ''' Walks the tree by path segments, with case ignored, and expands each level it finds. It
    ''' selects and focuses the last segment and returns True only when that final node was found.
    ''' </summary>
    Public Function SelectFolder(ByVal Path As String) As Boolean
        Dim NodeCollection As TreeNode
        Dim rootFound As Boolean = True
        Dim otherNodesFound As Boolean = False
        Dim l As Integer
        Dim subFolder As String
        Dim SearchPath As String
        Dim cn As TreeNode
        ' An empty path returns the default False without touching the tree.
        If Path = "" Then
            Exit Function
        End If
        ' Collapse all children
        Me.TreeView1.CollapseAll()
        NodeCollection = Me.TreeView1.Nodes(0)
        If InStrRev(Path, "\") = 1 Then
            Path = Path.Substring(0, Len(Path - 1))
        End If
        ' Mid is 1-based: l points at "m", the 12 letters run to l+11, and the backslash is at
        ' l+12. For "C:\My Documents\a\b", l is 4 and Mid(Path, 17) gives "a\b".
        l = InStr(Path.ToLower, "my documents")
        If l > 0 Then
            Path = Mid(Path, l + 13)
            For Each cn In NodeCollection.Nodes
                If cn.Text.ToLower = "my documents" Then
                    NodeCollection = cn
                    NodeCollection.Expand()
                    GoTo LevelOneFound
                End If
            Next
LevelOneFound:
        Else
            For Each cn In NodeCollection.Nodes
                If cn.Text.ToLower = "my computer" Then
                    NodeCollection = cn
                    NodeCollection.Expand()
                    GoTo LevelTwoFound
                End If
            Next
LevelTwoFound:
            ' The first character of the path is taken as the drive letter, and it is matched
            ' against labels containing text such as "c:)".
            subFolder = Path.Substring(0, 1)

            For Each cn In NodeCollection.Nodes
                If InStr(cn.Text.ToLower, subFolder.ToLower & ":)") Then
                    NodeCollection = cn
                    NodeCollection.Expand()
                    ' Drops the drive part, so "C:\x\y" becomes "x\y".
                    l = InStr(Path, "\")
                    Path = Mid(Path, l + 1)
                    otherNodesFound = True
                    GoTo LevelThreeFound
                End If
            Next
LevelThreeFound:
            ' Find subfolder for rootfolder
            If otherNodesFound = False Then
                'Node Not found
                Return False
            End If
        End If

        ' Find subfolders for others folders
        l = InStr(Path, "\")
        otherNodesFound = False
        ' InStr returns 0 once no backslash is left, which ends the loop and leaves only the final
        ' segment in Path.
        Do While l
            ' Get path size
            subFolder = Path.Substring(0, l - 1).ToLower
            ' Check that subfolder exists
            For Each cn In NodeCollection.Nodes
                If cn.Text.ToLower = subFolder.ToLower Then
                    NodeCollection = cn
                    NodeCollection.Expand()
                    otherNodesFound = True
                    GoTo levelFoundNMinus1
                End If
            Next
            ' Node Not found

levelFoundNMinus1:
            ' Failed to get a new child
            If otherNodesFound = False Then
                rootFound = otherNodesFound
                ' If one intermediate segment is missing, the descent stops. The last segment is
                ' then looked up under the deepest node found so far.
                Exit Do
            End If
            otherNodesFound = False
            ' Get the next folder
            Path = Mid(Path, l + 1)
            l = InStr(Path, "\")

        Loop
        ' Get last node
        SearchPath = Path
        ' The last segment must match a child label exactly, apart from case, for the result to be
        ' True.
        For Each cn In NodeCollection.Nodes
            If cn.Text.ToLower = SearchPath.ToLower Then
                NodeCollection = cn
                Me.TreeView1.SelectedNode = NodeCollection
                Me.TreeView1.Focus()
                otherNodesFound = True
                GoTo LevelFoundN
            End If
        Next
LevelFoundN:
        Return otherNodesFound
    End Function
    ''' <summary>
    ''' The context-menu and toolbar commands below all reach the shared methods, which read the
    ''' node and path captured by the mouse handlers.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        AddNewDirectory()

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        DeleteFolder()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Rename()
    End Sub
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddNewDirectory()

    End Sub
    Private Sub RenameFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameFolderToolStripMenuItem.Click
        Rename()
    End Sub
    Private Sub AddFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFolderToolStripMenuItem.Click
        AddNewDirectory()
    End Sub
    ''' <summary>
    ''' Queues the full paths of all selected files in ListBox1 as a copy clipboard. CutFiles is
    ''' left as it was, and ItemsSelected holds the number queued.
    ''' </summary>
    Private Sub CopyFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyFileToolStripMenuItem.Click
        ListBox1.Items.Clear()
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim itm As ListViewItem

            Dim hlist(256) As String
            ItemsSelected = 0
            ' Nothing is queued unless the item at SelectedListItem exists on disk.
            If System.IO.File.Exists(ListView1.Items(SelectedListItem).Tag) = True Then
                FileToCopyFullPath = ListView1.Items(SelectedListItem).Tag
                FileToCopy = ListView1.Items(SelectedListItem).Text & ".lnk"
                For Each itm In ListView1.SelectedItems
                    hlist(ItemsSelected) = itm.Tag
                    ListBox1.Items.Add(itm.Tag)
                    ItemsSelected += 1
                Next
            End If
        Catch ex As Exception
            MsgBox("Could not copy file", MsgBoxStyle.Exclamation)
            ListBox1.Items.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Pastes the queued files into the folder captured at the last press. A cut deletes each
    ''' source after its copy, and the file list is then refreshed. ListBox1 is cleared at the end,
    ''' so each copy or cut can be pasted once.
    ''' </summary>
    Private Sub PasteFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteFileToolStripMenuItem.Click

        If ListBox1.Items.Count = 0 Then Exit Sub
        Dim iloop As Object
        For iloop = 0 To ItemsSelected - 1
            If System.IO.File.Exists(ListBox1.Items(iloop)) = True Then
                Dim file As String = ListBox1.Items(iloop)
                ' A file whose name already exists at the target is skipped. For a cut, that
                ' source is kept.
                If System.IO.File.Exists(NodeSelectedFullPath & "\" & file.Substring(file.LastIndexOf(Path.DirectorySeparatorChar) + 1)) = False Then
                    System.IO.File.Copy(ListBox1.Items(iloop), NodeSelectedFullPath & "\" & file.Substring(file.LastIndexOf(Path.DirectorySeparatorChar) + 1))
                    If CutFiles = True Then
                        Try
                            ' The source is deleted only after a successful copy, and errors from
                            ' the delete are ignored.
                            System.IO.File.Delete(ListBox1.Items(iloop))
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Next
        ' Resetting CutFiles stops a later plain copy from deleting its sources.
        CutFiles = False
        Me.ListView1.Items.Clear()
        Dim DirectoryPath As String = Me.TreeView1.SelectedNode.Tag
        ' Tag is Nothing on a root node that was never pressed, and UserType is that root's path.
        If DirectoryPath = Nothing Then DirectoryPath = UserType
        If DirectoryPath = "" Then DirectoryPath = Me.TreeView1.SelectedNode.Text
        Dim Index As Integer
        If DirectoryPath IsNot Nothing AndAlso Directory.Exists(DirectoryPath) Then
            Try
                For Each File As String In System.IO.Directory.GetFiles(DirectoryPath)
                    Dim strFileExt As String = Path.GetExtension(File)
                    Dim strLastWriteTime As String = System.IO.File.GetLastWriteTime(File).ToString
                    If InStr(LCase(File), "desktop.ini") = 0 Then
                        AddImages(File, False)
                        Dim FileName As String = File.Substring(File.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                        Dim FileNameWithOutExt As String = FileName.Remove(Len(FileName) - 4, 4)
                        Me.ListView1.Items.Add(FileNameWithOutExt, File)
                        Me.ListView1.Items(Index).Tag = File
                        Me.ListView1.Items(Index).SubItems.Add(strFileExt & " File")
                        Me.ListView1.Items(Index).SubItems.Add(strLastWriteTime)
                        Index += 1
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
                ListBox1.Items.Clear()
            End Try
        End If

        If Me.ListView1.Items.Count <> 0 Then Me.ListView1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListBox1.Items.Clear()
    End Sub
    Public Sub ExpandNode(ByVal objTreeView As TreeView, ByVal FullNodePath As String)
        Dim intIndex As Integer = 0
        Dim strPathTxt As String = ""
        Dim sPS As String = objTreeView.PathSeparator
        With objTreeView
            For intIndex = 0 To .Nodes.Count - 1
                strPathTxt = FullNodePath.Split(sPS)(0)

                If .Nodes(intIndex).Text.Substring(0, strPathTxt.Length) = FullNodePath.Split(sPS)(0) Then
                    ' found first match at intIndex level
                    OpenNodes(.Nodes(intIndex), FullNodePath, sPS, 1)


                    Exit For
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Expands and selects iNode, then looks among its children for the node whose FullPath equals
    ''' the first dirIndex + 1 segments of nPath, and recurses into it. When no segments are left,
    ''' the current node stays selected and is tinted.
    ''' </summary>
    Private Sub OpenNodes(ByVal iNode As TreeNode, ByVal nPath As String, ByVal nPathSep As String, ByVal dirIndex As Integer)
        Dim intIndex As Integer = 0
        Dim intDirs As Integer = 0

        Dim strPathTxt As String = ""

        iNode.Expand()
        iNode.EnsureVisible()
        TreeView1.SelectedNode = iNode

        ' Example: for "A\B\C", intDirs is 2. At dirIndex 1 the prefix built below is "A\B\",
        ' which matches the child whose FullPath is "A\B". Recursion with dirIndex 3 then finds 2
        ' < 3 and stops at "A\B\C".
        intDirs = nPath.Split(nPathSep).Length - 1
        If intDirs >= dirIndex Then
            For intIndex = 0 To dirIndex
                strPathTxt &= nPath.Split(nPathSep)(intIndex) & nPathSep
                Application.DoEvents()

            Next
            Try
                For intIndex = 0 To iNode.Nodes.Count - 1

                    ' The comparison is case-sensitive, unlike SelectFolder, so nPath must use the
                    ' labels' exact case.
                    If iNode.Nodes(intIndex).FullPath & nPathSep = strPathTxt Then

                        OpenNodes(iNode.Nodes(intIndex), nPath, nPathSep, dirIndex + 1)


                        Exit For ' no need to explore additional sub nodes at this level
                    End If
                    Application.DoEvents()

                Next
            Catch ex As Exception
            End Try
        Else

            iNode.TreeView.SelectedNode = iNode
            ' The final node is tinted with the system Control colour to mark where the expansion
            ' ended.
            iNode.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

    End Sub
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        TreeView1.ExpandAll()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        TreeView1.CollapseAll()
    End Sub

    Public strSearch As String

    ''' <summary>
    ''' For "folders", the tree is rebuilt from UserType and searched by path, and the first match
    ''' is selected. For "files", the text is only stored in strSearch. An empty search text exits
    ''' without rebuilding.
    ''' </summary>
    Public Function SearchIt(ByVal WhichList As String, ByVal What As String, ByVal Clear As Boolean)
        If WhichList = "folders" Then
            Dim tNodeSearch As New TreeNodeSearch

            Try

                If What = String.Empty Then
                    Exit Function
                End If
                ' Rebuilding discards the nodes expanded before, so the search starts from a
                ' freshly loaded root.
                TreeView1.Nodes.Clear()
                Me.ListView1.Items.Clear()
                Dim t As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType)
                AddAllFolders(t, Me.UserType)

                tNodeSearch.SearchTreeNode(What, TreeNodeSearch.NodeSearch.ByPath, TreeView1, Clear)

            Catch ex As Exception
                MsgBox(ex.Message)

            Finally
                ' Finally also runs when the empty-text check leaves through Exit Function inside
                ' the Try.
                tNodeSearch.Dispose()
            End Try
        ElseIf WhichList = "files" Then
            strSearch = What

        End If
    End Function
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Form2.Show()
    End Sub
    Function SearchNodes(ByVal NodeName As TreeNode) As Integer
        Try
            Dim tempnode As TreeNode = Nothing
            MsgBox(NodeName.Tag)
            Dim symbols As TreeNodeCollection = NodeName.Nodes
            For Each tempnode In symbols

            Next
        Catch ex As Exception
            MsgBox("e")
        End Try
    End Function

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        My.Forms.Val.Show()

    End Sub
    ''' <summary>
    ''' Saves a shortcut at LinkLocation that points to ExePath and takes its icon from the same
    ''' file.
    ''' </summary>
    Function CreateShortCut(ByVal LinkLocation As String, ByVal ExePath As String)
        Dim WshShell As New IWshRuntimeLibrary.WshShell
        Dim MyShortcut As IWshRuntimeLibrary.IWshShortcut
        '// Make our new shortcut object
        MyShortcut = WshShell.CreateShortcut(LinkLocation)
        '// Set the application as the icon for the link
        MyShortcut.IconLocation = ExePath
        '// Set the target application
        MyShortcut.TargetPath = ExePath
        ' The shortcut starts its target with no command-line arguments.
        MyShortcut.Arguments = ""
        '// Save the shortcut
        MyShortcut.Save()
    End Function

    Public Registered As Boolean


    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Register.Show()
    End Sub
    Public CutFiles As Boolean
    Private Sub ToolStripButton7_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.ButtonClick
        AboutBox1.Show()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
       
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        TreeView1.Nodes.Clear()
        Me.ListView1.Items.Clear()
        Dim t As TreeNode = Me.TreeView1.Nodes.Add(Me.UserType)
        AddAllFolders(t, Me.UserType)
    End Sub
    Private Sub PasteFileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteFileToolStripMenuItem1.Click
        If ListBox1.Items.Count = 0 Then Exit Sub
        Dim iloop As Object
        For iloop = 0 To ItemsSelected - 1
            If System.IO.File.Exists(ListBox1.Items(iloop)) = True Then
                Dim file As String = ListBox1.Items(iloop)
                If System.IO.File.Exists(NodeSelectedFullPath & "\" & file.Substring(file.LastIndexOf(Path.DirectorySeparatorChar) + 1)) = False Then
                    System.IO.File.Copy(ListBox1.Items(iloop), NodeSelectedFullPath & "\" & file.Substring(file.LastIndexOf(Path.DirectorySeparatorChar) + 1))
                    If CutFiles = True Then
                        Try
                            System.IO.File.Delete(ListBox1.Items(iloop))
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Next
        CutFiles = False
        Me.ListView1.Items.Clear()
        Dim DirectoryPath As String = Me.TreeView1.SelectedNode.Tag
        If DirectoryPath = Nothing Then DirectoryPath = UserType
        If DirectoryPath = "" Then DirectoryPath = Me.TreeView1.SelectedNode.Text
        Dim Index As Integer
        If DirectoryPath IsNot Nothing AndAlso Directory.Exists(DirectoryPath) Then
            Try
                For Each File As String In System.IO.Directory.GetFiles(DirectoryPath)
                    Dim strFileExt As String = Path.GetExtension(File)
                    Dim strLastWriteTime As String = System.IO.File.GetLastWriteTime(File).ToString
                    If InStr(LCase(File), "desktop.ini") = 0 Then
                        AddImages(File, False)
                        Dim FileName As String = File.Substring(File.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                        Dim FileNameWithOutExt As String = FileName.Remove(Len(FileName) - 4, 4)
                        Me.ListView1.Items.Add(FileNameWithOutExt, File)
                        Me.ListView1.Items(Index).Tag = File
                        Me.ListView1.Items(Index).SubItems.Add(strFileExt & " File")
                        Me.ListView1.Items(Index).SubItems.Add(strLastWriteTime)
                        Index += 1
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
                ListBox1.Items.Clear()
            End Try
        End If

        If Me.ListView1.Items.Count <> 0 Then Me.ListView1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListBox1.Items.Clear()
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        CutFiles = True
        ListBox1.Items.Clear()
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim itm As ListViewItem
            Dim hlist(256) As String
            ItemsSelected = 0
            If System.IO.File.Exists(ListView1.Items(SelectedListItem).Tag) = True Then
                FileToCopyFullPath = ListView1.Items(SelectedListItem).Tag
                FileToCopy = ListView1.Items(SelectedListItem).Text & ".lnk"
                For Each itm In ListView1.SelectedItems
                    hlist(ItemsSelected) = itm.Tag
                    ListBox1.Items.Add(itm.Tag)
                    ItemsSelected += 1
                Next
            End If
        Catch ex As Exception
            MsgBox("Could not cut file(s)", MsgBoxStyle.Exclamation)
            ListBox1.Items.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Menu entries are addressed by position. Entries 1 and 2 need list items, and entry 3 of both
    ''' menus needs a queued clipboard, so reordering either menu changes which commands get
    ''' enabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If ListView1.Items.Count = 0 Then
            ContextMenuStrip1.Items(2).Enabled = False
            ContextMenuStrip1.Items(1).Enabled = False
        Else
            ContextMenuStrip1.Items(2).Enabled = True
            ContextMenuStrip1.Items(1).Enabled = True
        End If
        If ListBox1.Items.Count = 0 Then
            ContextMenuStrip1.Items(3).Enabled = False
            ContextMenuStrip2.Items(3).Enabled = False
        Else
            ContextMenuStrip1.Items(3).Enabled = True
            ContextMenuStrip2.Items(3).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, the MenuOrder path under HKEY_CURRENT_USER is resolved and its key names
    ''' are read. For each name, DeleteKey is called on the MenuOrder key under the current user.
    ''' </summary>
    Private Sub AlphabetizeStartmenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphabetizeStartmenuToolStripMenuItem.Click
        If MsgBox("This will resort the startmenu alphabetically are you sure you want to ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim strPath As String
            Dim strKey As String
            Dim strMenuItems() As String
            Dim lngCount As Integer

            Try
                GetRootKeyAndPath("My Computer\HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder\", RootKey, strKey)
                strMenuItems = GetAllKeys(RootKey, strKey)
                For lngCount = 0 To strMenuItems.GetUpperBound(lngCount)
                    GetRootKeyAndPath(strPath & strMenuItems(lngCount), RootKey, strKey)
                    ' Every pass passes the same MenuOrder path under HKEY_CURRENT_USER to
                    ' DeleteKey.
                    DeleteKey(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder")
                Next
                MsgBox("You will need to restart Windows for this change to take affect.", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox("There was problem and the startmenu will not be reordered", MsgBoxStyle.Critical)
            End Try
        End If
    End Sub
    Private Sub PopupStartmenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopupStartmenuToolStripMenuItem.Click
        PopupStartMenu()

    End Sub

    ''' <summary>
    ''' Finds the taskbar window by its class name, then its first child of class "Button", and
    ''' clicks that button by sending it a mouse-down and a mouse-up.
    ''' </summary>
    Public Shared Sub PopupStartMenu()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        Dim startButtonHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "Button", Nothing) ' Get reference to start button.
        SendMessage(startButtonHwnd, WM_LBUTTONDOWN, 0, 0) ' Send a left click down to the start button.
        SendMessage(startButtonHwnd, WM_LBUTTONUP, 0, 0) ' Send a left click up to the start button.
    End Sub

    ''' <summary>
    ''' Uses the same lookup as PopupStartMenu and shows the button window.
    ''' </summary>
    Public Shared Sub ShowStartButton()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        Dim startButtonHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "Button", Nothing) ' Get reference to start button.
        ShowWindow(startButtonHwnd, SW_SHOW)
    End Sub

    Public Shared Sub HideStartButton()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        Dim startButtonHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "Button", Nothing) ' Get reference to start button.
        ShowWindow(startButtonHwnd, SW_HIDE)
    End Sub
    ''' <summary>
    ''' The clock is found two levels down: first the notification area inside the taskbar, then the
    ''' clock inside that area.
    ''' </summary>
    Public Shared Sub ShowClock()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        Dim notifyAreaHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "TrayNotifyWnd", Nothing) ' Get reference to notification area.
        Dim clockHwnd As IntPtr = FindWindowEx(notifyAreaHwnd, IntPtr.Zero, "TrayClockWClass", Nothing) ' Get clock.
        ShowWindow(clockHwnd, SW_SHOW)
    End Sub

    Public Shared Sub HideClock()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        Dim notifyAreaHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "TrayNotifyWnd", Nothing) ' Get reference to notification area.
        Dim clockHwnd As IntPtr = FindWindowEx(notifyAreaHwnd, IntPtr.Zero, "TrayClockWClass", Nothing) ' Get clock.
        ShowWindow(clockHwnd, SW_HIDE)
    End Sub
    ''' <summary>
    ''' Reads or replaces the start button caption through the ANSI window-text calls, using the
    ''' same handle lookup as the other taskbar helpers.
    ''' </summary>
    Public Shared Property StartButtonText() As String
        Get
            Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
            Dim startButtonHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "Button", Nothing) ' Determines whether we are in Win95 mode ("Start") or WinXP mode (icon only).
            ' GetWindowText writes into this pre-sized buffer. Its length caps how many characters
            ' come back.
            Dim s As String = Space(256) ' Create a string 256 characters in length.
            GetWindowText(startButtonHwnd, s, Len(s)) ' Grab the text.
            s = s.Trim()
            If s.Length > 0 Then s = s.Substring(0, s.Length - 1) ' Chop the last character off so it is not 'Start( )'.
            Return s
        End Get
        Set(ByVal value As String)
            Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
            Dim startButtonHwnd As IntPtr = FindWindowEx(taskbarHwnd, IntPtr.Zero, "Button", Nothing)
            SetWindowText(startButtonHwnd, value) ' Set the button text.
            EnableWindow(startButtonHwnd, False) ' Disable the button.
            EnableWindow(startButtonHwnd, True) ' Enable the button.
        End Set
    End Property

    ''' <summary>
    ''' A disabled taskbar ignores mouse and keyboard input until EnableTaskBar enables it again.
    ''' </summary>
    Public Shared Sub DisableTaskBar()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        EnableWindow(taskbarHwnd, False) ' Disable the taskbar.
    End Sub

    Public Shared Sub EnableTaskBar()
        Dim taskbarHwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing) ' Get reference to the taskbar.
        EnableWindow(taskbarHwnd, True) ' Enable the taskbar.
    End Sub
    Private Sub MenuSpeedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSpeedToolStripMenuItem.Click
        menuspeed.ShowDialog()
    End Sub

   
    Private Sub ToolStripButton12_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.ButtonClick

    End Sub
    Private Sub ShowStartButtonToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowStartButtonToolStripMenuItem.Click
        ShowStartButton()
    End Sub

    Private Sub HideStartButtonToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideStartButtonToolStripMenuItem.Click
        HideStartButton()
    End Sub

    Private Sub EnableTaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTaskbarToolStripMenuItem.Click
        EnableTaskBar()

    End Sub

    Private Sub DisableTaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisableTaskbarToolStripMenuItem.Click
        DisableTaskBar()

    End Sub

    Private Sub ShowTaskbarClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowTaskbarClockToolStripMenuItem.Click
        ShowClock()

    End Sub

    Private Sub HideTaskbarClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideTaskbarClockToolStripMenuItem.Click
        HideClock()

    End Sub

    Private Sub ChangeStartButtonTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeStartButtonTextToolStripMenuItem.Click
        StartText.ShowDialog()
    End Sub
    ''' <summary>
    ''' SelectedListItem holds the first selected index, kept by ListView1_SelectedIndexChanged. The
    ''' double-click, copy, cut, properties and mouse-down handlers read it.
    ''' </summary>
    Public SelectedListItem As Integer

    Private Sub FilePropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilePropertiesToolStripMenuItem.Click
        ShowPropertiesDialog(ListView1.Items(SelectedListItem).Tag)
    End Sub

    ''' <summary>
    ''' Opens the shell Properties sheet for an existing file or folder. For a missing path, it
    ''' shows a message and does not call the shell.
    ''' </summary>
    Public Shared Sub ShowPropertiesDialog(ByVal Path As String)
        If System.IO.File.Exists(Path) Or System.IO.Directory.Exists(Path) = True Then
            Dim T As New SHELLEXECUTEINFO
            ' ShellExecuteEx checks this size against the structure it expects, so cbSize must be
            ' set before the call.
            T.cbSize = Marshal.SizeOf(GetType(SHELLEXECUTEINFO))
            T.lpFile = Path
            T.nShow = SW_SHOW
            ' The "Properties" verb needs SEE_MASK_INVOKEIDLIST to open the shell's property sheet.
            T.fMask = SEE_MASK_INVOKEIDLIST
            T.lpVerb = "Properties"
            ShellExecuteEX(T)
        Else
            MsgBox("There was an error the file can not be found", MsgBoxStyle.Exclamation)
        End If
    End Sub
End Class
