''' <summary>
''' Checks PsButton through its inner parts BtnPrimary, BtnStripe and BtnDropDown: face settings
''' copied to the primary part, clicks from primary and stripe raised as the control's Click unless
''' Clickable is off, the focus colour, the stripe's width, and which part opens the context menu in
''' each DropDown mode. Each test shows the button on a form with Host, then drives it with
''' PerformClick and Focus, or calls its parts' protected On… methods through Raise. In the menu
''' test the Opens helper closes the menu after each try, so the next try starts from a closed menu.
''' </summary>
Public Class PsButtonTests
    <Fact>
    Public Sub B1_FaceShowsOnThePrimaryButton()
        Dim Picture As New Bitmap(8, 8)
        Dim Face As New Font(FontFamily.GenericSansSerif, 14)
        Dim Button As New PsButton With {.Text = "Pay", .Font = Face, .ForeColor = Color.Red, .TextAlign = ContentAlignment.MiddleCenter,
            .ButtonImage = Picture, .ButtonImageAlign = ContentAlignment.MiddleLeft, .UseCompatibleTextRendering = True}
        Using Host(Button)
            With Button.BtnPrimary
                ' Every face setting is expected to be copied onto the inner primary button.
                Assert.Equal({"Pay", Face, Color.Red, ContentAlignment.MiddleCenter, Picture, ContentAlignment.MiddleLeft, True},
                             { .Text, .Font, .ForeColor, .TextAlign, .Image, .ImageAlign, .UseCompatibleTextRendering})
            End With
        End Using
    End Sub

    <Fact>
    Public Sub B2_PrimaryAndStripeClickUnlessNotClickable()
        Dim Button As New PsButton With {.ForeColor = Color.Red}
        Dim Clicks = 0
        ' The control's own Click counts clicks from both the primary button and the stripe.
        AddHandler Button.Click, Sub() Clicks += 1
        Using Host(Button)
            Button.Clickable = True
            Assert.Equal(Color.Red, Button.ForeColor)
            Button.BtnPrimary.PerformClick()
            Button.BtnStripe.PerformClick()
            Assert.Equal(2, Clicks)
            Button.Clickable = False
            ' Setting False twice and then True checks that red still comes back rather than the
            ' dark grey shown while not clickable.
            Button.Clickable = False
            Button.BtnPrimary.PerformClick()
            Assert.Equal(2, Clicks)
            Assert.Equal(Color.DarkGray, Button.ForeColor)
            Button.Clickable = True
            Button.BtnStripe.PerformClick()
            Assert.Equal(3, Clicks)
            Assert.Equal(Color.Red, Button.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub B3_FocusColourWhileThePrimaryButtonHasFocus()
        Dim Other As New TextBox()
        Dim Button As New PsButton With {.FocusColor = Color.Gold}
        Dim Seen As New List(Of String)
        Using Host(Other, Button)
            ' Handlers are added after Host so the focus and painting done while showing the form
            ' are not counted.
            AddHandler Button.GotFocus, Sub() Seen.Add("GotFocus")
            AddHandler Button.LostFocus, Sub() Seen.Add("LostFocus")
            AddHandler Button.Paint, Sub() Seen.Add("Paint")
            Dim Resting = Button.BackColor
            Button.BtnPrimary.Focus()
            Assert.Equal(Color.Gold, Button.BackColor)
            ' The mouse-over colour is expected to match the focus colour while focused.
            Assert.Equal(Color.Gold, Button.BtnPrimary.FlatAppearance.MouseOverBackColor)
            ' Refresh forces a paint while focused, so Paint is seen between GotFocus and
            ' LostFocus.
            Button.BtnPrimary.Refresh()
            Other.Focus()
            Assert.Equal(Resting, Button.BackColor)
            ' Distinct keeps the first place of each event, since painting can happen more than
            ' once.
            Assert.Equal({"GotFocus", "Paint", "LostFocus"}, Seen.Distinct())
        End Using
    End Sub

    <Fact>
    Public Sub B4_StripeIsAOneTwentySixthOfThePrimaryOrFourPixels()
        Dim Button As New PsButton With {.StripeColor = Color.Green, .StripeDock = DockStyle.Right}
        Dim Resized = 0
        AddHandler Button.SizeChanged, Sub() Resized += 1
        Using Host(Button)
            Button.Width = 300
            Assert.True(Resized > 0)
            Button.StripeAutoWidth = True
            Assert.Equal(11, Button.BtnStripe.Width)
            ' CInt rounds the width over 26, so a stripe of 11 puts the primary button between 273
            ' and 299 pixels wide.
            Assert.Equal(CInt(Button.BtnPrimary.Width / 26), Button.BtnStripe.Width)
            Button.StripeAutoWidth = False
            ' Without auto width the stripe falls back to 4 pixels and keeps the dock it was
            ' given.
            Assert.Equal(4, Button.BtnStripe.Width)
            Assert.Equal(DockStyle.Right, Button.BtnStripe.Dock)
            Button.StripeVisible = False
            Assert.False(Button.BtnStripe.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub B5_EachMenuModeOpensTheMenuFromItsOwnPart()
        Dim Button As New PsButton()
        Using Host(Button)
            ' No menu is assigned here, so this is the strip the button holds on its own.
            Dim Menu = Button.ContextMenuStrip
            ' Sets the mode, raises one event on one part, reports whether the menu showed and
            ' closes it.
            Dim Opens = Function(Mode As PsButton.DropDownEnum, Part As Control, Method As String) As Boolean
                            Button.DropDown = Mode
                            Raise(Part, Method, EventArgs.Empty)
                            Dim Open = Menu.Visible
                            Menu.Close()
                            Return Open
                        End Function
            Assert.True(Opens(PsButton.DropDownEnum.DropDownMouseOver, Button.BtnDropDown, "OnMouseHover"))
            ' The arrow part shows in both drop-down modes and hides in the Primary mode.
            Assert.True(Button.BtnDropDown.Visible)
            ' In DropDownMouseOver mode a click on the arrow part does not open the menu.
            Assert.False(Opens(PsButton.DropDownEnum.DropDownMouseOver, Button.BtnDropDown, "OnClick"))
            Assert.True(Opens(PsButton.DropDownEnum.Primary, Button.BtnPrimary, "OnClick"))
            Assert.False(Button.BtnDropDown.Visible)
            Assert.True(Opens(PsButton.DropDownEnum.DropDown, Button.BtnDropDown, "OnClick"))
            Assert.True(Button.BtnDropDown.Visible)
            Assert.False(Opens(PsButton.DropDownEnum.DropDown, Button.BtnPrimary, "OnClick"))
            Assert.True(Opens(PsButton.DropDownEnum.Primary, Button.BtnPrimary, "OnClick"))
            Assert.False(Button.BtnDropDown.Visible)
            Assert.False(Opens(PsButton.DropDownEnum.Primary, Button.BtnPrimary, "OnMouseHover"))
            Button.DropDown = PsButton.DropDownEnum.PrimaryMouseOver
            Raise(Button.BtnPrimary, "OnMouseHover", EventArgs.Empty)
            Assert.True(Menu.Visible)
            ' Leaving the button down onto the menu keeps it open; leaving elsewhere closes it.
            Cursor.Position = New Point(Menu.Left + 2, Menu.Top)
            ' The cursor sits 2 pixels inside the menu's left edge, on its top row.
            Raise(Button.BtnPrimary, "OnMouseLeave", EventArgs.Empty)
            Assert.True(Menu.Visible)
            Cursor.Position = New Point(Menu.Right + 40, Menu.Top)
            Raise(Button.BtnPrimary, "OnMouseLeave", EventArgs.Empty)
            Assert.False(Menu.Visible)
            ' In mode None a click on the primary part opens nothing.
            Assert.False(Opens(PsButton.DropDownEnum.None, Button.BtnPrimary, "OnClick"))
        End Using
    End Sub

    <Fact>
    Public Sub B6_ArrowStyleTakesItsImageFromTheResources()
        Dim Button As New PsButton()
        Using Host(Button)
            For Each Style As PsButton.DropDownStyleEnum In [Enum].GetValues(GetType(PsButton.DropDownStyleEnum))
                Button.DropDownStyle = Style
                ' Every arrow style but None is expected to load an image for the arrow part.
                Assert.Equal(Style <> PsButton.DropDownStyleEnum.None, Button.BtnDropDown.Image IsNot Nothing)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub B7_OwnMenuOpensAndAShownItemReplacesTheItem()
        Dim Own As New ContextMenuStrip()
        Own.Items.Add("Cash")
        Dim Shown As New ToolStripMenuItem("Card")
        Dim Strip As New MenuStrip()
        Strip.Items.Add(Shown)
        Dim Button As New PsButton With {.DropDown = PsButton.DropDownEnum.Primary}
        ' The strip is shown first so its Card item is on a visible menu.
        Using Host(Strip, Button)
            Button.ContextMenuStrip = Own
            Button.BtnPrimary.PerformClick()
            Assert.True(Own.Visible)
            Own.Close()
            ' A hidden item is not taken: the property reads back an item with the text "Hello"
            ' instead.
            Button.ToolStripMenuItem = New ToolStripMenuItem("Hidden") With {.Visible = False}
            Assert.Equal("Hello", Button.ToolStripMenuItem.Text)
            Button.ToolStripMenuItem = Shown
            ' An item showing on a strip is kept as the very same object.
            Assert.Same(Shown, Button.ToolStripMenuItem)
            Button.ToolStripMenuItem = New ToolStripMenuItem("Unshown")
            ' A new item that was not set hidden is taken with its own text, though it sits on no
            ' strip.
            Assert.Equal("Unshown", Button.ToolStripMenuItem.Text)
        End Using
    End Sub

    <Fact>
    Public Sub B8_PointerEventsOfThePrimaryButton()
        Dim Button As New PsButton()
        Dim Seen As New List(Of String)
        AddHandler Button.MouseHover, Sub() Seen.Add("MouseHover")
        AddHandler Button.MouseLeave, Sub() Seen.Add("MouseLeave")
        AddHandler Button.DoubleClick, Sub() Seen.Add("DoubleClick")
        Using Host(Button)
            For Each Name In {"MouseHover", "MouseLeave", "DoubleClick"}
                Raise(Button.BtnPrimary, "On" & Name, EventArgs.Empty)
            Next
            ' Each event raised on the primary button reaches the control's matching event, in the
            ' order raised.
            Assert.Equal({"MouseHover", "MouseLeave", "DoubleClick"}, Seen)
        End Using
    End Sub
End Class
