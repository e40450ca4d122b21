''' <summary>
''' Fills the help window's rich text box with fixed instructions when the form loads, giving one
''' heading and a short description for each file or messaging action.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A test requires every main-window button caption to appear somewhere in this text, so
        ' renaming a button means updating the matching heading here; line breaks inside the
        ' literal are shown as they are.
        RichTextBox1.Text = "File Activities
(These need a registered copy of Inception.)

Encrypt a File
Asks for an input and an output file name, and writes the input file, encrypted with your file key, to the output file.

Decrypt a File
Asks for the encrypted input file name and an output file name, writes the decrypted text to the output file, deletes the encrypted input and puts the output file's name on the clipboard.

Create File Encryption Key
Asks for your file key and writes it to keyfile.txt in the folder Inception runs from.

Read a Text File
Type or paste a file name into the filename box and click Read File to show the file's text.

Messaging Activities

Type or Paste Message Text
Asks for your message, encrypts it with your messaging key and puts the encrypted message on the clipboard, to be pasted anywhere.

Copy Encrypted Message And Click
Copy an encrypted message, then click: it is decrypted with the same messaging key and shown in plain text.

Create Messaging Encryption Key
Asks for your messaging key and writes it to msgkey.txt in the folder Inception runs from. Sender and reader need the same key.

Read Inception Instructions
Shows these instructions."

    End Sub

End Class
