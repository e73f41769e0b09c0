''' <summary>
''' Modal password prompt whose text box is cleared and focused on every activation; the OK button
''' closes it with an OK result.
''' </summary>
Public Class PwdDialog

    ' Handles clicks on the OK button.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub PwdDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.TextBox1.Text = ""
        Me.TextBox1.Focus()
    End Sub
End Class
