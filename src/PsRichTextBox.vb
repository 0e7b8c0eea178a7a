' Wraps a rich text box (TxtDisplay) inside Panel, together with a caption label (LblDisplay), a
' hint label (LblHint) and a button (BtnOk), and exposes their settings as flat properties. It
' re-raises the inner box's events with TxtDisplay as sender. SetDisplayColorStyle paints the
' resting colors of TxtDisplay and Panel; GotFocus saves those colors and the padding before
' painting the focus style, and LostFocus puts the saved values back. Typing passes through
' KeyDown (Enter as Tab, Ctrl+B/I/U style toggles) and KeyPress (character filtering by
' DisplayData), and TextChanged swaps the hint for the caption. SetControlSize derives the height
' and top padding from the inner controls and runs on resize and on font, label and multiline
' changes.
Imports System.Runtime.InteropServices

''' <summary>
''' Makes TextChanged the event the designer opens when the control is double-clicked.
''' </summary>
<System.ComponentModel.DefaultEvent("TextChanged")> _
Public Class PsRichTextBox

#Region "Delegate"

#Region "TextChanged"
    ''' <summary>
    ''' Each of these events is raised from the matching TxtDisplay handler, so sender is the inner
    ''' box rather than this control.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "KeyDown"
    ''' <summary>
    ''' The argument is the inner KeyEventArgs typed as EventArgs; subscribers can cast it back and
    ''' set SuppressKeyPress before this class's own Enter and Ctrl handling runs.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Event KeyDown(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "KeyPress"
    <System.ComponentModel.Browsable(True)> _
    Event KeyPress(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "GotFocus"
    <System.ComponentModel.Browsable(True)> _
    Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "LostFocus"
    <System.ComponentModel.Browsable(True)> _
    Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Validated"
    <System.ComponentModel.Browsable(True)> _
    Event Validated(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Validating"
    ''' <summary>
    ''' The argument is the inner CancelEventArgs; a subscriber that casts it and sets Cancel
    ''' cancels TxtDisplay's own validation, since both share the same object.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Event Validating(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "DragDrop"
    <System.ComponentModel.Browsable(True)> _
    Event DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
#End Region

#End Region

#Region "Enumeration"

#Region "Enumeration.DisplayDataEnum"
    ''' <summary>
    ''' Chooses which typed characters TxtDisplay_KeyPress lets through; None applies no filter.
    ''' </summary>
    Enum DisplayDataEnum
        None
        Numeric
        Alphabets
        AlphaNumeric
    End Enum
#End Region

#Region "Enumeration.DisplayColorStyleEnum"
    ''' <summary>
    ''' Resting look applied by SetDisplayColorStyle: Full colors the text background, Border colors
    ''' a 2-pixel frame, FullFill colors both, UnderLine colors a bottom strip on multiline boxes,
    ''' and None leaves everything white.
    ''' </summary>
    Enum DisplayColorStyleEnum
        None
        Full
        FullFill
        Border
        UnderLine
    End Enum
#End Region

#Region "Enumeration.FocusColorStyleEnum"
    ''' <summary>
    ''' Same meanings as DisplayColorStyleEnum, but applied only while TxtDisplay has focus and
    ''' using FocusColor.
    ''' </summary>
    Enum FocusColorStyleEnum
        None
        Full
        FullFill
        Border
        Underline
    End Enum
#End Region

#End Region

