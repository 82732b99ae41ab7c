Imports Microsoft.Win32
Imports AllFoldersandFilesTree.My

''' <summary>
''' Checks the customizing items. Alphabetizing deletes Explorer's MenuOrder key and reports a
''' problem once the key is gone, and the menu speed dialog reads and writes MenuShowDelay. The
''' Start button text dialog stores its text and refuses an empty one, and the taskbar items each
''' print to standard output. Registry values are prepared before OnUi and read after it, and
''' message boxes are answered by queued handlers or else with OK.
''' </summary>
Public Class CustomizeTests
    Inherits Sandbox

    ''' <summary>
    ''' This key lies under HKEY_CURRENT_USER, and two subkeys are made below it so that a whole
    ''' tree has to be removed.
    ''' </summary>
    Private Const MenuOrder As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\MenuOrder"

    <Fact>
    Public Sub AlphabetizeRemovesMenuOrderOrSaysThereWasAProblem()
        Registry.CurrentUser.CreateSubKey(MenuOrder & "\Start Menu").Close()
        Registry.CurrentUser.CreateSubKey(MenuOrder & "\Favorites").Close()
        OnUi(Sub()
                 Main.Show()
                 ' Answer queues Yes for the confirmation; the notice that follows finds no queued
                 ' answer and is closed with OK.
                 Answer("Yes")
                 Main.AlphabetizeStartmenuToolStripMenuItem.PerformClick()
                 ' The whole MenuOrder key is gone, not only its subkeys.
                 Assert.Null(Registry.CurrentUser.OpenSubKey(MenuOrder))
                 Answer("Yes")
                 ' The second run finds no key and shows the problem message in place of the
                 ' restart notice, as the expected order shows.
                 Main.AlphabetizeStartmenuToolStripMenuItem.PerformClick()
             End Sub)
        Assert.Equal({"This will resort the startmenu alphabetically are you sure you want to ?",
                      "You will need to restart Windows for this change to take affect.",
                      "This will resort the startmenu alphabetically are you sure you want to ?",
                      "There was problem and the startmenu will not be reordered"}, Messages)
    End Sub

    <Fact>
    Public Sub MenuSpeedWritesTheSlidersValue()
        Using desktop As RegistryKey = Registry.CurrentUser.CreateSubKey("Control Panel\Desktop")
            ' The delay is stored as a string value, and the slider must open on 1500 from it.
            desktop.SetValue("MenuShowDelay", "1500")
        End Using
        Dim shown As Integer
        OnUi(Sub()
                 Main.Show()
                 ' The handler is queued before the click below, because that click opens the
                 ' dialog modally and does not return until it closes.
                 WhenShown(Sub(dialog)
                               ' The slider opens on the stored delay.
                               shown = MyProject.Forms.menuspeed.TrackBar1.Value
                               MyProject.Forms.menuspeed.TrackBar1.Value = 1200
                               ' Apply and Ok are both pressed, and the single message recorded
                               ' shows that the restart notice came up only once between them.
                               ClickButton(dialog, "Apply")
                               ClickButton(dialog, "Ok")
                           End Sub)
                 Main.MenuSpeedToolStripMenuItem.PerformClick()
             End Sub)
        Assert.Equal(1500, shown)
        ' The new delay is read back as the string "1200", so an integer value would fail this
        ' comparison.
        Assert.Equal("1200", Registry.CurrentUser.OpenSubKey("Control Panel\Desktop").GetValue("MenuShowDelay"))
        Assert.Equal("You need to restart Windows for the change to take affect.", Messages.Single())
    End Sub

    <Fact>
    Public Sub ChangeStartButtonTextSetsTheTextAndRefusesAnEmptyOne()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Main.Show()
                 WhenShown(Sub(dialog)
                               ' The first OK meets an empty box and only raises the prompt, and
                               ' the window stays open for the second press.
                               ClickButton(dialog, "OK")
                               MyProject.Forms.StartText.TextBox1.Text = "Go"
                               ClickButton(dialog, "OK")
                           End Sub)
                 ' Standard output is captured while the dialog runs, because the new text is
                 ' announced there.
                 shown = CaptureOutput(Sub() Main.ChangeStartButtonTextToolStripMenuItem.PerformClick())
                 Assert.Equal("Go", AllFoldersandFilesTree.Form1.StartButtonText)
             End Sub)
        Assert.Contains("Start button text set to Go", shown)
        Assert.Equal("Please enter the text for the Start button.", Messages.Single())
    End Sub

    <Fact>
    Public Sub TaskbarItemsReachTheTaskbar()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Main.Show()
                 ' All seven items run inside one capture, and their lines are compared in order.
                 shown = CaptureOutput(Sub()
                                           Main.PopupStartmenuToolStripMenuItem.PerformClick()
                                           Main.HideStartButtonToolStripMenuItem.PerformClick()
                                           Main.ShowStartButtonToolStripMenuItem.PerformClick()
                                           Main.DisableTaskbarToolStripMenuItem.PerformClick()
                                           Main.EnableTaskbarToolStripMenuItem.PerformClick()
                                           Main.HideTaskbarClockToolStripMenuItem.PerformClick()
                                           Main.ShowTaskbarClockToolStripMenuItem.PerformClick()
                                       End Sub)
             End Sub)
        ' The Start menu popup prints two lines, a press and then the popup, so seven items give
        ' eight lines.
        Assert.Equal({"Start button pressed", "Start menu popped up", "Start button hidden", "Start button shown",
                      "taskbar disabled", "taskbar enabled", "clock hidden", "clock shown"}, shown.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub
End Class
