' Builds a composite button from a primary button, a narrow stripe and an optional drop-down arrow
' button, and passes most appearance properties straight through to the primary button. Click,
' focus, hover, paint and size events of the inner buttons are raised again as the control's own
' events, and the stripe forwards its clicks to the primary click handler. The DropDown mode
' decides what opens the shared ContextMenuStrip: a click or hover on either the primary button or
' the arrow button. Each opening first runs SetDropDownContext to copy colours and font and to
' size the menu, then shows it just below the control.
Imports System.ComponentModel

<DefaultEvent("Click")> _
Public Class PsButton

#Region "Declaration"

    ''' <summary>
    ''' Public field read by BtnPrimary_SizeChanged; setting it directly skips the stripe resize
    ''' that the StripeAutoWidth property starts.
    ''' </summary>
    Public _StripeAutoWidth As Boolean
    ''' <summary>
    ''' Public field; writing it directly changes whether Click is raised but skips SetClickable, so
    ''' the text keeps its colour.
    ''' </summary>
    Public _Clickable As Boolean = True
    ''' <summary>
    ''' Chooses which input opens the drop-down menu; every click and hover handler reads it.
    ''' </summary>
    Private _DropDown As DropDownEnum = DropDownEnum.None 'Default
    ''' <summary>
    ''' Stays Color.Empty until FocusColor is set, and the focus handlers do nothing while it is
    ''' empty.
    ''' </summary>
    Private _FocusColor As Color
    ''' <summary>
    ''' Back colour saved when focus arrives and put back when focus leaves.
    ''' </summary>
    Private _LostFocusColor As Color
    ''' <summary>
    ''' Text colour saved when the control is made unclickable.
    ''' </summary>
    Private _ForeColor As Color
    Private _DropDownStyle As DropDownStyleEnum = DropDownStyleEnum.Circle

#End Region

#Region "DropDownStyleEnum"

    ''' <summary>
    ''' Selects the arrow image for the drop-down button; None clears the image.
    ''' </summary>
    Public Enum DropDownStyleEnum
        None
        Normal
        Circle
        NormalBlack
        CircleBlack
    End Enum

#End Region