#Region "Declaration"

    Private _DisplayColor As Color = Color.White
    Private _FocusColor As Color = Color.White
    ''' <summary>
    ''' Left at the empty Color by default, and in that state GotFocus keeps the current foreground
    ''' color.
    ''' </summary>
    Private _FocusForeColor As Color
    ''' <summary>
    ''' These four hold the look captured at GotFocus and written back at LostFocus; their initial
    ''' values apply only if LostFocus runs before any GotFocus.
    ''' </summary>
    Private _LostPrimaryFocusColor As Color = Color.White
    Private _LostPrimaryFocusForeColor As Color = Color.Black
    Private _LostPanelFocusColor As Color = Color.White
    Private _LostFocusPadding As Padding

    Private _Label As Boolean = True
    Public _MultiLine As Boolean = True
    Private _EnterKey As Boolean = False

    Private _ImageDragDrop As Boolean = True
    Private _AllowDrop As Boolean = True

    Private _DesignHeight As Integer
    Private _Height As Integer
    Private _Top As Integer

    ''' <summary>
    ''' Hidden from the property grid and shadowing the base members; the appearance is set through
    ''' the Display, Label, Hint and Button properties instead.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Overloads Property BackColor As Color
    <System.ComponentModel.Browsable(False)> Overloads Property ForeColor
    <System.ComponentModel.Browsable(False)> Overloads Property [Font]
    <System.ComponentModel.Browsable(False)> Overloads Property BorderStyle

    Private _DisplayData As DisplayDataEnum = DisplayDataEnum.None
    Private _DisplayColorStyle As DisplayColorStyleEnum = DisplayColorStyleEnum.UnderLine
    Private _FocusColorStyle As FocusColorStyleEnum = FocusColorStyleEnum.Underline

#Region "WindowsMessage"
    ''' <summary>
    ''' Hides the caret of the given window handle; the read-only handlers call it after focus, key,
    ''' mouse, scroll and selection events so the caret stays hidden.
    ''' </summary>
    Private Declare Function HideCaret Lib "user32.dll" (ByVal wHandle As IntPtr) As Boolean
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_MOUSEMOVE As Integer = &H200
#End Region

#End Region

#Region "Initialize"

    Private Sub PsRichTextBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub PsRichTextBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        SetControlSize()
    End Sub

    Private Sub SetControlSize()
        ' Layout waits until height and padding are both set, so a docked multiline box keeps its
        ' height meanwhile instead of shrinking or growing with each step.
        Me.SuspendLayout()
        If Not _Label Then
            LblDisplay.Height = 0
            ' Without the label the height is the box plus 4, e.g. a 20-pixel TxtDisplay gives a
            ' 24-pixel control with no padding.
            Me.Height = TxtDisplay.Height + 7 - 3
            Me.Padding = New Padding(0, 0, 0, 0)
        Else
            ' With the label, e.g. TxtDisplay 20 and LblDisplay 13 give a height of 40 and a top
            ' padding of 16, so the box starts 3 pixels below the caption.
            Me.Height = TxtDisplay.Height + LblDisplay.Height + 7
            Me.Padding = New Padding(0, LblDisplay.Height + 3, 0, 0)
            LblDisplay.Location = New Point(0, 0)
        End If
        Me.ResumeLayout()
    End Sub

    Private Sub TxtDisplay_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.BackColorChanged
        ' Keeps the hint's background matching the box through the color changes made by the style
        ' and focus handlers.
        LblHint.BackColor = TxtDisplay.BackColor
    End Sub

#End Region

#Region "TxtDisplay.Property"

#Region "TxtDisplay.Text"
    'TxtDisplay.Text
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValueAttribute("")> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Overrides Property Text() As String
        Get
            Return TxtDisplay.Text
        End Get

        Set(ByVal value As String)
            TxtDisplay.Text = value
        End Set

    End Property
#End Region

#Region "TxtDisplay.Cursor"
    'TxtDisplay.Cursor
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValueAttribute("")> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Overrides Property Cursor() As Cursor
        Get
            ' Only the inner box's cursor changes, and reading returns that cursor, not the cursor
            ' of this control.
            Return TxtDisplay.Cursor
        End Get

        Set(ByVal value As Cursor)
            TxtDisplay.Cursor = value
        End Set

    End Property
#End Region

#Region "TxtDisplay.Visible"
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValueAttribute("")> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Overloads Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get

        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set

    End Property
#End Region

#Region "TxtDisplay.ScrollBars"
    'TxtDisplay.ScrollBars
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValueAttribute("")> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Property ScrollBars() As RichTextBoxScrollBars
        Get
            Return TxtDisplay.ScrollBars
        End Get

        Set(ByVal value As RichTextBoxScrollBars)
            TxtDisplay.ScrollBars = value
        End Set

    End Property
#End Region

#End Region

#Region "Image"

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValueAttribute("")> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Property ImageDragDrop() As Boolean
        Get
            Return _ImageDragDrop
        End Get
        Set(ByVal value As Boolean)
            _ImageDragDrop = value
        End Set
    End Property

    Property ImageAllowDrop() As Boolean
        Get
            ' The inner box raises DragDrop only when this is True; ImageDragDrop then decides
            ' whether a dropped file is read as an image.
            Return TxtDisplay.AllowDrop
        End Get
        Set(ByVal value As Boolean)
            TxtDisplay.AllowDrop = value
        End Set
    End Property

#End Region

#Region "DisplayMaxLength"

    Property MaxLength() As Integer
        Get
            Return TxtDisplay.MaxLength
        End Get
        Set(ByVal value As Integer)
            TxtDisplay.MaxLength = value
        End Set
    End Property

#End Region

#Region "DisplayFont"

    Property DisplayFont() As Font
        Get
            Return TxtDisplay.Font
        End Get
        Set(ByVal value As Font)
            ' The height is recomputed from TxtDisplay.Height after the font change.
            TxtDisplay.Font = value
            SetControlSize()
        End Set
    End Property

#End Region

#Region "SelectionFont"

    Property DisplaySelectionFont() As Font
        Get
            ' The RichTextBox returns Nothing here when the selection spans more than one font;
            ' setting it applies to the selection or the insertion point.
            Return TxtDisplay.SelectionFont
        End Get
        Set(ByVal value As Font)
            TxtDisplay.SelectionFont = value
        End Set
    End Property

#End Region

#Region "DisplayBorder"

    Property DisplayBorder() As Padding
        Get
            ' Panel.Padding is overwritten whenever SetDisplayColorStyle runs (DisplayColor,
            ' DisplayColorStyle and MultiLine setters) and while focused, so set this after those
            ' to keep it.
            Return Panel.Padding
        End Get
        Set(ByVal value As Padding)
            Panel.Padding = value
        End Set
    End Property

#End Region

#Region "DisplayData"

    Property DisplayData() As DisplayDataEnum
        Get
            Return _DisplayData
        End Get
        Set(ByVal value As DisplayDataEnum)
            ' Checked only as keys are typed; text already in the box or assigned through Text or
            ' Rtf is not filtered.
            _DisplayData = value
        End Set
    End Property

#End Region

#Region "DisplayColor"

    Property DisplayColor() As Color
        Get
            Return _DisplayColor
        End Get
        Set(ByVal value As Color)
            _DisplayColor = value
            ' Repaints at once using the current style.
            SetDisplayColorStyle()
        End Set
    End Property

    Property DisplayColorStyle() As DisplayColorStyleEnum
        Get
            Return _DisplayColorStyle
        End Get
        Set(ByVal value As DisplayColorStyleEnum)
            _DisplayColorStyle = value
            SetDisplayColorStyle()
        End Set
    End Property

    Private Sub SetDisplayColorStyle()
        ' The padding sets how much of Panel's color shows around the box, e.g. Border gives a
        ' 2-pixel frame in DisplayColor around a white box.
        If DisplayColorStyle = DisplayColorStyleEnum.Full Then
            'Text Background
            TxtDisplay.BackColor = _DisplayColor
            'Border
            Panel.BackColor = Color.White
            Panel.Padding = New Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.Border Then
            'Txt Background
            TxtDisplay.BackColor = Color.White
            'border
            Panel.BackColor = _DisplayColor
            Panel.Padding = New Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.UnderLine Then
            'Txt Background
            TxtDisplay.BackColor = Color.White
            'border
            Panel.BackColor = _DisplayColor
            ' Underline depends on Multiline, which is why the MultiLine setter calls this method
            ' again.
            If TxtDisplay.Multiline Then
                Panel.Padding = New Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Padding(0)
            End If

        ElseIf DisplayColorStyle = DisplayColorStyleEnum.None Then
            'Txt Background
            TxtDisplay.BackColor = Color.White
            'border
            Panel.BackColor = Color.White
            Panel.Padding = New Padding(2)
        ElseIf DisplayColorStyle = DisplayColorStyleEnum.FullFill Then
            'Text Background
            TxtDisplay.BackColor = _DisplayColor
            'Border
            Panel.BackColor = _DisplayColor
            Panel.Padding = New Padding(0)
        End If

    End Sub

    Property DisplayForeColor() As Color
        Get
            Return TxtDisplay.ForeColor
        End Get
        Set(ByVal value As Color)
            ' A change made while the box is focused lasts only until LostFocus, which writes back
            ' the color saved at GotFocus.
            TxtDisplay.ForeColor = value
        End Set
    End Property

#End Region

#Region "FocusColor"
    Property FocusColor() As Color
        Get
            Return _FocusColor
        End Get
        Set(ByVal value As Color)
            ' Read only in GotFocus, so a change made while focused shows on the next focus.
            _FocusColor = value
        End Set
    End Property

    Property FocusColorStyle() As FocusColorStyleEnum
        Get
            Return _FocusColorStyle
        End Get
        Set(ByVal value As FocusColorStyleEnum)
            _FocusColorStyle = value
        End Set
    End Property

    Property FocusForeColor() As Color
        Get
            Return _FocusForeColor
        End Get
        Set(ByVal value As Color)
            _FocusForeColor = value
        End Set
    End Property

#End Region

#Region "ReadOnly"

    Property ReadOnlyText() As Boolean
        Get
            Return TxtDisplay.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            TxtDisplay.ReadOnly = value
            SetReadOnlyText()
        End Set
    End Property

    Private Sub SetReadOnlyText()
        ' A read-only box keeps its selection hidden and does not extend selections by word.
        If ReadOnlyText Then
            TxtDisplay.AutoWordSelection = False
            TxtDisplay.HideSelection = True
        ElseIf Not ReadOnlyText Then
            TxtDisplay.AutoWordSelection = True
            TxtDisplay.HideSelection = False
        End If
    End Sub

#End Region

#Region "MultiLine"

    Property MultiLine() As Boolean
        Get
            Return _MultiLine
        End Get
        Set(ByVal value As Boolean)
            ' The field and TxtDisplay are kept in step; then the style is reapplied because
            ' underline padding depends on Multiline, and the height is recomputed.
            _MultiLine = value
            TxtDisplay.Multiline = value
            SetDisplayColorStyle()
            ' Calls the resize handler directly; it ignores its arguments, so Nothing is
            ' acceptable.
            PsRichTextBox_SizeChanged(Me, Nothing) ' change control height
        End Set
    End Property

    ''' <summary>
    ''' Reapplies only the underline padding rule and leaves colors and other styles unchanged.
    ''' </summary>
    Sub MultiUnderLine()
        If DisplayColorStyle = DisplayColorStyleEnum.UnderLine Then
            If TxtDisplay.Multiline Then
                Panel.Padding = New Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Padding(0)
            End If
        End If
    End Sub

