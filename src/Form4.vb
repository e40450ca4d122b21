''' <summary>
''' Decrypts the clipboard on load with the msgkey.txt key. It folds the key into one number,
''' un-mirrors and reverses the clipboard text, then decodes each comma-separated hex field into one
''' character.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Total As String
        Dim TempTotal As String
        Dim FirstLine As String
        Dim OutTotal As String
        Dim KeyChecksum As Int64
        Dim KeyLen As Int64
        Dim Checksum As Int64
        Dim TotalLen As Int64
        Dim ALine As Int64
        Dim i As Int64
        Dim DecNum As Int64
        Dim CheckDec As Int64

        If Not My.Computer.FileSystem.FileExists("msgkey.txt") Then
            MsgBox("Please create your Messaging Encryption Key first.")
            Exit Sub
        End If
        Total = My.Computer.FileSystem.ReadAllText("msgkey.txt", System.Text.Encoding.UTF8)
        TempTotal = Total
        KeyLen = Len(TempTotal)
        ' The key number is the key's length plus its character codes, so "ab" gives 2 + 97 + 98 =
        ' 197.
        KeyChecksum = KeyLen
        For i = 1 To KeyLen
            DecNum = Asc(Mid(TempTotal, i, 1))
            KeyChecksum = KeyChecksum + DecNum
        Next
        Total = Clipboard.GetText()
        TotalLen = Len(Total)
        FirstLine = String.Empty
        For i = 1 To TotalLen
            DecNum = Asc(Mid(Total, i, 1))
            CheckDec = 159 - DecNum
            ' Codes below 32 pass through unmirrored.
            If (DecNum < 32) Then CheckDec = DecNum
            FirstLine = FirstLine + Chr(CheckDec)
        Next
        TempTotal = StrReverse(FirstLine)
        OutTotal = String.Empty
        Checksum = 30
        For Each currentField As String In TempTotal.Split(","c)
            ' Each field's last two characters are dropped, and a field with no hex left, such as
            ' an empty last one, stops decoding.
            Dim curLen = Len(currentField) - 2
            If curLen < 1 Then Exit For
            Dim num As Int64 = Convert.ToInt32(Mid(currentField, 1, curLen), 16)
            ALine = ALine + 1
            ' Each character depends on the one decoded before it, and the chain starts from 30:
            ' with key number 197, a first field of hex 150 (336) gives 336 - 197 - 1 - 30 = 108,
            ' "l".
            CheckDec = num - KeyChecksum - ALine - Checksum
            Checksum = CheckDec
            OutTotal = OutTotal + Chr(CheckDec)
        Next
        RichTextBox1.Text = OutTotal

    End Sub

End Class