#Region "DropDownEnum"

    ''' <summary>
    ''' None and Primary hide the arrow button, while DropDown and DropDownMouseOver show it and
    ''' open the menu from it. Primary and PrimaryMouseOver open the menu from the primary button
    ''' instead.
    ''' </summary>
    Public Enum DropDownEnum
        None
        DropDown
        Primary
        DropDownMouseOver
        PrimaryMouseOver
    End Enum

#End Region

#Region "Properties - Override"

    ''' <summary>
    ''' Text is stored only on the inner primary button; the multiline editor lets the designer
    ''' enter line breaks.
    ''' </summary>
    <DefaultValue(""), Browsable(True), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
       Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), _
       GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overrides Property Text() As String
        Get
            Return Me.BtnPrimary.Text
        End Get
        Set(ByVal value As String)
            Me.BtnPrimary.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the base Font, so code that holds the control as a plain Control sets the
    ''' base font and not the primary button's font.
    ''' </summary>
    <DefaultValue(""), Browsable(True), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
   Overridable Overloads Property Font() As Font
        Get
            Return Me.BtnPrimary.Font
        End Get
        Set(ByVal value As Font)
            Me.BtnPrimary.Font = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the primary button's colour; SetClickable and SetDropDownContext both use
    ''' this value.
    ''' </summary>
    <DefaultValue(""), Browsable(True), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
   Public Overridable Overloads Property ForeColor() As Color
        Get
            Return Me.BtnPrimary.ForeColor
        End Get
        Set(ByVal value As Color)
            Me.BtnPrimary.ForeColor = value
        End Set
    End Property
    Public Property TextAlign() As ContentAlignment
        Get
            Return Me.BtnPrimary.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            Me.BtnPrimary.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Also sets the primary button's flat mouse-over colour, so hover shows the same colour that
    ''' the GotFocus handler paints as the control's back colour.
    ''' </summary>
    Public Property FocusColor() As Color
        Get
            Return _FocusColor
        End Get
        Set(ByVal Color As Color)
            _FocusColor = Color
            Me.BtnPrimary.FlatAppearance.MouseOverBackColor = _FocusColor
        End Set
    End Property

    Public Property ButtonImage() As Image
        Get
            Return Me.BtnPrimary.Image
        End Get
        Set(ByVal Image As Image)
            Me.BtnPrimary.Image = Image
        End Set
    End Property

    Public Property ButtonImageAlign() As ContentAlignment
        Get
            Return Me.BtnPrimary.ImageAlign
        End Get
        Set(ByVal Align As ContentAlignment)
            Me.BtnPrimary.ImageAlign = Align
        End Set
    End Property

    Public Property StripeVisible() As Boolean
        Get
            Return Me.BtnStripe.Visible
        End Get
        Set(ByVal Val As Boolean)
            Me.BtnStripe.Visible = Val
        End Set
    End Property

    Public Property StripeColor() As Color
        Get
            Return Me.BtnStripe.BackColor
        End Get
        Set(ByVal Color As Color)
            Me.BtnStripe.BackColor = Color
        End Set
    End Property

    ''' <summary>
    ''' Setting it runs the size handler at once, which also raises SizeChanged with Nothing as its
    ''' event data.
    ''' </summary>
    Public Property StripeAutoWidth() As Boolean
        Get
            Return _StripeAutoWidth
        End Get
        Set(ByVal Val As Boolean)
            _StripeAutoWidth = Val
            BtnPrimary_SizeChanged(Me, Nothing)
        End Set
    End Property

    Public Property StripeDock() As DockStyle
        Get
            Return Me.BtnStripe.Dock
        End Get
        Set(ByVal Val As DockStyle)
            Me.BtnStripe.Dock = Val
        End Set
    End Property

    Public Property Clickable() As Boolean
        Get
            Return _Clickable
        End Get
        Set(ByVal Val As Boolean)
            If _Clickable = Val Then Exit Property
            _Clickable = Val
            SetClickable()
        End Set
    End Property
    Public Sub SetClickable()
        If _Clickable = False Then
            ' Only the disabling branch saves the colour, and the enabling branch restores it. The
            ' Clickable setter calls this only when the value changes, so the two alternate.
            _ForeColor = Me.ForeColor
            Me.BtnPrimary.ForeColor = Color.DarkGray
        Else
            Me.BtnPrimary.ForeColor = _ForeColor
        End If
    End Sub
    <DefaultValue(""), Browsable(True), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
       Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), _
       GetType(System.Drawing.Design.UITypeEditor))> _
     Public Overridable Property UseCompatibleTextRendering() As Boolean
        Get
            Return Me.BtnPrimary.UseCompatibleTextRendering
        End Get
        Set(ByVal value As Boolean)
            Me.BtnPrimary.UseCompatibleTextRendering = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the mode immediately; assigning the same value again still runs SetDropDown.
    ''' </summary>
    Public Property DropDown() As DropDownEnum
        Get
            Return _DropDown
        End Get
        Set(ByVal Val As DropDownEnum)
            _DropDown = Val
            SetDropDown()
        End Set
    End Property
    ''' <summary>
    ''' PrimaryMouseOver matches no branch, so the arrow button keeps its current visibility and
    ''' width.
    ''' </summary>
    Private Sub SetDropDown()
        If _DropDown = DropDownEnum.None Then
            BtnDropDown.Visible = False
            Me.Invalidate()

        ElseIf _DropDown = DropDownEnum.DropDown OrElse _DropDown = DropDownEnum.DropDownMouseOver Then
            BtnDropDown.Visible = True
            ' Narrows the primary button by the arrow button's width, e.g. 120 and 20 leave 100.
            Me.BtnPrimary.Width -= Me.BtnDropDown.Width


        ElseIf _DropDown = DropDownEnum.Primary Then
            BtnDropDown.Visible = False
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Runs before each showing of the menu and copies the control's back colour, the primary font
    ''' and the fore colour, so the menu matches the button.
    ''' </summary>
    Private Sub SetDropDownContext()
        Me.DropDownMenu.BackColor = Me.BackColor
        Me.DropDownMenu.Font = Me.BtnPrimary.Font
        Me.DropDownMenu.ShowImageMargin = False
        Me.DropDownMenu.ForeColor = Me.ForeColor
        Me.DropDownMenu.AutoSize = True
        Me.DropDownMenu.DropShadowEnabled = False

        ' Makes the menu at least as wide as the control; AutoSize must be off for the width to
        ' hold.
        If Me.DropDownMenu.Width < Me.Width Then
            Me.DropDownMenu.AutoSize = False
            Me.DropDownMenu.Width = Me.Width
        End If

        ' Left-to-right items are stretched to the menu width and add their height; right-to-left
        ' items are hidden and add nothing.
        For i = 0 To Me.DropDownMenu.Items.Count - 1
            If Me.DropDownMenu.Items(i).RightToLeft = Windows.Forms.RightToLeft.No Then
                Me.DropDownMenu.Height += Me.DropDownMenu.Items(i).Height
                Me.DropDownMenu.Items(i).AutoSize = False
                Me.DropDownMenu.Items(i).Width = DropDownMenu.Width
            Else
                Me.DropDownMenu.Items(i).Visible = False
            End If
        Next

        ' Halves the summed height and adds 2; the Double result is rounded back to Integer, e.g.
        ' 50 becomes 27.
        Me.DropDownMenu.Height = Me.DropDownMenu.Height / 2 + 2
    End Sub

    Public Property DropDownStyle() As DropDownStyleEnum
        Get
            Return _DropDownStyle
        End Get
        Set(ByVal Val As DropDownStyleEnum)
            _DropDownStyle = Val
            SetDropDownStyle()
        End Set
    End Property
    ''' <summary>
    ''' Each style maps to one image from the project resources, and BtnDropDown.Image is replaced
    ''' on every assignment.
    ''' </summary>
    Private Sub SetDropDownStyle()
        If _DropDownStyle = DropDownStyleEnum.None Then
            BtnDropDown.Image = Nothing

        ElseIf _DropDownStyle = DropDownStyleEnum.Normal Then
            BtnDropDown.Image = My.Resources.Dropdown

        ElseIf _DropDownStyle = DropDownStyleEnum.Circle Then
            BtnDropDown.Image = My.Resources.Dropdown_Circle_

        ElseIf _DropDownStyle = DropDownStyleEnum.NormalBlack Then
            BtnDropDown.Image = My.Resources.DropdownBalckNormalPS

        ElseIf _DropDownStyle = DropDownStyleEnum.CircleBlack Then
            BtnDropDown.Image = My.Resources.DropdownBlackPS

        End If
    End Sub


    ''' <summary>
    ''' The drop-down menu doubles as the control's context menu, so assigning one here replaces the
    ''' menu that every handler opens.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return Me.DropDownMenu
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            Me.DropDownMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes DropDownStrip, which the shown code only stores and returns.
    ''' </summary>
    Public Property ToolStripMenuItem() As ToolStripMenuItem
        Get
            Return DropDownStrip
        End Get
        Set(ByVal value As ToolStripMenuItem)
            ' Items hidden with Visible = False are ignored without notice; Available reads that
            ' setting whether or not the item is shown now. A value of Nothing throws here.
            If value.Available = True Then
                DropDownStrip = value
            End If
        End Set
    End Property
