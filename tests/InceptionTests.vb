''' <summary>
''' UI tests that drive the real main window on an STA thread. Each test runs in a fresh random
''' temporary folder set as the working directory, so key files and outputs start absent. The Click
''' helper presses a button while a timer answers the modal dialogs that the press opens. It feeds
''' InputBox answers in order and logs each dialog in Dialogs, which the tests then compare.
''' Teardown closes the forms still open.
''' </summary>
<TestFixture, Apartment(ApartmentState.STA)>
Public Class InceptionTests

    Private Main As Global.Inception.Inception
    Private Dialogs As List(Of String)

    <SetUp>
    Public Sub OpenMainWindow()
        ' A new working directory per test matters because the forms read and write msgkey.txt and
        ' other files by relative name.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dialogs = New List(Of String)
        Main = New Global.Inception.Inception()
        Main.Show()
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        ' ToList copies the collection first, because closing forms changes Application.OpenForms
        ' during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
    End Sub

    ' Clicks a button of a window; each InputBox it shows gets the next answer, each MsgBox is closed.
    ' Dialogs gets "InputBox" or the MsgBox's message for each.
    Private Sub Click(window As Form, name As String, ParamArray answers As String())
        Dim queue As New Queue(Of String)(answers)
        ' PerformClick blocks while a modal dialog runs, so answers come from this timer, whose
        ' ticks still fire inside the dialog's message loop.
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' The newest open form is taken as the dialog, and forms from the
                    ' application's own assembly are skipped, so only dialogs from another
                    ' assembly are answered.
                    Dim f = Application.OpenForms(Application.OpenForms.Count - 1)
                    If f.GetType().Assembly Is Main.GetType().Assembly Then Return
                    Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                    ' A dialog without a TextBox is treated as a message box, and its text is read
                    ' through the non-public msgbox_text field.
                    If box Is Nothing Then
                        Dialogs.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Else
                        Dialogs.Add("InputBox")
                        ' Dequeue throws if dialogs ask for more answers than the call supplied.
                        box.Text = queue.Dequeue()
                    End If
                    ' Pressing the AcceptButton closes the dialog as OK would, which lets the
                    ' blocked PerformClick continue.
                    f.AcceptButton.PerformClick()
                End Sub
            timer.Start()
            ' The button is looked up by control name among the window's direct children.
            CType(window.Controls(name), Button).PerformClick()
        End Using
    End Sub

    Private Function Opened(name As String) As Form
        ' Finds an already open form by its Name, giving Nothing when none is open.
        Return Application.OpenForms(name)
    End Function

    <Test>
    Public Sub MainWindowOpensWithEightButtons()
        Assert.That(Main.Visible)
        Assert.That(Main.Controls.OfType(Of Button)().Count(), [Is].EqualTo(8))
    End Sub

    <Test>
    Public Sub CreateMessagingKeyWritesTheTypedKey()
        Click(Main, "Button8", "my key, 42!")
        Assert.That(File.ReadAllText("msgkey.txt"), [Is].EqualTo("my key, 42!"))
        Click(Main, "Button8", "")
        Assert.That(File.ReadAllText("msgkey.txt"), [Is].EqualTo("my key, 42!"), "a cancelled key keeps the old one")
    End Sub

    <Test>
    Public Sub TypedMessageLeavesCiphertextOnClipboard()
        Click(Main, "Button1")
        Assert.That(Dialogs, [Is].EqualTo({"Please create your Messaging Encryption Key first."}))
        File.WriteAllText("msgkey.txt", "key")
        Click(Main, "Button1", "")
        Assert.That(Directory.GetFiles("."), [Is].EquivalentTo({Path.Combine(".", "msgkey.txt")}), "a cancelled message")
        Click(Main, "Button1", "hello")
        Dim cipher = Clipboard.GetText()
        Assert.That(cipher, [Is].Not.Empty.And.Not.Contains("hello"))
        Assert.That(Directory.GetFiles("."), [Is].EquivalentTo({Path.Combine(".", "msgkey.txt")}))
    End Sub

    <Test>
    Public Sub FileActivitiesAskToRegisterAndWriteNothing()
        ' In a fresh folder, each file button must show only the registration error and create no
        ' file.
        For Each name In {"Button3", "Button2", "Button5"}
            Dialogs.Clear()
            Click(Main, name)
            Assert.That(Dialogs, [Is].EqualTo({"A Critical Error has occurred. Please make sure you have registered Inception."}), name)
        Next
        Assert.That(Directory.GetFiles("."), [Is].Empty)
    End Sub

    <Test>
    Public Sub ReadTextFileShowsTheFile()
        File.WriteAllText("notes.txt", "first line" & vbLf & "second line")
        Click(Main, "Button7")
        Dim reader = Opened("Form2")
        ' The path box is set directly, and the relative name resolves in the test's temporary
        ' folder.
        reader.Controls("TextBox1").Text = "notes.txt"
        Click(reader, "Button1")
        Assert.That(reader.Controls("RichTextBox1").Text, Does.Contain("first line").And.Contains("second line"))
        reader.Controls("TextBox1").Text = "missing.txt"
        Click(reader, "Button1")
        Assert.That(Dialogs, [Is].EqualTo({"File not found: missing.txt"}))
    End Sub

    <Test>
    Public Sub InstructionsNameEachButton()
        Click(Main, "Button9")
        Dim text = Opened("Form3").Controls("RichTextBox1").Text
        For Each b In Main.Controls.OfType(Of Button)()
            Assert.That(text, Does.Contain(b.Text))
        Next
    End Sub

    <Test>
    Public Sub EncryptedMessageDecryptsOnClick()
        Const message = "Meet me at 10:30, by the old Oak tree! (Bring 2 maps?)"
        Click(Main, "Button4")
        Assert.That(Dialogs, [Is].EqualTo({"Please create your Messaging Encryption Key first."}))
        ' Form4 still opens after its missing-key message, so it is closed before the real
        ' attempt.
        Opened("Form4").Close()
        Click(Main, "Button8", "Secret key #7")
        Click(Main, "Button1", message)
        Click(Main, "Button4")
        ' A message with punctuation, digits and spaces must come back exactly, showing that
        ' decryption inverts Button1's encryption under the same key.
        Assert.That(Opened("Form4").Controls("RichTextBox1").Text, [Is].EqualTo(message))
    End Sub

End Class
