''' <summary>
''' Reads the file named in the text box into the rich text box, or warns when no such file exists.
''' </summary>
Public Class Form2

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If Not My.Computer.FileSystem.FileExists(TextBox1.Text) Then
            MsgBox("File not found: " & TextBox1.Text)
            Exit Sub
        End If
        RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(TextBox1.Text)

    End Sub

End Class
