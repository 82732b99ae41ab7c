Imports Microsoft.Win32
Imports AllFoldersandFilesTree.My

''' <summary>
''' Each test's own Start Menu under a folder named "C:", its own HOME, and the registry
''' value that Form1_Load reads pointing at that menu. Dispose closes every window.
''' </summary>
Public MustInherit Class Sandbox
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "aft-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Menu As String = Path.Combine(Root, "C:", "Documents and Settings", "All Users", "Start Menu")

    Protected Sub New()
        Directory.CreateDirectory(Path.Combine(Menu, "Programs"))
        Directory.CreateDirectory(Path.Combine(Root, "home"))
        Environment.SetEnvironmentVariable("HOME", Path.Combine(Root, "home"))
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")
            key.SetValue("Common Start Menu", Menu)
        End Using
        Messages.Clear()
    End Sub

    ''' <summary>
    ''' The main window as the program makes it: My.Forms' default instance.
    ''' </summary>
    Protected ReadOnly Property Main() As AllFoldersandFilesTree.Form1
        Get
            Return MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>
    ''' Makes a file under the menu, its folders too, and gives its full path.
    ''' </summary>
    Protected Function MakeFile(ByVal relative As String) As String
        Dim full As String = Path.Combine(Menu, relative.Replace("\"c, Path.DirectorySeparatorChar))
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, relative)
        Return full
    End Function

    Protected Function NodeAt(ByVal ParamArray names() As String) As TreeNode
        Dim node As TreeNode = Main.TreeView1.Nodes(0)
        For Each name As String In names
            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
        Next
        Return node
    End Function

    ''' <summary>
    ''' Shows the main window, rebuilds its tree from the menu as it is now and opens it all.
    ''' </summary>
    Protected Sub ShowMain()
        Main.Show()
        Main.ToolStripButton13.PerformClick()
        Main.ToolStripButton8.PerformClick()
    End Sub

    ''' <summary>
    ''' A right press and release on the node, as the folder menu needs before it opens.
    ''' </summary>
    Protected Sub RightClick(ByVal node As TreeNode)
        Press(node, MouseButtons.Right)
    End Sub

    ''' <summary>
    ''' A press and release on the node through the tree's own mouse down and up.
    ''' </summary>
    Protected Sub Press(ByVal node As TreeNode, ByVal button As MouseButtons)
        Dim args As New MouseEventArgs(button, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0)
        Raise(Main.TreeView1, "OnMouseDown", args)
        Raise(Main.TreeView1, "OnMouseUp", args)
    End Sub

    Protected Sub SelectRows(ByVal ParamArray names() As String)
        For Each row As ListViewItem In Main.ListView1.Items
            row.Selected = names.Contains(row.Text)
        Next
    End Sub

    Protected Function Rows() As String()
        Return Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).OrderBy(Function(t) t).ToArray()
    End Function

    Protected Function Trashed(ByVal name As String) As Boolean
        Return File.Exists(Path.Combine(Root, "home", ".local", "share", "Trash", "files", name)) OrElse
               Directory.Exists(Path.Combine(Root, "home", ".local", "share", "Trash", "files", name))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                     f.Close()
                 Next
             End Sub)
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
