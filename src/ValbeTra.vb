' Wraps a TextBox (TxtDisplay) in a padded Panel, with a caption label above it, a hint label and
' a button, and presents them as one text-entry control. Colour styles set the textbox colour, the
' panel colour and the panel padding, once for display and again on focus. GotFocus saves the
' current look into the _Lost fields and LostFocus writes it back, so the two work as a pair.
' Typed keys are filtered by DisplayData, Enter can become Tab, and on Leave the text is matched
' against the autocomplete list and may be rejected. Most textbox events are re-raised through
' shadowing events, and the control height is recomputed from the children on every size change.
<System.ComponentModel.DefaultEvent("TextChanged")> _
Partial Public Class ValbeTra
    Inherits System.Windows.Forms.UserControl

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Colour used by the display styles; it is White by default, so the Border and UnderLine
    ''' styles show white until it is set.
    ''' </summary>
    Dim _DisplayColor As Color = Color.White
    Dim _FocusColor As Color = Color.White
    ''' <summary>
    ''' Left as the default empty Color until set; GotFocus changes the text colour only when this
    ''' differs from that default.
    ''' </summary>
    Dim _FocusForeColor As Color
    ''' <summary>
    ''' These four fields hold the look the textbox and panel had just before gaining focus;
    ''' GotFocus fills them and LostFocus writes them back.
    ''' </summary>
    Dim _LostPrimaryFocusColor As Color = Color.White
    Dim _LostPrimaryFocusForeColor As Color = Color.Black
    Dim _LostPanelFocusColor As Color = Color.White
    Dim _LostFocusPadding As Padding
    Dim _Label As Boolean = True
    ''' <summary>
    ''' MultiLine returns this field, not TxtDisplay.Multiline, so the two agree only while changes
    ''' go through the MultiLine property.
    ''' </summary>
    Public _MultiLine As Boolean = False
    ''' <summary>
    ''' True by default, so Enter moves to the next control unless EnterKey is turned off.
    ''' </summary>
    Dim _EnterKey As Boolean = True
    ''' <summary>
    ''' When true, Leave clears non-empty text that matches no autocomplete entry.
    ''' </summary>
    Dim _CheckCombo As Boolean = False

#Region "Hide Base Control Property"
    ''' <summary>
    ''' These auto-implemented properties hide the base members from the Properties window; values
    ''' set on them are only stored here and do not change how the control draws.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Shadows Property BackColor() As Color
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Shadows Property ForeColor As Object
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Shadows Property Font As Object
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Shadows Property BorderStyle As Object
    <System.ComponentModel.DefaultValue("")> <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overridable Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Text reads and writes the inner textbox, so setting it raises TextChanged through
    ''' TxtDisplay_TextChanged and updates the hint and caption.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overloads Overrides Property Text() As String
        Get
            Return TxtDisplay.Text
        End Get
        Set(ByVal value As String)
            TxtDisplay.Text = value
        End Set
    End Property


    <System.ComponentModel.DefaultValue("")> <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overridable Overloads Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property
#End Region

#Region " Design Height Hack"
    Dim _DesignHeight As Integer
    Dim _Height As Integer
    Dim _Top As Integer
#End Region

