''' <summary>
''' The library's example: one form with one of each control, set up so that each job can be tried
''' by hand.
''' </summary>
Module Program
    Sub Main()
        ' Visual styles are switched on before the form is built; Application.Run then shows the
        ' form and keeps its message loop going until it closes.
        Application.EnableVisualStyles()
        Application.Run(New ExampleForm())
    End Sub
End Module

Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets PayButton_Click below bind through its Handles clause; the focus colour is
    ''' what the button takes while its primary part holds focus.
    ''' </summary>
    Private WithEvents PayButton As New NorraRa.PsButton With {.Text = "Pay", .FocusColor = Color.SteelBlue}
    Private Amount As New NorraRa.PsLabel With {.Text = "0.00", .RupeeText = "Rs"}
    Private Question As New NorraRa.PsQnsAns With {.Size = New Size(400, 200), .QuestionText = "Which colour is the sky?",
        .Answer1Text = "Blue", .Answer2Text = "Green", .Answer3Text = "Red", .Answer4Text = "Black", .AnswerResult = ""}
    Private Notes As New NorraRa.PsRichTextBox With {.Width = 400, .Hint = "Notes", .EnterKey = True, .ImageAllowDrop = True}
    Private Fruit As New NorraRa.ValbeTra With {.Width = 200, .Hint = "Fruit (Select)", .CheckCombo = True,
        .AutoCompleteMode = AutoCompleteMode.Suggest, .AutoCompleteSource = AutoCompleteSource.CustomSource}
    ''' <summary>
    ''' A plain box to move focus to, so what happens on leaving Notes or Fruit can be tried.
    ''' </summary>
    Private Plain As New TextBox()

    Public Sub New()
        Text = "NorraRa example"
        ClientSize = New Size(440, 520)
        Dim PayMenu As New ContextMenuStrip()
        For Each Item In {"Cash", "Card", "Cheque"}
            ' Mono reads an item's RightToLeft as Inherit, which the button's menu hides; Windows reads No.
            PayMenu.Items.Add(New ToolStripMenuItem(Item) With {.RightToLeft = RightToLeft.No})
        Next
        PayButton.ContextMenuStrip = PayMenu
        PayButton.DropDown = NorraRa.PsButton.DropDownEnum.DropDown
        Fruit.AutoCompleteCustomSource.AddRange({"Apple", "Banana", "Cherry"})
        Dim Panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        Panel.Controls.AddRange({PayButton, Amount, Question, Notes, Fruit, Plain})
        Controls.Add(Panel)
    End Sub

    Private Sub PayButton_Click(sender As Object, e As EventArgs) Handles PayButton.Click
        ' Val reads the leading number of the caption, so "12.50" becomes 12.5, plus one gives
        ' 13.5, shown as "13.50"; each click adds one.
        Amount.Text = (Val(Amount.Text) + 1).ToString("0.00")
    End Sub
End Class
