Imports AllFoldersandFilesTree.My

Public Class SearchTests
    Inherits Sandbox

    <Fact>
    Public Sub SearchListsMatchingFoldersAndFilesAndOpensAResultInTheTree()
        MakeFile("Programs\Games\Chess.lnk")
        MakeFile("Programs\Accessories\Notepad.lnk")
        OnUi(Sub()
                 Main.Show()
                 Main.ToolStripButton10.PerformClick()
                 Dim search As AllFoldersandFilesTree.Form2 = MyProject.Forms.Form2
                 ' Setting the text must run the search by itself, because the groups are checked
                 ' right after with no button pressed.
                 search.TextBox1.Text = "gam"
                 ' Group 0 holds folders and group 1 holds files, each by full path; the
                 ' lower-case "gam" must find "Games", and the Accessories branch must give no
                 ' row.
                 Assert.Equal({Path.Combine(Menu, "Programs", "Games")}, search.FilesLV.Groups(0).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                 Assert.Equal({Path.Combine(Menu, "Programs", "Games", "Chess.lnk")}, search.FilesLV.Groups(1).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                 Assert.All(search.FilesLV.Items.Cast(Of ListViewItem), Sub(i) Assert.True(i.ImageIndex >= 0))
                 ' The count is 2 though one row is a folder, so the status text counts both
                 ' groups.
                 Assert.Equal("2 Files found.", search.ToolStripStatusLabel2.Text)
                 search.Button1.PerformClick()
                 ' Button1 must leave the same two rows, not add them again.
                 Assert.Equal(2, search.FilesLV.Items.Count)
                 search.FilesLV.Items(1).Selected = True
                 Raise(search.FilesLV, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                 ' Opening a result must select the Games node in the main tree with its parent
                 ' expanded.
                 Assert.Equal("Games", Main.TreeView1.SelectedNode.Text)
                 Assert.True(Main.TreeView1.SelectedNode.Parent.IsExpanded)
                 search.ClearSearch.PerformClick()
                 Assert.Empty(search.FilesLV.Items)
                 search.TextBox1.Text = "no such thing"
                 Assert.Empty(search.FilesLV.Items)
                 Assert.Equal("0 Files found.", search.ToolStripStatusLabel2.Text)
             End Sub)
        ' Messages was cleared when the sandbox was built, so nothing may be recorded in the whole
        ' run.
        Assert.Empty(Messages)
    End Sub
End Class