#Region "Data"
    Public Property MaxLength As Integer
        Set(value As Integer)
            TxtDisplay.MaxLength = value
        End Set
        Get
            Return TxtDisplay.MaxLength
        End Get
    End Property

    Public Property CharacterCasing As System.Windows.Forms.CharacterCasing
        Set(value As System.Windows.Forms.CharacterCasing)
            TxtDisplay.CharacterCasing = value
        End Set
        Get
            Return TxtDisplay.CharacterCasing
        End Get
    End Property

    Public Enum DisplayDataEnum
        None
        Numeric
        Alphabets
        AlphaNumeric
    End Enum
    ''' <summary>
    ''' With the default None, KeyPress lets every key through unfiltered.
    ''' </summary>
    Dim _DisplayData As DisplayDataEnum = DisplayDataEnum.None
    Public Property DisplayData As DisplayDataEnum
        Set(value As DisplayDataEnum)
            _DisplayData = value
        End Set
        Get
            Return _DisplayData
        End Get
    End Property

    Public Property DisplayFont As Font
        Set(value As Font)
            TxtDisplay.Font = value
            ' The font decides the textbox height, so the control height is recomputed right
            ' after.
            SetControlSize()
        End Set
        Get
            Return TxtDisplay.Font
        End Get
    End Property

    ''' <summary>
    ''' Sizes the control from its children. Without the label, the height is the textbox height
    ''' plus 4 and there is no top padding. With it, the height is textbox plus label plus 7, and
    ''' the top padding leaves room for the label. Example: a textbox of 20 and a label of 13 give a
    ''' height of 40 with top padding 16; without the label, 24. Setting Height raises SizeChanged,
    ''' which calls back here, but the second pass sets the same height, so no further event
    ''' follows.
    ''' </summary>
    Private Sub SetControlSize()
        ' Layout waits until height and padding are both set, so a multiline box keeps its height.
        Me.SuspendLayout()
        If _Label = False Then
            'Height with some dimension hack
            LblDisplay.Height = 0
            Me.Height = TxtDisplay.Height + 7 - 3
            Padding = New Padding(0, 0, 0, 0)
        Else
            Me.Height = TxtDisplay.Height + LblDisplay.Height + 7
            Padding = New Padding(0, LblDisplay.Height + 3, 0, 0)
            LblDisplay.Location = New Point(0, 0)
        End If
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' DisplayBorder writes Panel.Padding directly, but DisplayColor, DisplayColorStyle and
    ''' MultiLine all reset the padding through SetDisplayColorStyle, so a border set before them is
    ''' lost.
    ''' </summary>
    Public Property DisplayBorder As System.Windows.Forms.Padding
        Set(value As System.Windows.Forms.Padding)
            Panel.Padding = value
        End Set
        Get
            Return Panel.Padding
        End Get
    End Property

    ''' <summary>
    ''' UnderLine by default; a style is applied only when a setter calls SetDisplayColorStyle.
    ''' </summary>
    Dim _DisplayColorStyle As DisplayColorStyleEnum = DisplayColorStyleEnum.UnderLine
    Public Property DisplayColor As Color
        Set(value As Color)
            _DisplayColor = value
            SetDisplayColorStyle()
        End Set
        Get
            Return _DisplayColor
        End Get
    End Property

    Public Enum DisplayColorStyleEnum
        None
        Full
        FullFill
        Border
        UnderLine
    End Enum
    Public Property DisplayColorStyle() As DisplayColorStyleEnum
        Set(value As DisplayColorStyleEnum)
            _DisplayColorStyle = value
            SetDisplayColorStyle()
        End Set
        Get
            Return _DisplayColorStyle
        End Get
    End Property
    ''' <summary>
    ''' Applies the display style by setting the textbox colour, the panel colour and the panel
    ''' padding. Full gives a coloured textbox inside a 2-pixel white frame. Border gives a white
    ''' textbox inside a 2-pixel coloured frame. UnderLine gives a coloured panel, with a 4-pixel
    ''' bottom strip only when the textbox is multiline. None makes everything white with a 2-pixel
    ''' frame. FullFill colours both the textbox and the panel, with no padding.
    ''' </summary>
    Private Sub SetDisplayColorStyle()
        If DisplayColorStyle = DisplayColorStyleEnum.Full Then
            TxtDisplay.BackColor = _DisplayColor
            Panel.BackColor = Color.White
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.Border Then
            TxtDisplay.BackColor = Color.White
            Panel.BackColor = _DisplayColor
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.UnderLine Then
            TxtDisplay.BackColor = Color.White
            Panel.BackColor = _DisplayColor
            ' A multiline textbox gets the 4-pixel bottom strip; a single-line one gets no
            ' padding.
            If TxtDisplay.Multiline = True Then
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 0)
            End If
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.None Then
            TxtDisplay.BackColor = Color.White
            Panel.BackColor = Color.White
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.FullFill Then
            TxtDisplay.BackColor = _DisplayColor
            Panel.BackColor = _DisplayColor
            Panel.Padding = New Windows.Forms.Padding(0)
        End If
    End Sub

    Public Property DisplayForeColor As Color
        Set(value As Color)
            ' While the textbox has focus, LostFocus will restore the colour saved at GotFocus,
            ' overwriting a value set in between; the same holds for the display colour and style.
            TxtDisplay.ForeColor = value
        End Set
        Get
            Return TxtDisplay.ForeColor
        End Get
    End Property

#End Region

