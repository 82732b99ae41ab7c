Imports AllFoldersandFilesTree.My

''' <summary>
''' Opens the about and registration windows from the main form's toolbar and menu on the UI thread.
''' It checks what they show, the message boxes they raise and that their buttons close them.
''' </summary>
Public Class AboutTests
    Inherits Sandbox

    <Fact>
    Public Sub AboutShowsTheProgramsFactsAndOkCloses()
        OnUi(Sub()
                 Main.Show()
                 Main.ToolStripButton7.PerformButtonClick()
                 Dim about As AllFoldersandFilesTree.AboutBox1 = MyProject.Forms.AboutBox1
                 ' Under the test runner My.Application.Info describes the runner, the entry assembly.
                 Dim info As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Reflection.Assembly.GetEntryAssembly())
                 ' All five labels are compared as one array, so a failure reports every value
                 ' together.
                 Assert.Equal({info.Title, "Version " & info.Version.ToString, info.Copyright, info.CompanyName, info.Description},
                              {about.LabelProductName.Text, about.LabelVersion.Text, about.LabelCopyright.Text, about.LabelCompanyName.Text, about.LabelDescription.Text})
                 about.OK_Button.PerformClick()
                 ' IsDisposed holds after OK, so the window is not merely hidden.
                 Assert.True(about.IsDisposed)
             End Sub)
    End Sub

    <Fact>
    Public Sub RegisterAcceptsNoKeyAndAsksForAMissingOne()
        OnUi(Sub()
                 Main.Show()
                 Main.RegisterToolStripMenuItem.PerformClick()
                 Dim register As AllFoldersandFilesTree.Register = MyProject.Forms.Register
                 register.OK_Button.PerformClick()
                 ' The Harness timer records each message box's text and answers it with OK, so
                 ' the count shows when the prompt has come and gone.
                 WaitUntil(Function() Messages.Count = 1)
                 register.TextBox1.Text = "ABCD-EFGH-1234"
                 register.OK_Button.PerformClick()
                 WaitUntil(Function() Messages.Count = 2)
                 Assert.False(Main.Registered)
                 register.Cancel_Button.PerformClick()
                 Assert.True(register.IsDisposed)
             End Sub)
        ' Checked after OnUi returns, the order shows that the empty-box prompt came first and the
        ' refusal of a typed key second.
        Assert.Equal({"Please enter a registration key.", "The registration key is not valid."}, Messages)
    End Sub
End Class