#End Region

#Region "Rich Text Document"

    Sub SaveFile(ByVal Path As String)
        ' RichTextBox.SaveFile with only a path writes RTF; file errors propagate to the caller.
        TxtDisplay.SaveFile(Path)
    End Sub

    Sub Rtf(ByVal Markup As String)
        ' Invalid RTF makes the RichTextBox throw ArgumentException; a valid assignment raises
        ' TextChanged, which updates the hint.
        TxtDisplay.Rtf = Markup
    End Sub

#End Region

#Region "EnterKey"

    Property EnterKey() As Boolean
        Get
            ' Read by TxtDisplay_KeyDown on each Enter key.
            Return _EnterKey
        End Get
        Set(ByVal value As Boolean)
            _EnterKey = value
        End Set
    End Property

#End Region

#Region "DisplayHint"

    Property Hint() As String
        Get
            Return LblHint.Text
        End Get
        Set(ByVal value As String)
            LblHint.Text = value
            ' Runs the text-changed handler so the hint and caption update at once; this also
            ' raises TextChanged with sender Me and e Nothing, which subscribers must accept.
            TxtDisplay_TextChanged(Me, Nothing)
        End Set
    End Property

    Property HintFont() As Font
        Get
            Return LblHint.Font
        End Get
        Set(ByVal value As Font)
            LblHint.Font = value
        End Set
    End Property

    Property HintForeColor() As Color
        Get
            Return LblHint.ForeColor
        End Get
        Set(ByVal value As Color)
            LblHint.ForeColor = value
        End Set
    End Property