#Region "Focus"
    Public Enum FocusColorStyleEnum
        None
        Full
        FullFill
        Border
        Underline
    End Enum

    ''' <summary>
    ''' Underline by default; the focus settings are read only in GotFocus, so changes made while
    ''' the box has focus apply from the next focus.
    ''' </summary>
    Dim _FocusColorStyle As FocusColorStyleEnum = FocusColorStyleEnum.Underline
    Public Property FocusColor As Color
        Set(value As Color)
            _FocusColor = value
        End Set
        Get
            Return _FocusColor
        End Get
    End Property

    Public Property FocusColorStyle() As FocusColorStyleEnum
        Set(value As FocusColorStyleEnum)
            _FocusColorStyle = value
        End Set
        Get
            Return _FocusColorStyle
        End Get
    End Property

    Public Property FocusForeColor As Color
        Set(value As Color)
            _FocusForeColor = value
        End Set
        Get
            Return _FocusForeColor
        End Get
    End Property
#End Region

#Region "Display"

    Public Property ReadOnlyText As Boolean
        Set(value As Boolean)
            TxtDisplay.ReadOnly = value
        End Set
        Get
            Return TxtDisplay.ReadOnly
        End Get
    End Property

    Public Property MultiLine As Boolean
        Set(value As Boolean)
            _MultiLine = value
            TxtDisplay.Multiline = value
            ' The UnderLine padding depends on Multiline, so the style is reapplied. The size
            ' handler is then called directly to recompute the height for the new textbox height.
            SetDisplayColorStyle()
            ValbeTra_SizeChanged(Me, Nothing)
        End Set
        Get
            Return _MultiLine
        End Get
    End Property

    ''' <summary>
    ''' Reapplies just the UnderLine padding rule from SetDisplayColorStyle and leaves the colours
    ''' untouched; under other styles it changes nothing.
    ''' </summary>
    Sub MultiUnderLine()
        If DisplayColorStyle = DisplayColorStyleEnum.UnderLine Then
            If TxtDisplay.Multiline = True Then
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 0)
            End If
        End If
    End Sub

#End Region

    Public Property EnterKey As Boolean
        Set(value As Boolean)
            _EnterKey = value
        End Set
        Get
            Return _EnterKey
        End Get
    End Property

    Public Property CheckCombo As Boolean
        Set(value As Boolean)
            _CheckCombo = value
        End Set
        Get
            Return _CheckCombo
        End Get
    End Property

#Region "Promote Properties"
    Public Property PasswordChar As Char
        Get
            Return TxtDisplay.PasswordChar
        End Get
        Set(ByVal value As Char)
            TxtDisplay.PasswordChar = value
        End Set
    End Property

    <System.ComponentModel.Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AutoCompleteCustomSource As System.Windows.Forms.AutoCompleteStringCollection
        Get
            Return TxtDisplay.AutoCompleteCustomSource
        End Get
        Set(ByVal value As System.Windows.Forms.AutoCompleteStringCollection)
            TxtDisplay.AutoCompleteCustomSource = value
        End Set
    End Property

    Public Property AutoCompleteMode As System.Windows.Forms.AutoCompleteMode
        Get
            Return TxtDisplay.AutoCompleteMode
        End Get
        Set(value As System.Windows.Forms.AutoCompleteMode)
            TxtDisplay.AutoCompleteMode = value
        End Set
    End Property

    Public Property AutoCompleteSource As System.Windows.Forms.AutoCompleteSource
        Get
            Return TxtDisplay.AutoCompleteSource
        End Get
        Set(value As System.Windows.Forms.AutoCompleteSource)
            TxtDisplay.AutoCompleteSource = value
        End Set
    End Property
#End Region

#Region "Hint"
    Public Property Hint As String
        Set(value As String)
            LblHint.Text = value
            ' The text-changed handler is called directly to show or hide the new hint and refresh
            ' the caption. This also raises the public TextChanged, with this control as sender
            ' and no event data.
            TxtDisplay_TextChanged(Me, Nothing)
        End Set
        Get
            Return LblHint.Text
        End Get
    End Property

    Public Property HintFont As Font
        Set(value As Font)
            LblHint.Font = value
        End Set
        Get
            Return LblHint.Font
        End Get
    End Property

    Public Property HintForeColor As Color
        Set(value As Color)
            LblHint.ForeColor = value
        End Set
        Get
            Return LblHint.ForeColor
        End Get
    End Property
