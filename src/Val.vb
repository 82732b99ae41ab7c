' Scans a folder tree for shortcut files whose target no longer exists but names an .exe, and
' lists each one with its icon so it can be repaired or recycled. A timer tick starts the
' recursive scan once, and the scan fills an image list and the list view in step through the
' shared IconIndex and RowCount counters. Selecting a row stores its index in SelectedListItem.
' The repair command searches a chosen folder for a file whose path contains the target's file
' name, rewrites the shortcut, and reports success through ProbFixed. The delete command sends the
' selected shortcut files to the Recycle Bin through the shell.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices

Public Class Val

    ''' <summary>
    ''' Sequential layout mirrors the Win32 file-operation block; because the ANSI alias of
    ''' SHFileOperation is declared, the string fields are marshalled as ANSI strings.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
      Private Structure SHFILEOPSTRUCT
        Public hwnd As IntPtr
        Public wFunc As Integer
        Public pFrom As String
        Public pTo As String
        Public fFlags As Short
        Public fAnyOperationsAborted As Boolean
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Structure

    ''' <summary>
    ''' Returns zero on success; the result is not read, and the code checks fAnyOperationsAborted
    ''' instead.
    ''' </summary>
    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" _
      (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    Private Const FO_DELETE As Integer = 3
    Private Const FOF_ALLOWUNDO As Integer = &H40 'Recycle Bin support

    'Get the icons of files ***********************************************************
    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        ''' <summary>
        ''' Fixed-size inline buffers sized to MAX_PATH and 80 characters match the native
        ''' structure, so Marshal.SizeOf gives the size the shell expects.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" _
          (ByVal pszPath As String, _
           ByVal dwFileAttributes As Integer, _
           ByRef psfi As SHFILEINFO, _
           ByVal cbFileInfo As Integer, _
           ByVal uFlags As Integer) As IntPtr
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Integer

    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0
    Private Const MAX_PATH As Integer = 260

    Dim strKeyAllUsers As String
    ''' <summary>
    ''' IconIndex is the index of the next image to be added to imlLargeListView, and RowCount is
    ''' the number of rows added to ListView1 so far.
    ''' </summary>
    Public IconIndex, RowCount As Integer
    ''' <summary>
    ''' Index of the row that the repair command acts on; it is set to -1 after a row is deleted.
    ''' </summary>
    Public SelectedListItem As Integer
    ''' <summary>
    ''' Set to True by SearchDrive after a repair succeeds, which stops the recursive search and is
    ''' read afterwards by the repair click handler.
    ''' </summary>
    Dim ProbFixed As Boolean

    Private Sub Val_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        IconIndex = 0
        RowCount = 0
    End Sub

    Public Function Validator(ByVal Path As String)
        Try

            Dim LnkPos As Integer
            Dim DIR As New DirectoryInfo(Path)
            Dim dirs As DirectoryInfo() = DIR.GetDirectories
            For Each subdirectory As DirectoryInfo In dirs
                Validator(subdirectory.FullName)
            Next

            Dim Files As FileInfo() = DIR.GetFiles
            For Each file As FileInfo In Files
                ' InStr returning 1 means the lower-cased extension starts with ".lnk".
                LnkPos = InStr(1, LCase(file.Extension), ".lnk")
                If LnkPos = 1 Then
                    ' DoEvents keeps the form responsive and lets Label1 repaint during a long
                    ' recursive scan.
                    Application.DoEvents()
                    Label1.Text = file.Name
                    AddImages(file.FullName, False)
                    ' AddImages must run first, so that image IconIndex exists when it is read
                    ' here.
                    UninstallIcon.Image = imlLargeListView.Images.Item(IconIndex)
                    ' An existing target means the shortcut works, so nothing is listed; a missing
                    ' target is listed only if its path text contains ".exe".
                    If System.IO.File.Exists(Form1.getShortcutTarget(PathOnly(file.FullName), file.Name)) Then

                    ElseIf InStr(Form1.getShortcutTarget(PathOnly(file.FullName), file.Name), ".exe") >= 1 Then
                        ' RowCount counts listed rows, so the row just added sits at index
                        ' RowCount.
                        ListView1.Items.Add(file.FullName)
                        ListView1.Items.Item(RowCount).SubItems.Add("RIGHT CLICK ENTRY TO SELECT REPAIR OPTION")
                        ListView1.Items.Item(RowCount).ImageIndex = IconIndex : RowCount += 1
                    End If
                    ' IconIndex advances for every shortcut, listed or not, because AddImages
                    ' adds one image per shortcut and IconIndex must stay equal to that image's
                    ' index.
                    IconIndex += 1
                End If
                Application.DoEvents()
            Next

            ' Each recursion level checks this, so the button appears as soon as any folder has
            ' added a row.
            If ListView1.Items.Count > 0 Then Button1.Visible = True
        Catch : End Try
    End Function

    'Sub Routine to get the icons *******************************************************
    Private Sub AddImages(ByVal strFileName As String, ByVal IsFolder As Boolean)
        Dim fileInfo As New SHFILEINFO
        fileInfo.szDisplayName = New String(Chr(0), MAX_PATH)
        fileInfo.szTypeName = New String(Chr(0), 80)
        ' SHGFI_ICON without SHGFI_SMALLICON returns the large icon, because SHGFI_LARGEICON is
        ' zero.
        SHGetFileInfo(strFileName, 0, fileInfo, _
              Marshal.SizeOf(fileInfo), SHGFI_ICON)
        ' The icon is copied into a bitmap before DestroyIcon frees the native handle, so the
        ' image list keeps a usable image.
        Dim myBitmap As Bitmap = Icon.FromHandle(fileInfo.hIcon).ToBitmap
        DestroyIcon(fileInfo.hIcon)
        imlLargeListView.Images.Add(strFileName, myBitmap)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first, so the scan runs only once.
        Timer1.Enabled = False : Validator(Form1.UserType)
        UninstallIcon.Visible = False : Label1.Visible = False

        ' Both calls belong to the single-line If, so the form closes only when no broken shortcut
        ' was found.
        If ListView1.Items.Count = 0 Then MsgBox("All shortcuts look good.", MsgBoxStyle.Information) : Me.Close()
    End Sub

    Public Sub SearchDrive(ByVal Path As String, ByVal LnkFileName As String)
        Try
            ' ProbFixed is reset at the start of every call, but a parent checks it right after
            ' each child call returns.
            Label2.Visible = True : ProbFixed = False
            Dim NamePos, RecyclerPos As Integer
            Dim DIR As New DirectoryInfo(Path)
            Dim dirs As DirectoryInfo() = DIR.GetDirectories
            For Each subdirectory As DirectoryInfo In dirs
                ' A repair deeper down sets ProbFixed, which stops the remaining subfolders and the
                ' files here from being searched.
                If ProbFixed Then Exit Sub
                SearchDrive(subdirectory.FullName, LnkFileName)
            Next
            If ProbFixed Then Exit Sub

            Dim Files As FileInfo() = DIR.GetFiles
            For Each file As FileInfo In Files
                Label2.Text = "Searching drive for solution....." & Chr(13) & file.FullName
                Me.Update()

                ' Matches anywhere in the lower-cased full path; for example, a target named
                ' app.exe matches both C:\tools\app.exe and D:\app.exe.old.
                NamePos = InStr(LCase(file.FullName), LCase(LnkFileName))

                ' A value of 4 means "recycler" begins right after a drive root such as C:\, so
                ' files in that top-level folder are skipped.
                RecyclerPos = InStr(LCase(file.FullName), "recycler")
                If NamePos <> 0 And RecyclerPos <> 4 Then
                    If MsgBox("Found file " & file.FullName & " do you wish to update your shortcut ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Try
                            Form1.CreateShortCut(ListView1.Items(SelectedListItem).Text, file.FullName)
                            PictureBox1.Visible = False : Label2.Text = "Shortcut has been repaired."
                            MsgBox("Shortcut has been repaired.", MsgBoxStyle.Information)
                            ProbFixed = True : Exit Sub
                        Catch Ex As Exception
                            PictureBox1.Visible = False : MsgBox("Shortcut could not be repaired", MsgBoxStyle.Exclamation) : ProbFixed = False : Exit Sub
                        End Try
                    Else
                        ' ProbFixed stays False here, so only this folder's scan ends, and the
                        ' parent goes on with its remaining subfolders.
                        MsgBox("Shortcut could not be repaired", MsgBoxStyle.Exclamation) : Exit Sub
                    End If
                End If

            Next

        Catch : End Try
    End Sub

    Private Sub FixShortcutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FixShortcutToolStripMenuItem.Click
        If FolderBrowser.ShowDialog() <> DialogResult.OK Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        PictureBox1.Visible = True : Me.Update()
        Try
            ' The target's file name is read again from the selected shortcut, and SearchDrive
            ' matches each file path against it.
            SearchDrive(FolderBrowser.SelectedPath, FileOnly(Form1.getShortcutTarget(PathOnly(ListView1.Items(SelectedListItem).Text), FileOnly(ListView1.Items(SelectedListItem).Text)))) : Me.Cursor = Cursors.Arrow
        Catch Ex As Exception : Me.Cursor = Cursors.Arrow : End Try
        PictureBox1.Visible = False : Label2.Visible = False
        If ProbFixed = False Then MsgBox("Shortcut could not be fixed.", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The first selected index is stored; i is declared as Object, so the comparison with 0 is
        ' late-bound.
        If ListView1.SelectedIndices.Count > 0 Then Dim i As Object = ListView1.SelectedIndices(0) : If i >= 0 Then SelectedListItem = i
    End Sub

    Private Sub DeleteShortcutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteShortcutToolStripMenuItem.Click
        Dim SHFileOp As New SHFILEOPSTRUCT
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The same structure is reused for each selected item, and every field that the call
            ' reads is set again on each pass.
            For Each item As Object In ListView1.SelectedItems
                If File.Exists(item.text) Then
                    SHFileOp.wFunc = FO_DELETE
                    ' The shell expects pFrom to be a list of paths ended by two null characters.
                    SHFileOp.pFrom = item.Text & Chr(0) & Chr(0)
                    SHFileOp.pTo = Chr(0)
                    SHFileOp.fFlags = FOF_ALLOWUNDO 		' send to recycle bin 
                    SHFileOp.lpszProgressTitle = "Sending " & item.Text & " to the Recycle Bin"
                    SHFileOperation(SHFileOp)
                    ' The row is removed only when the shell reports that the user did not cancel
                    ' the operation.
                    If Not SHFileOp.fAnyOperationsAborted Then
                        item.Remove()
                        SelectedListItem = -1
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Could not delete file", MsgBoxStyle.Exclamation)
        End Try
        If ListView1.Items.Count = 0 Then Button1.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button reuses the menu's repair handler, so both paths share the same search and
        ' state.
        FixShortcutToolStripMenuItem.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
