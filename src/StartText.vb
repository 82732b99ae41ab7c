''' <summary>
''' Takes new text for the Start button. OK stores a non-empty entry in Form1.StartButtonText and
''' closes with DialogResult.OK, and Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class StartText
    'This Small Form Is Only Used To Change The Start Button Text
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox1.Text = "" Then
            MsgBox("Please enter the text for the Start button.", MsgBoxStyle.Exclamation)
            ' Leaving here keeps the old text and the open window for another try.
            Exit Sub
        End If
        Form1.StartButtonText = TextBox1.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