#End Region

#Region "Label"
    Public Property Label As Boolean
        Set(value As Boolean)
            _Label = value
            ' Hiding the label alone would leave its space; SetControlSize removes it from the
            ' height and the padding.
            LblDisplay.Visible = _Label
            SetControlSize()
        End Set
        Get
            Return _Label
        End Get
    End Property

    Public Property LabelFont As Font
        Set(value As Font)
            LblDisplay.Font = value
            ' A new label font changes the label height, which feeds both the control height and
            ' the top padding.
            SetControlSize()
        End Set
        Get
            Return LblDisplay.Font
        End Get
    End Property

    Public Property LabelForeColor As Color
        Set(value As Color)
            LblDisplay.ForeColor = value
        End Set
        Get
            Return LblDisplay.ForeColor
        End Get
    End Property
#End Region

#Region "Button"
    Public Property Button As Boolean
        Set(value As Boolean)
            BtnOk.Visible = value
        End Set
        Get
            Return BtnOk.Visible
        End Get
    End Property

    Public Property ButtonText As String
        Set(value As String)
            BtnOk.Text = value
        End Set
        Get
            Return BtnOk.Text
        End Get
    End Property

    Public Property ButtonForeColor As Color
        Set(value As Color)
            BtnOk.ForeColor = value
        End Set
        Get
            Return BtnOk.ForeColor
        End Get
    End Property

    Public Property ButtonBackColor As Color
        Set(value As Color)
            BtnOk.BackColor = value
        End Set
        Get
            Return BtnOk.BackColor
        End Get
    End Property

    Public Property ButtonBorder As Color
        Set(value As Color)
            BtnOk.FlatAppearance.BorderColor = value
        End Set
        Get
            Return BtnOk.FlatAppearance.BorderColor
        End Get
    End Property

#End Region