#End Region

#Region "DisplayLabel"
    Property Label() As Boolean
        Get
            Return _Label
        End Get
        Set(ByVal value As Boolean)
            _Label = value
            ' LblDisplay only shows text once the box is non-empty, because TextChanged copies the
            ' hint into it then.
            LblDisplay.Visible = _Label
            SetControlSize()
        End Set
    End Property

    Property LabelFont() As Font
        Get
            Return LblDisplay.Font
        End Get
        Set(ByVal value As Font)
            LblDisplay.Font = value
            ' Recomputes layout because SetControlSize reads LblDisplay.Height.
            SetControlSize()
        End Set
    End Property

    Property LabelForeColor() As Color
        Get
            Return LblDisplay.ForeColor
        End Get
        Set(ByVal value As Color)
            LblDisplay.ForeColor = value
        End Set
    End Property
#End Region

#Region "DisplayButton"

    Property Button() As Boolean
        Get
            Return BtnOk.Visible
        End Get
        Set(ByVal value As Boolean)
            BtnOk.Visible = value
        End Set
    End Property

    Property ButtonText() As String
        Get
            Return BtnOk.Text
        End Get
        Set(ByVal value As String)
            BtnOk.Text = value
        End Set
    End Property

    Property ButtonForeColor() As Color
        Get
            Return BtnOk.ForeColor
        End Get
        Set(ByVal value As Color)
            BtnOk.ForeColor = value
        End Set
    End Property

    Property ButtonBackColor() As Color
        Get
            Return BtnOk.BackColor
        End Get
        Set(ByVal value As Color)
            BtnOk.BackColor = value
        End Set
    End Property

    Property ButtonBorder() As Color
        Get
            Return BtnOk.FlatAppearance.BorderColor
        End Get
        Set(ByVal value As Color)
            ' FlatAppearance.BorderColor takes effect only when BtnOk uses the flat style.
            BtnOk.FlatAppearance.BorderColor = value
        End Set
    End Property

