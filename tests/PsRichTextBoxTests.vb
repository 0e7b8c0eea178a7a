''' <summary>
''' Checks the jobs only PsRichTextBox has, driving its inner TxtDisplay box through Raise and Typed
''' so keys and drops run the control's handlers without real input: KeyPress raised before the
''' numeric filter, Ctrl key style toggles, image files dropped in through the clipboard, read-only
''' selection settings, saving and reloading RTF, settings passed to the inner box and events passed
''' out of it. Each test shows the box on a form with Host first.
''' </summary>
Public Class PsRichTextBoxTests
    <Fact>
    Public Sub R2_KeyPressIsRaisedBeforeTheFilter()
        Dim Box As New PsRichTextBox With {.DisplayData = PsRichTextBox.DisplayDataEnum.Numeric}
        Dim Seen As Char
        AddHandler Box.KeyPress, Sub(Sender, e) Seen = CType(e, KeyPressEventArgs).KeyChar
        Using Host(Box)
            Assert.Equal(Chr(0), Typed(Box.TxtDisplay, "a"c))
            ' The control's KeyPress saw the letter even though the filter then refused it.
            Assert.Equal("a"c, Seen)
        End Using
    End Sub

    <Fact>
    Public Sub R5_CtrlKeysFlipTheStyleOfTheSelection()
        Dim Box As New PsRichTextBox With {.Text = "word"}
        Using Host(Box)
            Box.TxtDisplay.SelectAll()
            Box.DisplaySelectionFont = New Font(Box.DisplayFont, FontStyle.Italic)
            ' B without Control changes nothing.
            Raise(Box.TxtDisplay, "OnKeyDown", New KeyEventArgs(Keys.B))
            Assert.Equal(FontStyle.Italic, Box.DisplaySelectionFont.Style)
            Dim Styles As New List(Of FontStyle)
            For Each Key In {Keys.B, Keys.I, Keys.U, Keys.B}
                Raise(Box.TxtDisplay, "OnKeyDown", New KeyEventArgs(Keys.Control Or Key))
                Styles.Add(Box.DisplaySelectionFont.Style)
            Next
            ' Each key flips one style: Italic, then Bold Or Italic after Ctrl+B, Bold after
            ' Ctrl+I, Bold Or Underline after Ctrl+U, and Underline after the last Ctrl+B.
            Assert.Equal({FontStyle.Bold Or FontStyle.Italic, FontStyle.Bold, FontStyle.Bold Or FontStyle.Underline, FontStyle.Underline}, Styles.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub R7_ADroppedImageFileGoesInThroughTheClipboard()
        ' Mono's rich text box pastes no pictures, so this checks the control's code up to Paste.
        Dim File = IO.Path.Combine(IO.Path.GetTempPath(), "NorraRa-drop.png")
        Using Picture As New Bitmap(4, 4)
            Picture.Save(File, Imaging.ImageFormat.Png)
        End Using
        Dim Box As New PsRichTextBox With {.ImageAllowDrop = True}
        Dim Dropped = 0
        AddHandler Box.DragDrop, Sub() Dropped += 1
        ' The drop carries one file path in the FileDrop format, as a file dragged from a folder
        ' would.
        Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {File}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        Using Host(Box)
            Assert.True(Box.TxtDisplay.AllowDrop)
            ' Emptied so ContainsImage tells only whether this drop put an image there.
            Clipboard.Clear()
            Box.ImageDragDrop = False
            ' With ImageDragDrop off, the drop inserts no image even though AllowDrop is on.
            Raise(Box.TxtDisplay, "OnDragDrop", Drop)
            Assert.False(Clipboard.ContainsImage())
            Box.ImageDragDrop = True
            Raise(Box.TxtDisplay, "OnDragDrop", Drop)
            Assert.True(Clipboard.ContainsImage())
            ' Dropped text and a file that is no image insert nothing.
            Clipboard.Clear()
            Dim Words = IO.Path.Combine(IO.Path.GetTempPath(), "NorraRa-drop.txt")
            IO.File.WriteAllText(Words, "words")
            For Each Dragged In {New DataObject(DataFormats.Text, "words"), New DataObject(DataFormats.FileDrop, {Words})}
                Raise(Box.TxtDisplay, "OnDragDrop", New DragEventArgs(Dragged, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            Next
            Assert.False(Clipboard.ContainsImage())
            ' All four drops reach the control's DragDrop event, whatever was inserted.
            Assert.Equal(4, Dropped)
        End Using
    End Sub

    <Fact>
    Public Sub R8_ReadOnlyBoxTakesFocusAndSetsItsSelection()
        Dim Box As New PsRichTextBox With {.Text = "fixed"}
        Using Host(New TextBox(), Box)
            Box.ReadOnlyText = False
            Assert.Equal({True, False}, {Box.TxtDisplay.AutoWordSelection, Box.TxtDisplay.HideSelection})
            Box.ReadOnlyText = True
            ' Read-only turns word selection off and hides the selection while the box is
            ' unfocused.
            Assert.Equal({False, True}, {Box.TxtDisplay.AutoWordSelection, Box.TxtDisplay.HideSelection})
            Box.TxtDisplay.Focus()
            ' A read-only box still takes focus.
            Assert.True(Box.TxtDisplay.Focused And Box.TxtDisplay.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub R9_TheSavedFileLoadsBackAsRtf()
        ' Mono writes RTF only to a path that ends in .rtf; Windows always does.
        Dim File = IO.Path.Combine(IO.Path.GetTempPath(), "NorraRa-saved.rtf")
        Dim Box As New PsRichTextBox With {.Text = "saved words"}
        Using Host(Box)
            Box.SaveFile(File)
            Dim Markup = IO.File.ReadAllText(File)
            Assert.StartsWith("{\rtf", Markup)
            Box.Text = ""
            ' Loads the saved markup back; TrimEnd allows for a line end that the load may add.
            Box.Rtf(Markup)
            Assert.Equal("saved words", Box.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub R10_BoxSettingsReachTheInnerBox()
        Dim Box As New PsRichTextBox With {.Text = "t", .ScrollBars = RichTextBoxScrollBars.Vertical, .MaxLength = 5, .Cursor = Cursors.Hand}
        Using Host(Box)
            ' MultiLine set after creation still reaches the inner box.
            Box.MultiLine = False
            With Box.TxtDisplay
                Assert.Equal({"t", False, RichTextBoxScrollBars.Vertical, 5, Cursors.Hand}, { .Text, .Multiline, .ScrollBars, .MaxLength, .Cursor})
            End With
            Box.MultiLine = True
            Box.DisplayBorder = New Padding(9)
            Box.MultiUnderLine()
            ' MultiUnderLine replaces the border of 9 with padding at the bottom only, 4 pixels.
            Assert.Equal(New Padding(0, 0, 0, 4), Box.Panel.Padding)
            Box.Visible = False
            ' Hiding the control hides the inner box too.
            Assert.False(Box.TxtDisplay.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R12_EventsComeFromTheInnerBox()
        Dim Other As New TextBox()
        Dim Box As New PsRichTextBox()
        Dim Seen As New List(Of String)
        AddHandler Box.TextChanged, Sub(Sender, e) Seen.Add("TextChanged")
        AddHandler Box.KeyDown, Sub(Sender, e) Seen.Add("KeyDown")
        AddHandler Box.GotFocus, Sub(Sender, e) Seen.Add("GotFocus")
        AddHandler Box.LostFocus, Sub(Sender, e) Seen.Add("LostFocus")
        AddHandler Box.Validating, Sub(Sender, e) Seen.Add("Validating")
        AddHandler Box.Validated, Sub(Sender, e) Seen.Add("Validated")
        Using Host(Other, Box)
            Box.TxtDisplay.Focus()
            Box.Text = "x"
            Raise(Box.TxtDisplay, "OnKeyDown", New KeyEventArgs(Keys.A))
            Other.Focus()
            ' Sorted, so the check covers only that each event comes through, not the order they
            ' came in.
            Assert.Equal({"GotFocus", "KeyDown", "LostFocus", "TextChanged", "Validated", "Validating"}, Seen.Distinct().OrderBy(Function(Name) Name))
        End Using
    End Sub
End Class
