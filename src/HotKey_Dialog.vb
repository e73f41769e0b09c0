''' <summary>
''' Shows a dialog that loads hotkeys.rtf from the application's folder into RichTextBox1 when it
''' opens. If the first load throws, it tries the same load once more and shows that error's message
''' if the retry also fails. OK closes it with an OK result.
''' </summary>
Public Class HotKey_Dialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub HotKey_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            RichTextBox1.LoadFile(My.Application.Info.DirectoryPath & _
                         "\hotkeys.rtf")
        Catch eRead As Exception
            Try
                RichTextBox1.LoadFile(My.Application.Info.DirectoryPath & _
                             "\hotkeys.rtf")
            Catch eSave As Exception
                MsgBox(eSave.Message)
            End Try
        End Try
    End Sub
End Class