#End Region

#Region "Click"
    <Browsable(True)> Public Event Click(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The menu still opens in Primary mode when Clickable is False, because only the event is
    ''' gated.
    ''' </summary>
    Private Sub BtnPrimary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.Click
        If _Clickable = True Then
            RaiseEvent Click(sender, e)
        End If
        If _DropDown = DropDownEnum.Primary Then
            SetDropDownContext()
            ' Coordinates are relative to the control: its left edge, one pixel below its bottom.
            Me.DropDownMenu.Show(Me, 0, Me.Height + 1)
        End If
    End Sub
#End Region

#Region "SizeChanged"
    <Browsable(True)> Public Event SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Stripe width follows the primary button when auto width is on, e.g. 130 / 26 gives 5;
    ''' otherwise it is a fixed 4 pixels.
    ''' </summary>
    Private Sub BtnPrimary_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.SizeChanged
        RaiseEvent SizeChanged(sender, e)
        If _StripeAutoWidth = True Then
            ' The division yields a Double that is rounded to Integer on assignment, e.g. 140 / 26
            ' = 5.38 becomes 5.
            Me.BtnStripe.Width = Me.BtnPrimary.Width / 26
        Else
            Me.BtnStripe.Width = 4
        End If
    End Sub
#End Region

#Region "GotFocus"
    <Browsable(True)> Public Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.GotFocus
        RaiseEvent GotFocus(sender, e)
        ' Comparing a Color with Nothing tests for Color.Empty, so nothing changes until
        ' FocusColor is set.
        If _FocusColor = Nothing Then Exit Sub
        ' Saved just before the swap so LostFocus can restore it.
        Me._LostFocusColor = Me.BackColor
        Me.BackColor = _FocusColor
    End Sub
#End Region

#Region "LostFocus"
    <Browsable(True)> Public Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.LostFocus
        RaiseEvent LostFocus(sender, e)
        ' The same check as in GotFocus, so a restore happens only after GotFocus has saved a
        ' colour.
        If Me._FocusColor = Nothing Then Exit Sub
        Me.BackColor = Me._LostFocusColor
    End Sub
#End Region

#Region "Paint"
    <Browsable(True)> Public Event Paint(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BtnPrimary.Paint
        ' Passes the PaintEventArgs on although the event is typed as EventArgs; handlers must
        ' cast it to reach Graphics.
        RaiseEvent Paint(sender, e)

        ' The rectangle is drawn only while the inner button holds focus.
        If BtnPrimary.Focused = True Then
            Dim rc As Rectangle = BtnPrimary.ClientRectangle
            ' Draws the focus rectangle 4 pixels inside the button, whatever part is repainted.
            rc.Inflate(-4, -4)
            ControlPaint.DrawFocusRectangle( _
             e.Graphics, rc, Color.Black, Color.Black)
        End If

    End Sub
#End Region

#Region "MouseHover"
    <Browsable(True)> Public Event MouseHover(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.MouseHover

        RaiseEvent MouseHover(sender, e)
        ' In this mode the menu is rebuilt and shown each time MouseHover fires.
        If _DropDown = DropDownEnum.PrimaryMouseOver Then
            SetDropDownContext()
            Me.DropDownMenu.Show(Me, 0, Me.Height + 1)
        End If
    End Sub
#End Region

#Region "MouseLeave"
    <Browsable(True)> Public Event MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.MouseLeave

        RaiseEvent MouseLeave(sender, e)
        If _DropDown = DropDownEnum.PrimaryMouseOver Then
            ' The menu closes as the pointer leaves the primary button, unless it moves onto the
            ' menu or the 1-pixel gap above it.
            Dim rc As Rectangle = Me.DropDownMenu.Bounds
            rc.Inflate(0, 1)
            ' MousePosition is in screen coordinates, like the Bounds of a shown menu, which is a
            ' top-level window.
            If Not rc.Contains(MousePosition) Then Me.DropDownMenu.Hide()
        End If
    End Sub
#End Region

#Region "DoubleClick"
    <Browsable(True)> Public Event DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BtnPrimary_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrimary.DoubleClick
        ' Only raised again; no drop-down behaviour is tied to double clicks.
        RaiseEvent DoubleClick(sender, e)

    End Sub
#End Region


#Region "BtnDropDown"

    ''' <summary>
    ''' Draws the same 4-pixel inset focus rectangle as the primary button, but raises no Paint
    ''' event.
    ''' </summary>
    Private Sub BtnDropDown_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BtnDropDown.Paint
        If BtnDropDown.Focused = True Then
            Dim rc As Rectangle = BtnDropDown.ClientRectangle
            rc.Inflate(-4, -4)
            ControlPaint.DrawFocusRectangle( _
             e.Graphics, rc, Color.Black, Color.Black)
        End If
    End Sub

    Private Sub BtnDropDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDropDown.Click
        ' Only DropDown mode opens the menu on a click; DropDownMouseOver waits for a hover.
        If _DropDown = DropDownEnum.DropDown Then
            SetDropDownContext()
            Me.DropDownMenu.Show(Me, 0, Me.Height + 1)
        End If
    End Sub


    Private Sub BtnDropDown_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDropDown.MouseHover
        If _DropDown = DropDownEnum.DropDownMouseOver Then
            SetDropDownContext()
            Me.DropDownMenu.Show(Me, 0, Me.Height + 1)
        End If
    End Sub

    Private Sub BtnStripe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStripe.Click
        ' Forwards with the control itself as sender, so Click handlers see Me and not the stripe,
        ' and Clickable and Primary mode apply to stripe clicks too.
        Me.BtnPrimary_Click(Me, e)
    End Sub
#End Region

End Class
