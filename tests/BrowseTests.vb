''' <summary>
''' Checks browsing through the tree. A press on a folder node fills in its subfolders and lists its
''' files with type, date, icon and path. All Users and Current User rebuild the tree from different
''' roots, and the toolbar expands, collapses and reloads it. The View menu switches the list's view
''' and the button image, and a double-click on a row reports its path.
''' </summary>
Public Class BrowseTests
    Inherits Sandbox

    <Fact>
    Public Sub SelectingAFolderLoadsItsSubfoldersAndListsItsFiles()
        Dim chess As String = MakeFile("Programs\Games\Chess.lnk")
        ' desktop.ini sits beside Chess.lnk, and the single row asserted below shows that it is
        ' left out of the list.
        MakeFile("Programs\Games\desktop.ini")
        MakeFile("Programs\Games\Cards\Hearts.lnk")
        OnUi(Sub()
                 ShowMain()
                 Dim games As TreeNode = NodeAt("Programs", "Games")
                 ' The selection a focused tree already holds, then a press on the folder.
                 Main.TreeView1.SelectedNode = games
                 Press(games, MouseButtons.Left)
                 ' Cards is the only subfolder of Games, so it becomes the first child once the
                 ' press has loaded it.
                 Assert.Equal("Cards", games.Nodes(0).Text)
                 ' Only Chess is listed: the .lnk extension is dropped from the name, desktop.ini
                 ' is left out, and Hearts, one folder deeper, stays out.
                 Assert.Equal({"Chess"}, Rows())
                 Dim row As ListViewItem = Main.ListView1.Items(0)
                 ' The type column is the extension followed by " File", here ".lnk File".
                 Assert.Equal(".lnk File", row.SubItems(1).Text)
                 ' The date column is the file's last write time in the current culture's default
                 ' format.
                 Assert.Equal(File.GetLastWriteTime(chess).ToString, row.SubItems(2).Text)
                 ' The row's image key names an entry already held in ImageList1.
                 Assert.True(Main.ImageList1.Images.ContainsKey(row.ImageKey))
                 ' The Tag leads back to the listed file, and the double-click test below relies
                 ' on this.
                 Assert.Equal(chess, Path.GetFullPath(row.Tag))
                 ' After Refresh list, a press on another folder lists that folder's files.
                 Main.ToolStripButton13.PerformClick()
                 ' ToolStripButton8 expands the rebuilt tree, as
                 ' ExpandAllCollapseAllAndRefreshList checks, so the Cards node shows before it is
                 ' pressed.
                 Main.ToolStripButton8.PerformClick()
                 Press(NodeAt("Programs", "Games", "Cards"), MouseButtons.Left)
                 ' Only Cards' file is shown, so the earlier rows were replaced rather than added
                 ' to.
                 Assert.Equal({"Hearts"}, Rows())
             End Sub)
    End Sub

    <Fact>
    Public Sub AllUsersRebuildsTheTreeAndCurrentUserFollowsTheEmptyMenuPath()
        OnUi(Sub()
                 Main.Show()
                 ' The folder is made after the form is shown, so it appears among the root's two
                 ' children only once All Users rebuilds the tree.
                 Directory.CreateDirectory(Path.Combine(Menu, "Accessories"))
                 Main.ToolStripButton4.PerformClick()
                 ' Current User shows the login name in Label1 and gives the root node empty text,
                 ' the empty menu path the test name speaks of.
                 Assert.Equal(Environment.UserName, Main.Label1.Text)
                 Assert.Equal("", Main.TreeView1.Nodes(0).Text)
                 Main.ToolStripButton3.PerformClick()
                 Assert.Equal("All Users", Main.Label1.Text)
                 Assert.Equal(Menu, Main.TreeView1.Nodes(0).Text)
                 Assert.Equal(2, Main.TreeView1.Nodes(0).Nodes.Count)
             End Sub)
        ' The one message box comes from the Current User listing, and the All Users rebuild adds
        ' none.
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub ExpandAllCollapseAllAndRefreshList()
        Directory.CreateDirectory(Path.Combine(Menu, "Programs", "Games", "Cards"))
        OnUi(Sub()
                 Main.Show()
                 ' Cards exists before Show and Accessories only after it, so only a reload can
                 ' bring in the second.
                 Directory.CreateDirectory(Path.Combine(Menu, "Programs", "Accessories"))
                 Main.ToolStripButton8.PerformClick()
                 Assert.True(NodeAt("Programs", "Games").IsExpanded)
                 Assert.Equal("Cards", NodeAt("Programs", "Games", "Cards").Text)
                 Main.ToolStripButton9.PerformClick()
                 Assert.False(NodeAt("Programs").IsExpanded)
                 ' Accessories is still missing after both Expand All and Collapse All, so neither
                 ' of them reads the disk again.
                 Assert.Throws(Of InvalidOperationException)(Function() NodeAt("Programs", "Accessories"))
                 Main.ToolStripButton13.PerformClick()
                 ' Refresh list rebuilds in place: one root remains and no second root is added.
                 Assert.Equal(1, Main.TreeView1.Nodes.Count)
                 Assert.Equal("Accessories", NodeAt("Programs", "Accessories").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewSwitchesTheListAndTheButtonImage()
        OnUi(Sub()
                 Main.Show()
                 ' Each view choice puts a new image object on ToolStripButton5, so NotSame checks
                 ' identity rather than the picture.
                 Dim designed As Image = Main.ToolStripButton5.Image
                 Main.IconsToolStripMenuItem1.PerformClick()
                 Assert.Equal(View.LargeIcon, Main.ListView1.View)
                 Dim icons As Image = Main.ToolStripButton5.Image
                 Assert.NotSame(designed, icons)
                 Main.DetailsToolStripMenuItem1.PerformClick()
                 Assert.Equal(View.Details, Main.ListView1.View)
                 Assert.NotSame(icons, Main.ToolStripButton5.Image)
             End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickingARowShowsItsPath()
        Dim chess As String = MakeFile("Programs\Chess.lnk")
        OnUi(Sub()
                 ShowMain()
                 Main.TreeView1.SelectedNode = NodeAt("Programs")
                 Main.ListView1.Items(0).Selected = True
                 Raise(Main.ListView1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                 WaitUntil(Function() Messages.Count = 1)
                 ' The message is the row's Tag, three spaces, and then the file name with its
                 ' extension.
                 Assert.Equal(Main.ListView1.Items(0).Tag & "   Chess.lnk", Messages.Single())
                 Assert.Equal(chess, Path.GetFullPath(Main.ListView1.Items(0).Tag))
             End Sub)
    End Sub
End Class