#End Region

#Region "Event Handlers"

#Region "TextChanged"
    Private Sub TxtDisplay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.TextChanged
        ' Subscribers are notified before the hint and caption change.
        RaiseEvent TextChanged(sender, e)
        ' TextLength is never negative, so one branch always runs: typing the first character
        ' hides the hint and shows it as the caption, and clearing the box reverses that.
        If TxtDisplay.TextLength > 0 Then
            LblHint.Visible = False
            LblDisplay.Text = LblHint.Text
        ElseIf TxtDisplay.TextLength = 0 Then
            LblHint.Visible = True
            LblDisplay.Text = ""
        End If
    End Sub
#End Region

#Region "KeyDown"
    Private Sub TxtDisplay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDisplay.KeyDown
        RaiseEvent KeyDown(sender, e)

        ' Runs after subscribers have seen the key through the re-raised KeyDown.
        If _EnterKey Then
            If e.KeyCode = Keys.Enter Then
                ' Moves focus to the next control by simulating Tab. The Enter is suppressed, and
                ' Send queues the Tab without running messages first, so the Enter's character is
                ' dropped before it can add a line.
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            End If
        End If

        If e.KeyCode = Keys.B Then
            If e.Control Then
                Dim Font As Font = TxtDisplay.SelectionFont
                ' A selection with mixed fonts yields Nothing, and then the shortcut does nothing.
                If Font IsNot Nothing Then
                    Dim fs As FontStyle = 0
                    With Font
                        ' Example: on plain italic text, Ctrl+B gives 1 (Bold) + 2 (Italic) + 0 =
                        ' 3.
                        fs = -((Not .Bold) * FontStyle.Bold)
                        fs += -((.Italic) * FontStyle.Italic)
                        fs += -((.Underline) * FontStyle.Underline)
                    End With
                    TxtDisplay.SelectionFont = New Font(Font, fs)
                End If
            End If
        ElseIf e.KeyCode = Keys.I Then
            If e.Control Then
                Dim Font As Font = TxtDisplay.SelectionFont
                If Font IsNot Nothing Then
                    Dim fs As FontStyle = 0
                    With Font
                        fs = -((.Bold) * FontStyle.Bold)
                        fs += -((Not .Italic) * FontStyle.Italic)
                        fs += -((.Underline) * FontStyle.Underline)
                    End With
                    TxtDisplay.SelectionFont = New Font(Font, fs)
                End If

                e.SuppressKeyPress = True
            End If
        ElseIf e.KeyCode = Keys.U Then
            If e.Control Then
                Dim Font As Font = TxtDisplay.SelectionFont
                If Font IsNot Nothing Then
                    Dim fs As FontStyle = 0
                    With Font
                        fs = -((.Bold) * FontStyle.Bold)
                        fs += -((.Italic) * FontStyle.Italic)
                        fs += -((Not .Underline) * FontStyle.Underline)
                    End With
                    TxtDisplay.SelectionFont = New Font(Font, fs)
                End If
            End If
        End If
    End Sub
