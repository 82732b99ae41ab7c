Imports AllFoldersandFilesTree.My

Public Class ValidatorTests
    Inherits Sandbox

    ''' <summary>
    ''' Program Files sits under the same "C:" folder in the sandbox; each test decides which
    ''' targets exist.
    ''' </summary>
    Private ReadOnly Programs As String = Path.Combine(Root, "C:", "Program Files")

    ''' <summary>
    ''' A shortcut under Programs, written by the program's own CreateShortCut, to target.
    ''' </summary>
    Private Function MakeShortcut(ByVal name As String, ByVal target As String) As String
        Dim link As String = Path.Combine(Menu, "Programs", name)
        ' Form1's CreateShortCut writes the link, and getShortcutTarget later reads it back the
        ' same way.
        Main.CreateShortCut(link, target)
        Return link
    End Function

    Private Function OpenValidator() As AllFoldersandFilesTree.Val
        Main.Show()
        Main.ToolStripButton11.PerformClick()
        Dim validator As AllFoldersandFilesTree.Val = MyProject.Forms.Val
        ' The wait ends either when the validator has closed itself or when its Label1 is hidden.
        WaitUntil(Function() validator.IsDisposed OrElse Not validator.Label1.Visible)
        Return validator
    End Function

    <Fact>
    Public Sub ValidatorListsOnlyShortcutsWhoseProgramIsMissing()
        ' Chess.lnk gets a target that exists, so Single() proves that only Go.lnk, whose target
        ' is never made, is listed.
        Dim present As String = Path.Combine(Programs, "Chess", "chess.exe")
        Directory.CreateDirectory(Path.GetDirectoryName(present))
        File.WriteAllText(present, "")
        OnUi(Sub()
                 MakeShortcut("Chess.lnk", present)
                 Dim broken As String = MakeShortcut("Go.lnk", Path.Combine(Programs, "Go", "go.exe"))
                 Dim validator As AllFoldersandFilesTree.Val = OpenValidator()
                 Dim row As ListViewItem = validator.ListView1.Items.Cast(Of ListViewItem).Single()
                 Assert.Equal(broken, row.Text)
                 Assert.Equal("RIGHT CLICK ENTRY TO SELECT REPAIR OPTION", row.SubItems(1).Text)
                 ' The row's image is keyed in imlLargeListView by the shortcut's own path.
                 Assert.Equal(broken, validator.imlLargeListView.Images.Keys(row.ImageIndex))
                 Assert.True(validator.Button1.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ValidatorWithNoBrokenShortcutSaysAllLookGoodAndCloses()
        OnUi(Sub()
                 ' readme.txt is never created, yet the validator must report all good and close,
                 ' so this missing target must not count as broken.
                 MakeShortcut("Readme.lnk", Path.Combine(Programs, "readme.txt"))
                 Assert.True(OpenValidator().IsDisposed)
             End Sub)
        Assert.Equal("All shortcuts look good.", Messages.Single())
    End Sub

    <Fact>
    Public Sub FixPointsTheShortcutAtTheFileFoundOrSaysItCouldNotBeRepaired()
        ' A go.exe under the folder the browser will report gives the fix a file of the same name
        ' to offer.
        Dim found As String = Path.Combine(Root, "found", "Go", "go.exe")
        Directory.CreateDirectory(Path.GetDirectoryName(found))
        File.WriteAllText(found, "")
        OnUi(Sub()
                 Dim go As String = MakeShortcut("Go.lnk", Path.Combine(Programs, "Go", "go.exe"))
                 MakeShortcut("Hearts.lnk", Path.Combine(Programs, "Hearts", "go.exe"))
                 Dim validator As AllFoldersandFilesTree.Val = OpenValidator()
                 ' The path set here is what the OK press on the folder browser accepts.
                 validator.FolderBrowser.SelectedPath = Path.Combine(Root, "found")
                 validator.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.Text = go).Selected = True
                 WhenShown(Sub(browser) ClickButton(browser, "OK"))
                 Answer("Yes")
                 validator.Button1.PerformClick()
                 Assert.Equal(found, Main.getShortcutTarget(Path.GetDirectoryName(go), "Go.lnk"))
                 ' The other row is Hearts.lnk; its target is also named go.exe, so the same found
                 ' file is offered, and answering No must leave it unchanged.
                 validator.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.Text <> go).Selected = True
                 WhenShown(Sub(browser) ClickButton(browser, "OK"))
                 Answer("No")
                 validator.FixShortcutToolStripMenuItem.PerformClick()
             End Sub)
        ' Messages keeps the order: question and success for Go, then question and both failure
        ' texts for Hearts.
        Assert.Equal({"Found file " & found & " do you wish to update your shortcut ?", "Shortcut has been repaired.",
                      "Found file " & found & " do you wish to update your shortcut ?", "Shortcut could not be repaired", "Shortcut could not be fixed."}, Messages)
        Assert.Equal(Path.Combine(Programs, "Hearts", "go.exe"), Main.getShortcutTarget(Path.Combine(Menu, "Programs"), "Hearts.lnk"))
    End Sub

    <Fact>
    Public Sub DeleteShortcutSendsItToTheRecycleBin()
        OnUi(Sub()
                 Dim go As String = MakeShortcut("Go.lnk", Path.Combine(Programs, "Go", "go.exe"))
                 Dim validator As AllFoldersandFilesTree.Val = OpenValidator()
                 validator.ListView1.Items(0).Selected = True
                 validator.DeleteShortcutToolStripMenuItem.PerformClick()
                 Assert.Empty(validator.ListView1.Items)
                 Assert.False(File.Exists(go))
             End Sub)
        ' The shortcut must be in the trash under the HOME the sandbox set, so it was moved there,
        ' not just removed.
        Assert.True(Trashed("Go.lnk"))
    End Sub
End Class