#Region "Text Box Events"

    ''' <summary>
    ''' Any size change, from the designer or from layout, is replaced by the computed height.
    ''' </summary>
    Private Sub ValbeTra_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        SetControlSize()
    End Sub

    Private Sub TxtDisplay_BackColorChanged(sender As Object, e As EventArgs) Handles TxtDisplay.BackColorChanged
        ' Keeps the hint label on the same background as the textbox, including the focus colours.
        LblHint.BackColor = TxtDisplay.BackColor
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_TextChanged(sender As Object, e As EventArgs) Handles TxtDisplay.TextChanged
        RaiseEvent TextChanged(sender, e)

        ' The hint shows only while the text is empty. Once text exists, the caption shows the
        ' hint with "(Select)" removed, and it empties again when the text is cleared. Example:
        ' the hint "Country (Select)" with any typed text gives the caption "Country ".
        If TxtDisplay.TextLength > 0 Then
            LblHint.Visible = False
            LblDisplay.Text = Replace(LblHint.Text, "(Select)", "")
        ElseIf TxtDisplay.TextLength = 0 Then
            LblHint.Visible = True
            LblDisplay.Text = ""
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_Leave(sender As Object, e As EventArgs) Handles TxtDisplay.Leave
        ' Leave is re-raised before the text is matched, so outside handlers see the text as
        ' typed.
        RaiseEvent Leave(sender, e)
        Dim Matched As Boolean = False
        ' The caption is read before the text changes, because replacing or clearing the text
        ' rewrites LblDisplay through TextChanged.
        Dim Caption As String = LblDisplay.Text
        Dim SuggestEntry As String
        Dim SuggestAppendEntry As String
        Dim EntryStart As String

        ' Only the Suggest and SuggestAppend modes check the text; under any other
        ' AutoCompleteMode, Leave does nothing after re-raising the event.
        If TxtDisplay.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest Then
            ' Suggest mode completes a prefix: the first entry whose opening characters equal the
            ' text, ignoring case, replaces it. Example: the text "ma" with the entries "Apple"
            ' and "Mango" compares "Ap", then "Ma", and becomes "Mango".
            For Each SuggestEntry In TxtDisplay.AutoCompleteCustomSource
                EntryStart = Mid(SuggestEntry, 1, TxtDisplay.Text.Length)
                ' With empty text the prefix is empty, so the loop stops with no match, and
                ' CheckCombo then accepts the empty text.
                If EntryStart <> "" Then
                    If UCase(EntryStart) = UCase(TxtDisplay.Text) Then
                        ' Setting Text here raises TextChanged, so the caption and hint follow the
                        ' completed entry.
                        TxtDisplay.Text = SuggestEntry
                        Matched = True
                        Exit For
                    End If
                Else
                    Exit For
                End If
            Next

            ' CheckCombo rejects any non-empty text that no entry matched. It shows a message,
            ' clears the text and returns focus here, once focus has finished moving: Leave must
            ' neither set focus nor open a window. Empty text is always accepted.
            If _CheckCombo = True Then
                If Matched = False Then
                    If TxtDisplay.Text <> "" Then
                        Me.BeginInvoke(New MethodInvoker(Sub()
                            ' Clearing the text raises TextChanged, which empties the caption and
                            ' shows the hint again before focus returns.
                            MessageBox.Show("Wrong " & Caption, "TorroDex", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            TxtDisplay.Text = ""
                            Me.Focus()
                        End Sub))
                    End If
                End If
            End If
        ElseIf TxtDisplay.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend Then
            ' SuggestAppend needs a whole-entry match and changes only the letter case, to the
            ' entry's. Example: "mango" becomes "Mango", and "man" matches nothing.
            For Each SuggestAppendEntry In TxtDisplay.AutoCompleteCustomSource
                If UCase(SuggestAppendEntry) = UCase(TxtDisplay.Text) Then
                    TxtDisplay.Text = SuggestAppendEntry
                    Matched = True
                    Exit For
                End If
            Next

            ' Same rejection rule as the Suggest branch, deferred the same way.
            If _CheckCombo = True Then
                If Matched = False Then
                    If TxtDisplay.Text <> "" Then
                        Me.BeginInvoke(New MethodInvoker(Sub()
                            MessageBox.Show("Wrong " & Caption, "TorroDex", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            TxtDisplay.Text = ""
                            Me.Focus()
                        End Sub))
                    End If
                End If
            End If
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_Validated(sender As Object, e As EventArgs) Handles TxtDisplay.Validated
        RaiseEvent Validated(sender, e)
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event Validating(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtDisplay.Validating
        ' The textbox's CancelEventArgs is passed on as EventArgs; a handler that casts it and
        ' sets Cancel acts on the textbox's own validation, since it is the same object.
        RaiseEvent Validating(sender, e)
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event KeyDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDisplay.KeyDown
        ' Whatever outside handlers do with the event, Enter is still converted here when EnterKey
        ' is on.
        RaiseEvent KeyDown(sender, e)
        If _EnterKey = True Then
            If e.KeyCode = Keys.Enter Then
                ' Enter is turned into Tab, moving focus to the next control. The Enter is
                ' suppressed, and Send queues the Tab without running messages first, so the
                ' Enter's character is dropped before it can add a line. Outside KeyDown handlers
                ' still see the Enter key first.
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_DoubleClick(sender As Object, e As EventArgs) Handles TxtDisplay.DoubleClick
        RaiseEvent DoubleClick(sender, e)
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event KeyPress(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Setting KeyChar to Chr(0) drops the typed character. Backspace (8), Enter (13) and the
    ''' Ctrl+A, Ctrl+C, Ctrl+V and Ctrl+X characters (1, 3, 22, 24) always pass, so the text box
    ''' still selects, copies, pastes and cuts. Only ASCII letters count as letters, so accented
    ''' letters are refused.
    ''' </summary>
    Private Sub TxtDisplay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDisplay.KeyPress
        ' Outside handlers run before the filter, so a character they replace through the cast
        ' KeyPressEventArgs is checked in its new form.
        RaiseEvent KeyPress(sender, e)
        If DisplayData = DisplayDataEnum.None Then Exit Sub

        If DisplayData = DisplayDataEnum.Numeric Then
            Select Case Asc(e.KeyChar)
                Case 8
                Case 13
                Case 1, 3, 22, 24
                ' A minus is refused if the text already holds one anywhere; its position is not
                ' checked, so "5-" is accepted. Example: with the text "-12", a second "-" is
                ' dropped with a beep.
                Case 45
                    'Only allow one –
                    If InStr(TxtDisplay.Text, "-") > 0 Then
                        e.KeyChar = Chr(0)
                        Beep()
                    End If
                ' The same single-occurrence rule applies to the decimal point, so "3.1" refuses
                ' another ".".
                Case 46
                    'Only allow one .
                    If InStr(TxtDisplay.Text, ".") > 0 Then
                        e.KeyChar = Chr(0)
                        Beep()
                    End If
                Case 48 To 57
                Case Else
                    'Invalid, cannot be displayed
                    e.KeyChar = Chr(0)
                    Beep()
            End Select

        ElseIf DisplayData = DisplayDataEnum.Alphabets Then
            Select Case Asc(e.KeyChar)
                Case 8
                Case 13
                Case 1, 3, 22, 24
                Case 65 To 90
                Case 97 To 122
                Case Else
                    'Invalid, cannot be displayed
                    e.KeyChar = Chr(0)
                    Beep()
            End Select

        ElseIf DisplayData = DisplayDataEnum.AlphaNumeric Then
            Select Case Asc(e.KeyChar)
                Case 8
                Case 13
                Case 1, 3, 22, 24
                Case 48 To 57
                Case 65 To 90
                Case 97 To 122
                Case Else
                    'Invalid, cannot be displayed
                    e.KeyChar = Chr(0)
                    Beep()
            End Select
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_GotFocus(sender As Object, e As EventArgs) Handles TxtDisplay.GotFocus
        RaiseEvent GotFocus(sender, e)
        ' The current colours and padding are saved before the focus style overwrites them;
        ' LostFocus writes these saved values back.
        _LostPrimaryFocusColor = TxtDisplay.BackColor
        _LostPrimaryFocusForeColor = TxtDisplay.ForeColor
        _LostPanelFocusColor = Panel.BackColor
        _LostFocusPadding = Panel.Padding

        ' Each focus style lays out the textbox and panel like the matching display style, using
        ' FocusColor.
        If FocusColorStyle = FocusColorStyleEnum.Full Then
            TxtDisplay.BackColor = _FocusColor
            ' Comparing a Color with Nothing compares it with the empty default Color, so the text
            ' colour changes only once FocusForeColor has been set.
            If _FocusForeColor <> Nothing Then TxtDisplay.ForeColor = _FocusForeColor
            Panel.BackColor = Color.White
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf FocusColorStyle = FocusColorStyleEnum.Border Then
            TxtDisplay.BackColor = Color.White
            If _FocusForeColor <> Nothing Then TxtDisplay.ForeColor = _FocusForeColor
            Panel.BackColor = _FocusColor
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf FocusColorStyle = FocusColorStyleEnum.Underline Then
            TxtDisplay.BackColor = Color.White
            If _FocusForeColor <> Nothing Then TxtDisplay.ForeColor = _FocusForeColor
            Panel.BackColor = _FocusColor
            If TxtDisplay.Multiline = True Then
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Windows.Forms.Padding(0, 0, 0, 0)
            End If
        ElseIf FocusColorStyle = FocusColorStyleEnum.None Then
            TxtDisplay.BackColor = Color.White
            If _FocusForeColor <> Nothing Then TxtDisplay.ForeColor = _FocusForeColor
            Panel.BackColor = Color.White
            Panel.Padding = New Windows.Forms.Padding(2)
        ElseIf FocusColorStyle = FocusColorStyleEnum.FullFill Then
            TxtDisplay.BackColor = _FocusColor
            If _FocusForeColor <> Nothing Then TxtDisplay.ForeColor = _FocusForeColor
            Panel.BackColor = _FocusColor
            Panel.Padding = New Windows.Forms.Padding(0)
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Shadows Event LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub TxtDisplay_LostFocus(sender As Object, e As EventArgs) Handles TxtDisplay.LostFocus
        RaiseEvent LostFocus(sender, e)
        ' Restores what GotFocus saved, so display settings changed while the box had focus are
        ' replaced by the saved look.
        TxtDisplay.BackColor = _LostPrimaryFocusColor
        TxtDisplay.ForeColor = _LostPrimaryFocusForeColor
        Panel.BackColor = _LostPanelFocusColor
        Panel.Padding = _LostFocusPadding
    End Sub
#End Region

#Region "Controls Events"
    Private Sub LblHint_Click(sender As Object, e As EventArgs) Handles LblHint.Click
        ' Clicking the hint text gives focus to the textbox, just as a click in the box would.
        TxtDisplay.Focus()
    End Sub
#End Region

End Class
