Imports System.IO
''' <summary>
''' Encrypts and decrypts text files, and encrypts short messages, with a key the user chooses. Each
''' button handler runs its whole pipeline by itself, using files with fixed names in the working
''' directory. The key is reduced to one number: its length plus the sum of its character codes.
''' That number is added to every character, together with the character's position and the previous
''' character's code. The codes are written as comma-separated hex, the text is reversed, optionally
''' split into alternating halves, and each character is reflected as 159 minus its code; file
''' decryption undoes these steps in reverse order, so it must stay in step with file encryption.
''' </summary>
Public Class Inception

    ''' <summary>
    ''' Decrypts a file made by Button3_Click. It re-interleaves the halves, reverses the text and
    ''' undoes the 159 reflection into tempfile.out, then parses the hex fields and subtracts the
    ''' key sum, the position and the previous plain character's code from each one.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim ColumnName As String
        Dim InputName As String
        Dim OutputName As String
        Dim Oneline As String
        Dim TempLine As String
        Dim Total As String
        Dim TempTotal As String
        Dim PartMid As String
        Dim OutTotal As String
        Dim KeyChecksum As Int64
        Dim KeyLen As Int64
        Dim Checksum As Int64
        Dim TotalLen As Int64
        Dim ALine As Int64
        Dim FirstLine As String
        Dim i As Int64
        Dim Loop1 As Int64
        Dim Loop2 As Int64
        Dim StrX As String
        Dim StrY As String
        Dim StrZ As String
        Dim HalfLen As Integer
        Dim CheckDec As Int64
        Dim DecNum As Int64
        Dim NewKey As String
        Dim FirstReverse As String

        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")

        ' CompareTo returns 0 only when the machine name exactly equals the reversed literal; any
        ' other result shows the registration message and does nothing else.
        Select Case verify.CompareTo(name)

            Case 0
                InputName = InputBox("Input Filename")
                OutputName = InputBox("Output Filename")
                ' Or does not short-circuit, so every check runs; an empty input name simply fails
                ' FileExists.
                If OutputName = "" Or Not My.Computer.FileSystem.FileExists(InputName) Or Not My.Computer.FileSystem.FileExists("keyfile.txt") Then
                    MsgBox("Please create your File Encryption Key, and give an existing Input Filename and an Output Filename.")
                    Exit Select
                End If
                Total = My.Computer.FileSystem.ReadAllText("keyfile.txt", System.Text.Encoding.UTF8)
                TempTotal = Total
                KeyLen = Len(TempTotal)
                ' The key sum starts at the key length and adds each character's Asc code, so the
                ' key "ab" gives 2 + 97 + 98 = 197, and an empty key gives 0.
                KeyChecksum = KeyLen
                For Loop1 = 1 To KeyLen
                    DecNum = Asc(Mid(TempTotal, Loop1, 1))
                    KeyChecksum = KeyChecksum + DecNum
                Next
                Total = My.Computer.FileSystem.ReadAllText(InputName, System.Text.Encoding.UTF8)
                TotalLen = Len(Total)
                OutTotal = Total
                Loop2 = Len(OutTotal)
                Oneline = String.Empty
                StrY = String.Empty
                PartMid = String.Empty
                ColumnName = String.Empty
                NewKey = String.Empty
                i = 0
                ' Assigning the Double to an Integer rounds it, so the added 0.1 makes HalfLen the
                ' larger half: 7 characters give 3.6, which rounds to 4, and 6 characters give
                ' 3.1, which rounds to 3. This matches the encryption side, which puts the odd
                ' positions, the longer run, first.
                HalfLen = Loop2 / 2 + 0.1
                ' Each pass takes character i from the first half and character HalfLen + i from
                ' the second, rebuilding the order that encryption split apart; for "acebd",
                ' HalfLen is 3 and the result is "abcde". Mid past the end returns an empty
                ' string, so with an odd length the last second-half character is just empty.
                Do
                    i = i + 1
                    StrY = Mid(OutTotal, i, 1)
                    Oneline = Oneline + StrY
                On Error GoTo Finished
                    PartMid = Mid(OutTotal, HalfLen + i, 1)
                    Oneline = Oneline + PartMid
Finished:
                Loop Until i >= HalfLen
                ' Reversing here undoes the StrReverse that encryption applied to the whole hex
                ' text.
                FirstReverse = StrReverse(Oneline)
                Using writer As New StreamWriter("tempfile.out")

                    For i = 1 To TotalLen
                        DecNum = Asc(Mid(FirstReverse, i, 1))
                        ' Taking 159 minus the code maps the reflected hex digits and commas back:
                        ' 'o' (111) becomes '0' (48) and 's' (115) becomes a comma. Codes below 32
                        ' pass through unchanged, as they do on the encoding side.
                        CheckDec = 159 - DecNum
                        If (DecNum < 32) Then CheckDec = DecNum
                        writer.Write(Chr(CheckDec))
                    Next
                End Using
                ' The decoded temp text is comma-separated hex fields with no line breaks, so the
                ' parser returns it as a single row.
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser("tempfile.out")
                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(",")
                    Dim currentRow As String()
                    'Loop through all fields in the file. 
                    Dim currentField As String
                    While Not MyReader.EndOfData
                        ' The output writer is opened again for each row read, so each row
                        ' rewrites OutputName from the start.
                        Using wri As New StreamWriter(OutputName)
                            currentRow = MyReader.ReadFields()
                            For Each currentField In currentRow
                                Dim part As String
                                ' Every field ends with Hex(30), the two characters "1E" that the
                                ' encoder appended, so those are cut off; a field of two
                                ' characters or fewer ends the row.
                                Dim curLen = Len(currentField) - 2
                                If curLen < 1 Then Exit For
                                part = Mid(currentField, 1, curLen)

                                ' Worked example with a key sum of 197: the first character 'A'
                                ' (65) was encoded as 65 + 197 + 1 + 30 = 293, which is hex 125,
                                ' so the field is "1251E", part is "125" and num is 293.
                                Dim num As Int64 = Convert.ToInt32(part, 16)
                                ALine = ALine + 1
                                ' ALine counts fields, and Checksum carries the previous decoded
                                ' code. The first field uses 30, the same seed the encoder used,
                                ' so 293 - 197 - 1 - 30 gives back 65.
                                If ALine = 1 Then Checksum = 30
                                CheckDec = num - KeyChecksum - ALine - Checksum
                                Checksum = CheckDec
                                ColumnName = Chr(CheckDec)
                                wri.Write(ColumnName)
                            Next
                        End Using
                    End While
                End Using
                Total = My.Computer.FileSystem.ReadAllText(OutputName)
                ' Removes the intermediate file from the working directory.
                My.Computer.FileSystem.DeleteFile("tempfile.out")
                ' The input file is deleted only when its full path differs, ignoring case, from
                ' the output's, so decrypting a file onto itself keeps the result.
                If String.Compare(Path.GetFullPath(InputName), Path.GetFullPath(OutputName), True) <> 0 Then My.Computer.FileSystem.DeleteFile(InputName)
                MsgBox("Decryption is Completed. Your file " & OutputName & " is in this folder. Click the 'Read a Text File' button and paste into the filename box to read it now.")
                ' Puts the output name on the clipboard so it can be pasted into the reading form.
                Clipboard.SetText(OutputName)

                Exit Select

            Case Else

                MsgBox("A Critical Error has occurred. Please make sure you have registered Inception.")

        End Select

    End Sub


    ''' <summary>
    ''' Encrypts a file into OutputName with the key from keyfile.txt, using tempfile.txt for the
    ''' intermediate hex text.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim ColumnName As String
        Dim InputName As String
        Dim OutputName As String
        Dim FirstLine As String
        Dim Total As String
        Dim TempTotal As String
        Dim OutTotal As String
        Dim TotalLen As Int64
        Dim ALine As Int64
        Dim Checksum As Int64
        Dim i As Int64
        Dim CheckEnc As Int64
        Dim FirstCheck As Int64
        Dim DecNum As Int64
        Dim KeyChecksum As Int64
        Dim KeyLen As Int64
        Dim Loop1 As Int64
        Dim Loop2 As Integer
        Dim PartLast As String
        Dim PartMid As String
        Dim NewPart As String
        Dim FirstRev As String
        Dim ColEncode As String
        Dim Oneline As String


        Dim verify As String = Environment.MachineName
        Dim name =
        StrReverse("CP-EDREM")

        Select Case verify.CompareTo(name)
            Case 0
                InputName = InputBox("Input Filename")
                OutputName = InputBox("Output Filename")
                If OutputName = "" Or Not My.Computer.FileSystem.FileExists(InputName) Or Not My.Computer.FileSystem.FileExists("keyfile.txt") Then
                    MsgBox("Please create your File Encryption Key, and give an existing Input Filename and an Output Filename.")
                    Exit Select
                End If
                Total = My.Computer.FileSystem.ReadAllText("keyfile.txt", System.Text.Encoding.UTF8)
                TempTotal = Total
                KeyLen = Len(TempTotal)
                KeyChecksum = KeyLen


                For Loop1 = 1 To KeyLen
                    DecNum = Asc(Mid(TempTotal, Loop1, 1))
                    KeyChecksum = KeyChecksum + DecNum
                Next
                Total = My.Computer.FileSystem.ReadAllText(InputName, System.Text.Encoding.UTF8)
                TotalLen = Len(Total)
                ' 30 is the previous-character term for the first character; FirstCheck keeps it
                ' so that Hex(30) is appended to every field.
                Checksum = 30
                FirstCheck = Checksum

                Using TempWriter As New StreamWriter("tempfile.txt")
                    For i = 1 To TotalLen
                        DecNum = Asc(Mid(Total, i, 1))
                        If i > 1 Then
                            ' From the second character on, the previous plain character's code is
                            ' added, which chains each output value to the character before it.
                            Checksum = Asc(Mid(Total, i - 1, 1))
                        End If
                        ALine = ALine + 1
                        ' Example with a key sum of 197: "AB" gives 65 + 197 + 1 + 30 = 293 for
                        ' 'A' and 66 + 197 + 2 + 65 = 330 for 'B', written as "1251E,14A1E".
                        CheckEnc = DecNum + KeyChecksum + ALine + Checksum
                        ColEncode = ""
                        ' Only the last field leaves out the trailing comma, so the fields split
                        ' cleanly on commas.
                        If i = TotalLen Then ColEncode = Hex(CheckEnc) + Hex(FirstCheck)
                        If i <> TotalLen Then
                            ColEncode = Hex(CheckEnc) + Hex(FirstCheck) + ","
                        End If
                        TempWriter.Write(ColEncode)
                    Next
                End Using
                Total = My.Computer.FileSystem.ReadAllText("tempfile.txt", System.Text.Encoding.UTF8)
                FirstLine = StrReverse(Total)
                TempTotal = FirstLine
                ' TotalLen is recomputed from the hex text, which is longer than the plain input.
                TotalLen = Len(TempTotal)
                OutTotal = String.Empty
                NewPart = String.Empty
                PartMid = String.Empty
                FirstRev = String.Empty
                ColumnName = String.Empty
                i = 0
                ' Splits the reversed text: characters at odd positions go to FirstRev and those
                ' at even positions to ColumnName, then the two runs are joined, so "abcde"
                ' becomes "acebd". The empty If branch stops the loop on an odd last character.
                Do
                    i = i + 1
                    NewPart = Mid(TempTotal, i, 1)
                    FirstRev = FirstRev + NewPart
                    If i = TotalLen Then
                    Else
                        i = i + 1
                        PartMid = Mid(TempTotal, i, 1)
                        ColumnName = ColumnName + PartMid
                    End If
                Loop While i < TotalLen
                OutTotal = FirstRev + ColumnName


                Using wri As New StreamWriter(OutputName)
                    For i = 1 To TotalLen
                        CheckEnc = Asc(Mid(OutTotal, i, 1))
                        ' Each code is reflected as 159 minus itself. Hex digits 48 to 57 become
                        ' 111 to 102, 'A' to 'F' become 94 to 89, and the comma becomes 115, so
                        ' the output stays printable. Codes below 32 are written as they are.
                        DecNum = 159 - CheckEnc
                        If (CheckEnc < 32) Then DecNum = CheckEnc
                        wri.Write(Chr(DecNum))
                    Next
                End Using
                My.Computer.FileSystem.DeleteFile("tempfile.txt")

                Exit Select
            Case Else

                MsgBox("A Critical Error has occurred. Please make sure you have registered Inception.")

        End Select

    End Sub

    ''' <summary>
    ''' Encrypts a typed message with the msgkey.txt key, using the same per-character formula as
    ''' file encryption. It then reverses and reflects the text without the half-splitting step and
    ''' puts the result on the clipboard.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim ColumnName As String
        Dim InputName As String
        Dim OutputName As String
        Dim FirstLine As String
        Dim Total As String
        Dim TempTotal As String
        Dim PartMid As String
        Dim OutTotal As String
        Dim TotalLen As Int64
        Dim ALine As Int64
        Dim Checksum As Int64
        Dim i As Int64
        Dim CheckEnc As Int64
        Dim FirstCheck As Int64
        Dim DecNum As Int64
        Dim KeyChecksum As Int64
        Dim KeyLen As Int64
        Dim Loop1 As Integer
        Dim Loop2 As Integer
        Dim ColEncode As String
        Dim ColDecode As String
        Dim FirstRev As String
        Dim NewKey As String

        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")
        Loop1 = verify.CompareTo(name)

        If Not My.Computer.FileSystem.FileExists("msgkey.txt") Then
            MsgBox("Please create your Messaging Encryption Key first.")
            Exit Sub
        End If
        Total = My.Computer.FileSystem.ReadAllText("msgkey.txt", System.Text.Encoding.UTF8)
        TempTotal = Total
        KeyLen = Len(TempTotal)
        KeyChecksum = KeyLen
        For i = 1 To KeyLen
            DecNum = Asc(Mid(TempTotal, i, 1))
            KeyChecksum = KeyChecksum + DecNum
        Next
        Total = InputBox("Enter or Paste your message here. Maximum Length = 1024")
        ' Cancelling the InputBox returns an empty string, which ends the handler before any temp
        ' file is written.
        If Total = "" Then Exit Sub
        TotalLen = Len(Total)
        Checksum = 30
        FirstCheck = Checksum

        Using TempWriter As New StreamWriter("tempfile.txt")
            For i = 1 To TotalLen
                DecNum = Asc(Mid(Total, i, 1))
                If i > 1 Then
                    Checksum = Asc(Mid(Total, i - 1, 1))
                End If
                ALine = ALine + 1
                CheckEnc = DecNum + ALine + KeyChecksum + Checksum
                ColEncode = ""
                If i = TotalLen Then ColEncode = Hex(CheckEnc) + Hex(FirstCheck)
                If i <> TotalLen Then
                    ColEncode = Hex(CheckEnc) + Hex(FirstCheck) + ","
                End If
                TempWriter.Write(ColEncode)
            Next
        End Using

        Total = My.Computer.FileSystem.ReadAllText("tempfile.txt", System.Text.Encoding.UTF8)
        TotalLen = Len(Total)
        FirstLine = StrReverse(Total)
        Using wri As New StreamWriter("tempfile.out")
            For i = 1 To TotalLen
                DecNum = Asc(Mid(FirstLine, i, 1))
                CheckEnc = 159 - DecNum
                If (DecNum < 32) Then CheckEnc = DecNum
                wri.Write(Chr(CheckEnc))
            Next
        End Using
        ' Only the reflected text reaches the clipboard, and both temp files are removed
        ' afterwards.
        Clipboard.Clear()
        Total = My.Computer.FileSystem.ReadAllText("tempfile.out", System.Text.Encoding.UTF8)
        Clipboard.SetText(Total)
        My.Computer.FileSystem.DeleteFile("tempfile.txt")
        My.Computer.FileSystem.DeleteFile("tempfile.out")

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Only makes Form4 visible.
        Form4.Visible = True

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim filedata As String

        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")
        Select Case verify.CompareTo(name)

            Case 0
                ' Whatever is entered replaces keyfile.txt entirely; an empty entry or Cancel
                ' leaves any existing key file unchanged.
                filedata = InputBox("Enter Your File Encryption Key. It can be any length you like, buy may only contain normal text, including spaces and punctuation.")
                If filedata = "" Then Exit Select
                ' StreamWriter writes UTF-8, which matches the UTF8 reads of keyfile.txt in the
                ' encrypt and decrypt handlers.
                Using writer As New StreamWriter("keyfile.txt")
                    writer.Write(filedata)
                End Using
                Exit Select
            Case Else

                MsgBox("A Critical Error has occurred. Please make sure you have registered Inception.")

        End Select

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")
        Dim result As Integer
        result = verify.CompareTo(name)
        Form2.Visible = True

    End Sub


    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

        Dim filedata As String
        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")
        Dim result As Integer
        result = verify.CompareTo(name)
        ' Sets the message key read by Button1_Click; an empty entry or Cancel leaves any existing
        ' msgkey.txt unchanged.
        filedata = InputBox("Enter Your Messaging Encryption Key. It can be any length you like, buy may only contain normal text, including spaces and punctuation.")
        If filedata = "" Then Exit Sub
        Using MsgWriter As New StreamWriter("msgkey.txt")
            MsgWriter.Write(filedata)
        End Using

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim verify As String = Environment.MachineName
        Dim name = StrReverse("CP-EDREM")
        Dim result As Integer
        result = verify.CompareTo(name)
        Form3.Visible = True

    End Sub

    Private Sub Inception_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
   
End Class
