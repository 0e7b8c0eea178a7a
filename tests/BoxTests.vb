''' <summary>
''' The jobs that PsRichTextBox and ValbeTra share, run on each of them. Both name their members
''' alike, so the control is reached late bound.
''' </summary>
Public Class BoxTests
    ''' <summary>
    ''' Each theory below runs once for each type in this list, so every check is made on
    ''' PsRichTextBox and again on ValbeTra.
    ''' </summary>
    Public Shared ReadOnly Boxes As New TheoryData(Of Type) From {GetType(PsRichTextBox), GetType(ValbeTra)}

    ''' <summary>
    ''' The look of a colour style, in the order that both style enumerations share: the box's
    ''' colour, the panel's colour and the panel's padding.
    ''' </summary>
    Private Shared Function Look(Style As Integer, Tint As Color, MultiLine As Boolean) As Object()
        ' Rows are indexed by style 0 to 4; for example style 2 gives a white box on a tinted
        ' panel with no padding, and style 4 gives a white box on a tinted panel padded only 4
        ' pixels at the bottom when multiline, else not at all.
        Dim Boxes = {Color.White, Tint, Tint, Color.White, Color.White}
        Dim Panels = {Color.White, Color.White, Tint, Tint, Tint}
        Dim Paddings = {New Padding(2), New Padding(2), New Padding(0), New Padding(2), New Padding(0, 0, 0, If(MultiLine, 4, 0))}
        Return {Boxes(Style), Panels(Style), Paddings(Style)}
    End Function

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R1_V1_HintShowsWhileEmptyAndTheCaptionTakesItsWording(Kind As Type)
        ' Typed as Object so that members such as Hint and Text are resolved at run time on
        ' whichever type was passed.
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Box)
            Dim Hint = Part(Box, "LblHint"), Caption = Part(Box, "LblDisplay")
            Box.Hint = "City (Select)"
            Assert.True(Hint.Visible)
            Box.Text = "Pune"
            Assert.False(Hint.Visible)
            ' ValbeTra's caption keeps only what comes before the bracket, "City " with its space,
            ' while PsRichTextBox shows the whole hint.
            Assert.Equal(If(Kind Is GetType(ValbeTra), "City ", "City (Select)"), Caption.Text)
            Box.Text = ""
            Assert.True(Hint.Visible)
            Assert.Equal("", Caption.Text)
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub HeightFollowsTheTextAndTheCaptionWithAndWithoutIt(Kind As Type)
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Box)
            Dim Text = Part(Box, "TxtDisplay"), Caption = Part(Box, "LblDisplay")
            Box.MultiLine = True
            Dim TextHeight = Text.Height
            Box.LabelFont = New Font(FontFamily.GenericSansSerif, 20)
            ' With the bigger caption the box grows by the caption height plus 7 and pads its top
            ' by the caption height plus 3; for a 30-pixel caption over 20-pixel text that is 57
            ' high with 33 padding.
            Assert.Equal(TextHeight + Caption.Height + 7, Box.Height)
            Assert.Equal(Caption.Height + 3, Box.Padding.Top)
            Box.Label = False
            ' Without the caption only 4 pixels are added to the text height, and the text box
            ' itself keeps its height.
            Assert.Equal(TextHeight + 4, Box.Height)
            Assert.Equal(0, Box.Padding.Top)
            Assert.Equal(TextHeight, Text.Height)
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R2_V2_FiltersTakeTheirOwnCharactersOnly(Kind As Type)
        ' A refused key comes back from Typed as Chr(0).
        Dim Refused = Chr(0)
        ' Each case: the DisplayData mode, the text already there, the key, and what PsRichTextBox
        ' and ValbeTra let through.
        Dim Cases = {(0, "", "#"c, "#"c, "#"c), (1, "", "7"c, "7"c, "7"c), (1, "", "a"c, Refused, Refused),
            (1, "1", "."c, "."c, "."c), (1, "1.5", "."c, Refused, Refused), (1, "1", "-"c, Refused, "-"c),
            (1, "-1", "-"c, Refused, Refused), (1, "", Chr(8), Chr(8), Chr(8)), (1, "", Chr(13), Chr(13), Chr(13)),
            (2, "", "z"c, "z"c, "z"c), (2, "", "5"c, Refused, Refused), (2, "", "é"c, Refused, Refused),
            (2, "", Chr(8), Chr(8), Chr(8)), (3, "", "5"c, "5"c, "5"c), (3, "", " "c, " "c, Refused),
            (3, "", "-"c, Refused, Refused), (3, "", Chr(13), Chr(13), Chr(13))}
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Box)
            For Each Item In Cases
                ' The numbers stand for DisplayData enumeration values and are converted at run
                ' time.
                Box.DisplayData = Item.Item1
                ' The text is set before each key so the filter sees what is already there: after
                ' "1.5" a second dot is refused, and after "1" only ValbeTra takes a minus sign.
                Box.Text = Item.Item2
                Assert.Equal(If(Kind Is GetType(PsRichTextBox), Item.Item4, Item.Item5), Typed(Part(Box, "TxtDisplay"), Item.Item3))
            Next
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R3_V3_RestingLookOfEachDisplayColorStyle(Kind As Type)
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Box)
            Dim Text = Part(Box, "TxtDisplay"), Panel = Part(Box, "Panel")
            Box.DisplayColor = Color.Gold
            Box.DisplayForeColor = Color.Navy
            For Each MultiLine In {False, True}
                Box.MultiLine = MultiLine
                For Style = 0 To 4
                    Box.DisplayColorStyle = Style
                    Assert.Equal(Look(Style, Color.Gold, MultiLine), {Text.BackColor, Panel.BackColor, Panel.Padding})
                    ' The hint label takes the box's colour in every style.
                    Assert.Equal(Text.BackColor, Part(Box, "LblHint").BackColor)
                Next
            Next
            ' An explicit border replaces the padding that the last style set.
            Box.DisplayBorder = New Padding(5)
            Assert.Equal(New Padding(5), Panel.Padding)
            Assert.Equal(Color.Navy, Text.ForeColor)
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R4_V3_FocusLookOfEachFocusColorStyleGoesOnLeaving(Kind As Type)
        Dim Other As New TextBox()
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Other, Box)
            Dim Text = Part(Box, "TxtDisplay"), Panel = Part(Box, "Panel")
            Box.DisplayColor = Color.Pink
            Box.DisplayColorStyle = 1
            Box.FocusColor = Color.Gold
            ' The resting look is style 1 in pink, taken before any focus, to compare against
            ' after each leave.
            Dim Resting = {Text.BackColor, Text.ForeColor, Panel.BackColor, Panel.Padding}
            For Each MultiLine In {False, True}
                Box.MultiLine = MultiLine
                For Style = 0 To 4
                    Box.FocusColorStyle = Style
                    Text.Focus()
                    Assert.Equal(Look(Style, Color.Gold, MultiLine), {Text.BackColor, Panel.BackColor, Panel.Padding})
                    ' An unset FocusForeColor keeps the text colour.
                    Assert.Equal(If(Box.FocusForeColor.IsEmpty, Color.Black, Color.Navy), Text.ForeColor)
                    Other.Focus()
                    Assert.Equal(Resting, {Text.BackColor, Text.ForeColor, Panel.BackColor, Panel.Padding})
                    ' Set after the first pass, so only style 0 without MultiLine sees the unset
                    ' fore colour and expects black; every later pass expects navy.
                    Box.FocusForeColor = Color.Navy
                Next
            Next
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R6_V5_EnterKeySendsTabOnEnter(Kind As Type)
        ' Mono's SendKeys reaches no window under Xvfb, so this runs the control's code up to that call.
        Dim Box As Object = Activator.CreateInstance(Kind)
        ' ValbeTra starts with EnterKey on and PsRichTextBox with it off.
        Assert.Equal(Kind Is GetType(ValbeTra), Box.EnterKey)
        Box.EnterKey = True
        ' A second box follows in tab order, as a target for the tab that Enter sends.
        Using Host(Box, New TextBox())
            Dim Text = Part(Box, "TxtDisplay")
            Text.Focus()
            Dim Enter As New KeyEventArgs(Keys.Enter)
            Raise(Text, "OnKeyDown", Enter)
            ' The Enter adds no line of its own.
            Assert.True(Enter.SuppressKeyPress)
        End Using
    End Sub

    <Theory, MemberData(NameOf(Boxes))>
    Public Sub R11_V6_SideButton(Kind As Type)
        Dim Box As Object = Activator.CreateInstance(Kind)
        Using Host(Box)
            Box.Button = True
            Box.ButtonText = "Go"
            Box.ButtonForeColor = Color.Red
            Box.ButtonBackColor = Color.Gold
            Box.ButtonBorder = Color.Blue
            Dim Side As Button = Part(Box, "BtnOk")
            ' All five side-button settings are expected on the inner BtnOk at once.
            Assert.Equal({True, "Go", Color.Red, Color.Gold, Color.Blue}, {Side.Visible, Side.Text, Side.ForeColor, Side.BackColor, Side.FlatAppearance.BorderColor})
        End Using
    End Sub
End Class
