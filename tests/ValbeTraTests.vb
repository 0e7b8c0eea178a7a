''' <summary>
''' Checks the jobs only ValbeTra has: expanding a typed prefix into a list entry and refusing
''' unlisted text when focus leaves, settings passed to the inner TxtDisplay box, and events passed
''' out of it. Fruit builds a box with a three-entry list on a shown form beside a plain text box,
''' and Leaving types text, moves focus to that text box and catches any message box through
''' MessageDuring. Tests using Fruit dispose its form through Box.FindForm, since Fruit returns only
''' the box.
''' </summary>
Public Class ValbeTraTests
    ''' <summary>
    ''' A fruit box with a short list, on a shown form beside a text box that takes focus.
    ''' </summary>
    Private Shared Function Fruit(Mode As AutoCompleteMode, Check As Boolean) As ValbeTra
        Dim Box As New ValbeTra With {.Hint = "Fruit (Select)", .AutoCompleteMode = Mode, .CheckCombo = Check}
        Box.AutoCompleteCustomSource.AddRange({"Apple", "Banana", "Bandana"})
        Host(Box, New TextBox())
        Return Box
    End Function

    ''' <summary>
    ''' Types the text into the box, leaves it, and gives back the text and any message shown. A
    ''' refused text also brings focus back to the box.
    ''' </summary>
    Private Shared Function Leaving(Box As ValbeTra, Text As String) As String()
        Box.TxtDisplay.Focus()
        Box.Text = Text
        Dim Message = MessageDuring(Sub()
                                        ' Controls(1) is the plain text box that Fruit added
                                        ' second.
                                        Box.Parent.Controls(1).Focus()
                                        ' DoEvents lets the leave handling and any message box run
                                        ' while the timer watches.
                                        Application.DoEvents()
                                    End Sub)
        ' Focus is expected back in the box exactly when a message was shown.
        Assert.Equal(Message IsNot Nothing, Box.TxtDisplay.Focused)
        Return {Box.Text, Message}
    End Function

    <Fact>
    Public Sub V4_SuggestTurnsATypedPrefixIntoTheFirstEntry()
        Dim Box = Fruit(AutoCompleteMode.Suggest, False)
        Using Box.FindForm()
            ' "ban" matches Banana and Bandana; the first in the list is taken.
            Assert.Equal({"Banana", Nothing}, Leaving(Box, "ban"))
        End Using
    End Sub

    <Fact>
    Public Sub ListCheckOnLeavingRefusesWhatNoEntryMatches()
        Dim Box = Fruit(AutoCompleteMode.Suggest, True)
        Using Box.FindForm()
            ' Matching ignores case, so "APP" becomes Apple; unlisted text is cleared and a
            ' message is shown.
            Assert.Equal({"Apple", Nothing}, Leaving(Box, "APP"))
            Assert.Equal({"", "Wrong Fruit "}, Leaving(Box, "kiwi"))
            Assert.Equal({"", Nothing}, Leaving(Box, ""))
            Box.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            ' With SuggestAppend a whole entry passes but a prefix such as "band" is refused.
            Assert.Equal({"Bandana", Nothing}, Leaving(Box, "bandana"))
            Assert.Equal({"", "Wrong Fruit "}, Leaving(Box, "band"))
            Box.CheckCombo = False
            ' With the list check off, text that no entry matches is kept as typed.
            Assert.Equal({"band", Nothing}, Leaving(Box, "band"))
        End Using
    End Sub

    <Fact>
    Public Sub V6_BoxSettingsReachTheInnerBox()
        Dim Source As New AutoCompleteStringCollection()
        Dim Box As New ValbeTra With {.Text = "abc", .MaxLength = 3, .CharacterCasing = CharacterCasing.Upper, .PasswordChar = "*"c,
            .AutoCompleteCustomSource = Source, .AutoCompleteMode = AutoCompleteMode.Append, .AutoCompleteSource = AutoCompleteSource.CustomSource,
            .ReadOnlyText = True, .MultiLine = True}
        Using Host(Box)
            With Box.TxtDisplay
                Assert.Equal({"abc", 3, CharacterCasing.Upper, "*"c, Source, AutoCompleteMode.Append, AutoCompleteSource.CustomSource, True, True},
                             { .Text, .MaxLength, .CharacterCasing, .PasswordChar, .AutoCompleteCustomSource, .AutoCompleteMode, .AutoCompleteSource, .ReadOnly, .Multiline})
            End With
            Box.Enabled = False
            Box.Visible = False
            ' Disabling and hiding the control carry down to the inner box.
            Assert.False(Box.TxtDisplay.Enabled Or Box.TxtDisplay.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub V7_EventsComeFromTheInnerBox()
        Dim Other As New TextBox()
        Dim Box As New ValbeTra()
        Dim Seen As New List(Of String)
        AddHandler Box.TextChanged, Sub(Sender, e) Seen.Add("TextChanged")
        AddHandler Box.Leave, Sub(Sender, e) Seen.Add("Leave")
        AddHandler Box.KeyDown, Sub(Sender, e) Seen.Add("KeyDown")
        AddHandler Box.KeyPress, Sub(Sender, e) Seen.Add("KeyPress")
        AddHandler Box.DoubleClick, Sub(Sender, e) Seen.Add("DoubleClick")
        AddHandler Box.GotFocus, Sub(Sender, e) Seen.Add("GotFocus")
        AddHandler Box.LostFocus, Sub(Sender, e) Seen.Add("LostFocus")
        AddHandler Box.Validating, Sub(Sender, e) Seen.Add("Validating")
        AddHandler Box.Validated, Sub(Sender, e) Seen.Add("Validated")
        Using Host(Other, Box)
            Box.TxtDisplay.Focus()
            Box.Text = "x"
            Raise(Box.TxtDisplay, "OnKeyDown", New KeyEventArgs(Keys.A))
            Typed(Box.TxtDisplay, "a"c)
            Raise(Box.TxtDisplay, "OnDoubleClick", EventArgs.Empty)
            Other.Focus()
            ' Sorted, so the check covers only that each of the nine events arrives, not their
            ' order.
            Assert.Equal({"DoubleClick", "GotFocus", "KeyDown", "KeyPress", "Leave", "LostFocus", "TextChanged", "Validated", "Validating"},
                         Seen.Distinct().OrderBy(Function(Name) Name))
        End Using
    End Sub
End Class