#End Region

#Region "KeyPress"
    Private Sub TxtDisplay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisplay.KeyPress
        ' Subscribers run first, so a KeyChar they change is the one filtered below.
        RaiseEvent KeyPress(sender, e)

        ' Filtering replaces a rejected character with the null character and beeps; backspace (8)
        ' and Enter (13) are always allowed.
        If DisplayData = DisplayDataEnum.None Then Exit Sub
        If DisplayData = DisplayDataEnum.Numeric Then
            Select Case Asc(e.KeyChar)
                Case 8
                    Exit Sub
                Case 13
                    Exit Sub
                Case 46
                    ' Only one decimal point is allowed: a second '.' is rejected when the text
                    ' already contains one.
                    If InStr(TxtDisplay.Text, ".") > 0 Then
                        e.KeyChar = vbNullChar : Beep()
                    End If
                ' Digits 0 to 9; no minus sign or other characters get through.
                Case 48 To 57
                    Exit Sub
                Case Else
                    e.KeyChar = vbNullChar : Beep()
            End Select
        ElseIf DisplayData = DisplayDataEnum.Alphabets Then
            Select Case Asc(e.KeyChar)
                Case 8
                    Exit Sub
                Case 13
                    Exit Sub
                ' ASCII letters A to Z and a to z only; space and accented letters are rejected.
                Case 65 To 90, 97 To 122
                    Exit Sub
                Case Else
                    e.KeyChar = vbNullChar : Beep()
            End Select
        ElseIf DisplayData = DisplayDataEnum.AlphaNumeric Then
            Select Case Asc(e.KeyChar)
                Case 8
                    Exit Sub
                Case 13
                    Exit Sub
                ' Unlike Alphabets, AlphaNumeric also allows space (32).
                Case 32
                    Exit Sub
                Case 48 To 57, 65 To 90, 97 To 122
                    Exit Sub
                Case Else
                    e.KeyChar = vbNullChar : Beep()
            End Select
        End If
    End Sub
#End Region

