Public Class Form2

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(TextBox1.Text)

    End Sub

End Class
