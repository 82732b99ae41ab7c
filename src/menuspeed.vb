' Dialog that loads MenuShowDelay from the current user's Control Panel\Desktop key into a
' trackbar, then writes the trackbar value back when OK is clicked.
Imports Microsoft.Win32

Public Class menuspeed
    'This Small Form Is Only Used To Change The Menu Show Delay
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        MsgBox("You need to restart Windows for the change to take affect.", MsgBoxStyle.Information)
        ' The delay is stored as REG_SZ text, so load reads it back as a string and checks it with
        ' IsNumeric.
        ModReg.SaveSettingString(Registry.CurrentUser, _
"Control Panel\Desktop", "MenuShowDelay", TrackBar1.Value, ModReg.SaveStringType.REG_SZ)

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub menuspeed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim mresult As String = ModReg.GetSettingString( _
        Registry.CurrentUser, _
        "Control Panel\Desktop", "MenuShowDelay", False)
        ' A non-numeric result leaves the trackbar at its starting value.
        If IsNumeric(mresult) Then TrackBar1.Value = mresult
    End Sub
End Class
