''' <summary>
''' Answers OK with a message box in every case: it asks for a key when the box is empty and refuses
''' any key typed. Only Cancel closes the window.
''' </summary>
Public Class Register
    'Takes a registration key; no key is accepted, so Form1.Registered stays False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox1.Text = "" Then
            MsgBox("Please enter a registration key.", MsgBoxStyle.Exclamation)
        Else
            MsgBox("The registration key is not valid.", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