#Region "GotFocus"
    Private Sub TxtDisplay_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.GotFocus
        RaiseEvent GotFocus(sender, e)
        ' Read-only boxes hide the caret as soon as they take focus.
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If

        ' The snapshot must come before the focus colors are applied; taken afterwards, LostFocus
        ' would write the focus colors back.
        _LostPrimaryFocusColor = TxtDisplay.BackColor
        _LostPrimaryFocusForeColor = TxtDisplay.ForeColor
        _LostPanelFocusColor = Panel.BackColor
        _LostFocusPadding = Panel.Padding

        ' Mirrors SetDisplayColorStyle with FocusColor in place of DisplayColor, and also applies
        ' FocusForeColor when one is set.
        If FocusColorStyle = FocusColorStyleEnum.Full Then
            'Text Background
            TxtDisplay.BackColor = _FocusColor
            'ForeColor
            If _FocusForeColor <> Nothing Then
                TxtDisplay.ForeColor = _FocusForeColor
            End If
            'Border
            Panel.BackColor = Color.White
            Panel.Padding = New Padding(2)

        ElseIf FocusColorStyle = FocusColorStyleEnum.Border Then
            'Text Background
            TxtDisplay.BackColor = Color.White
            'ForeColor
            If _FocusForeColor <> Nothing Then
                TxtDisplay.ForeColor = _FocusForeColor
            End If
            'Border
            Panel.BackColor = _FocusColor
            Panel.Padding = New Padding(2)

        ElseIf FocusColorStyle = FocusColorStyleEnum.Underline Then
            'Text Background
            TxtDisplay.BackColor = Color.White
            'ForeColor
            If _FocusForeColor <> Nothing Then
                TxtDisplay.ForeColor = _FocusForeColor
            End If
            'Border
            Panel.BackColor = _FocusColor
            If TxtDisplay.Multiline Then
                Panel.Padding = New Padding(0, 0, 0, 4)
            Else
                Panel.Padding = New Padding(0)
            End If

        ElseIf FocusColorStyle = FocusColorStyleEnum.None Then
            'Text Background
            TxtDisplay.BackColor = Color.White
            'ForeColor
            If _FocusForeColor <> Nothing Then
                TxtDisplay.ForeColor = _FocusForeColor
            End If
            'Border
            Panel.BackColor = Color.White
            Panel.Padding = New Padding(2)
        ElseIf FocusColorStyle = FocusColorStyleEnum.FullFill Then
            'Text Background
            TxtDisplay.BackColor = _FocusColor
            'ForeColor
            If _FocusForeColor <> Nothing Then
                TxtDisplay.ForeColor = _FocusForeColor
            End If
            'Border
            Panel.BackColor = _FocusColor
            Panel.Padding = New Padding(0)
        End If

    End Sub
#End Region

#Region "LostFocus"
    Private Sub TxtDisplay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.LostFocus
        RaiseEvent LostFocus(sender, e)

        ' Writes back exactly what GotFocus saved, which undoes any color or padding change made
        ' while focused.
        TxtDisplay.BackColor = _LostPrimaryFocusColor
        TxtDisplay.ForeColor = _LostPrimaryFocusForeColor
        Panel.BackColor = _LostPanelFocusColor
        Panel.Padding = _LostFocusPadding

    End Sub
#End Region

#Region "Validating"

    Private Sub TxtDisplay_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.Validated
        RaiseEvent Validated(sender, e)
    End Sub

    Private Sub TxtDisplay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDisplay.Validating
        RaiseEvent Validating(sender, e)
    End Sub

#End Region

#Region "Drag-Drop"
    Private Sub TxtDisplay_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TxtDisplay.DragDrop
        RaiseEvent DragDrop(sender, e)

        ' Only dropped files are read, and only the first dropped path is used.
        If _ImageDragDrop AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Try
                ' The FileDrop data is an array of path strings; its first entry is loaded, and
                ' the Using block disposes the image after the copy is made.
                Using Image As Image = Image.FromFile(CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString)
                    ' A copy of the image goes through the clipboard, so the user's clipboard
                    ' content is replaced and the file is released at once. Paste then inserts the
                    ' image at the current selection.
                    Clipboard.SetImage(New Bitmap(Image))

                    ' Paste reads the clipboard set just above; other failures, such as a missing
                    ' file or an unavailable clipboard, are not caught here and propagate.
                    TxtDisplay.Paste()
                End Using
            Catch ex As OutOfMemoryException
                ' Image.FromFile throws this for a file that is not an image, which inserts nothing.
            End Try
        End If
    End Sub

#End Region

#Region "HideCaret"

    ''' <summary>
    ''' Each of these handlers repeats the same check, so the caret is hidden again after any key,
    ''' mouse, scroll or selection activity while ReadOnlyText is True.
    ''' </summary>
    Private Sub TxtDisplay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDisplay.KeyUp
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.SelectionChanged
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.MouseEnter
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseClick
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseDoubleClick
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseUp
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseDown
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseMove
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDisplay.MouseWheel
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.MouseHover
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.MouseCaptureChanged
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_HScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.HScroll
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

    Private Sub TxtDisplay_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisplay.VScroll
        If ReadOnlyText Then
            HideCaret(TxtDisplay.Handle)
        End If
    End Sub

#End Region

#Region "ShowFocus"

    Private Sub LblHint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblHint.Click
        ' Clicking the hint moves focus to TxtDisplay, which runs the focus styling and lets
        ' typing start.
        TxtDisplay.Focus()
    End Sub

#End Region

#End Region

End Class
