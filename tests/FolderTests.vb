''' <summary>
''' Checks folder actions on the tree: New Folder under the hovered node with the first free name,
''' renaming and its refusals, deleting to the recycle bin, and dragging one folder onto another. It
''' also checks that FileCopyAction finishes after a failed copy. Each test works on the UI thread
''' and checks the disk once OnUi has returned.
''' </summary>
Public Class FolderTests
    Inherits Sandbox

    <Fact>
    Public Sub NewFolderIsMadeUnderTheHoveredFolderWithTheFirstFreeName()
        OnUi(Sub()
                 ShowMain()
                 Dim programs As TreeNode = NodeAt("Programs")
                 ' The right-click and the hover both come before the menu item, because the new
                 ' folder goes under the hovered node.
                 RightClick(programs)
                 Raise(Main.TreeView1, "OnNodeMouseHover", New TreeNodeMouseHoverEventArgs(programs))
                 Main.AddFolderToolStripMenuItem.PerformClick()
                 ' The new node becomes the selection, so its text shows the name chosen.
                 Assert.Equal("New Folder", Main.TreeView1.SelectedNode.Text)
                 Main.AddFolderToolStripMenuItem.PerformClick()
                 ' With "New Folder" taken, the next name is "New Folder (1)", and both sit under
                 ' Programs.
                 Assert.Equal("New Folder (1)", Main.TreeView1.SelectedNode.Text)
                 Assert.Same(programs, Main.TreeView1.SelectedNode.Parent)
             End Sub)
        Assert.True(Directory.Exists(Path.Combine(Menu, "Programs", "New Folder")))
        Assert.True(Directory.Exists(Path.Combine(Menu, "Programs", "New Folder (1)")))
    End Sub

    <Fact>
    Public Sub RenameFolderRenamesTheDirectory()
        Directory.CreateDirectory(Path.Combine(Menu, "Programs", "Games"))
        Directory.CreateDirectory(Path.Combine(Menu, "Programs", "Office"))
        OnUi(Sub()
                 ShowMain()
                 Dim games As TreeNode = NodeAt("Programs", "Games")
                 RightClick(games)
                 Main.RenameFolderToolStripMenuItem.PerformClick()
                 ' The menu item starts label editing on the right-clicked node.
                 Assert.True(games.IsEditing)
                 ' While editing, the tree holds one TextBox child, and ending the edit without
                 ' cancelling commits the text typed there.
                 Main.TreeView1.Controls.OfType(Of TextBox).Single().Text = "Fun"
                 games.EndEdit(False)
                 ' A free name renames the folder without any message.
                 Assert.Empty(Messages)
                 ' A name that is taken: the message once, and the tree keeps one root.
                 Dim office As TreeNode = NodeAt("Programs", "Office")
                 RightClick(office)
                 Main.RenameFolderToolStripMenuItem.PerformClick()
                 Main.TreeView1.Controls.OfType(Of TextBox).Single().Text = "Fun"
                 ' Fun now exists beside Office, so this rename is refused with a message.
                 office.EndEdit(False)
                 Assert.Equal(1, Main.TreeView1.Nodes.Count)
                 ' Current User's root has no drive colon in its path (its listing gives the second
                 ' message): the refusal shows once and the tree keeps one root.
                 Main.ToolStripButton4.PerformClick()
                 RightClick(Main.TreeView1.Nodes(0))
                 Main.RenameFolderToolStripMenuItem.PerformClick()
                 Main.TreeView1.Controls.OfType(Of TextBox).Single().Text = "Fun"
                 Main.TreeView1.Nodes(0).EndEdit(False)
                 Assert.Equal(1, Main.TreeView1.Nodes.Count)
             End Sub)
        Assert.True(Directory.Exists(Path.Combine(Menu, "Programs", "Fun")))
        ' Office keeps its name after the refused rename.
        Assert.True(Directory.Exists(Path.Combine(Menu, "Programs", "Office")))
        Assert.False(Directory.Exists(Path.Combine(Menu, "Programs", "Games")))
        ' Three messages in all: the refusal for Office, the Current User listing's message, and
        ' the refusal for the root.
        Assert.Equal(3, Messages.Count)
        Assert.Equal("Folder cannot be renamed", Messages(0))
        Assert.Equal("Folder cannot be renamed", Messages(2))
    End Sub

    <Fact>
    Public Sub DeleteFolderSendsItToTheRecycleBin()
        MakeFile("Programs\Games\Chess.lnk")
        Directory.CreateDirectory(Path.Combine(Menu, "Programs", "Office"))
        OnUi(Sub()
                 ShowMain()
                 ' This right-click on Office is undone by Refresh list, so Office is not the
                 ' folder deleted.
                 RightClick(NodeAt("Programs", "Office"))
                 ' After Refresh list the folder pressed next is the one deleted.
                 Main.ToolStripButton13.PerformClick()
                 Main.ToolStripButton8.PerformClick()
                 RightClick(NodeAt("Programs", "Games"))
                 ' Games holds Chess.lnk, and the empty Messages shows that it goes without any
                 ' confirmation box.
                 Main.DeleteToolStripMenuItem1.PerformClick()
                 ' Office is the only node left under Programs in the tree.
                 Assert.Equal("Office", NodeAt("Programs").Nodes.Cast(Of TreeNode).Single().Text)
             End Sub)
        Assert.True(Directory.Exists(Path.Combine(Menu, "Programs", "Office")))
        Assert.Empty(Messages)
        Assert.False(Directory.Exists(Path.Combine(Menu, "Programs", "Games")))
        ' Games is gone from Programs and is found by name among the trashed items.
        Assert.True(Trashed("Games"))
    End Sub

    <Fact>
    Public Sub DraggingAFolderOntoAnotherMovesItWithAllItsFiles()
        MakeFile("Programs\Games\Chess.lnk")
        MakeFile("Programs\Games\Cards\Hearts.lnk")
        Dim word As String = MakeFile("Programs\Office\Word.lnk")
        ' Fun already holds Office\Word.lnk with different content, the clash that the second drag
        ' meets.
        MakeFile("Programs\Fun\Office\Word.lnk")
        OnUi(Sub()
                 ShowMain()
                 Dim games As TreeNode = NodeAt("Programs", "Games")
                 ' Fun is selected before each drop is raised, marking it as the place to drop on.
                 Main.TreeView1.SelectedNode = NodeAt("Programs", "Fun")
                 Raise(Main.TreeView1, "OnDragDrop", New DragEventArgs(New DataObject(games), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                 ' After the move the same TreeNode object is selected and sits under Fun, not a
                 ' copy of it.
                 Assert.Same(games, Main.TreeView1.SelectedNode)
                 Assert.Equal("Fun", games.Parent.Text)
                 ' A file that is there already is not copied, so its source folder is kept.
                 Main.TreeView1.SelectedNode = NodeAt("Programs", "Fun")
                 Raise(Main.TreeView1, "OnDragDrop", New DragEventArgs(New DataObject(NodeAt("Programs", "Office")), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
             End Sub)
        ' Files at every depth are moved: Chess.lnk directly and Hearts.lnk one folder deeper.
        Assert.True(File.Exists(Path.Combine(Menu, "Programs", "Fun", "Games", "Chess.lnk")))
        Assert.True(File.Exists(Path.Combine(Menu, "Programs", "Fun", "Games", "Cards", "Hearts.lnk")))
        ' The emptied source folder is removed.
        Assert.False(Directory.Exists(Path.Combine(Menu, "Programs", "Games")))
        ' Each file holds its own relative path as text, so this shows Word.lnk was left in place
        ' and the copy under Fun was not overwritten.
        Assert.Equal("Programs\Office\Word.lnk", File.ReadAllText(word))
        Assert.Equal("Programs\Fun\Office\Word.lnk", File.ReadAllText(Path.Combine(Menu, "Programs", "Fun", "Office", "Word.lnk")))
    End Sub

    <Fact>
    Public Sub FileCopyActionCompletesAlsoWhenTheCopyFails()
        ' The source does not exist, so File.Copy throws on the copy thread; hasCompleted still
        ' turns True, and Dispose joins the thread at the end of Using.
        Using copy As New AllFoldersandFilesTree.FileCopyAction(Path.Combine(Menu, "missing.lnk"), Path.Combine(Menu, "copy.lnk"))
            WaitUntil(Function() copy.hasCompleted)
        End Using
        ' A failed copy leaves no file at the target.
        Assert.False(File.Exists(Path.Combine(Menu, "copy.lnk")))
    End Sub
End Class
