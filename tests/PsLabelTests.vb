''' <summary>
''' Checks that PsLabel hands its amount and sign settings to the inner LblDisplay and LblRupee
''' labels, widens for a long amount and returns to its first width for a short one, and raises
''' TextChanged from the inner label. PsQnsAnsTests, further down, checks that the checked option's
''' number lands in AnswerResult.
''' </summary>
Public Class PsLabelTests
    <Fact>
    Public Sub L1_AmountAndSignSizeTheControl()
        Dim Sign As New Font(FontFamily.GenericSerif, 16)
        Dim Amount As New PsLabel With {.Text = "1", .ForeColor = Color.Red, .RupeeText = "Rs", .RupeeFont = Sign, .RupeeForeColor = Color.Green}
        Using Host(Amount)
            Assert.Equal({"1", "Rs", Sign, Color.Red, Color.Green}, {Amount.LblDisplay.Text, Amount.LblRupee.Text, Amount.LblRupee.Font, Amount.LblDisplay.ForeColor, Amount.LblRupee.ForeColor})
            Dim Narrow = Amount.Width
            Amount.Text = "123456789.00"
            Assert.True(Amount.Width > Narrow)
            Amount.Text = "1"
            Assert.Equal(Narrow, Amount.Width)
        End Using
    End Sub

    <Fact>
    Public Sub L2_TextChangedFollowsTheAmount()
        Dim Amount As New PsLabel()
        Dim Seen As New List(Of Object)
        ' The sender recorded is the inner LblDisplay, not the PsLabel itself.
        AddHandler Amount.TextChanged, Sub(Sender, e) Seen.Add(Sender)
        Using Host(Amount)
            Amount.Text = "5.00"
            Assert.Equal({Amount.LblDisplay}, Seen)
        End Using
    End Sub
End Class

Public Class PsQnsAnsTests
    <Fact>
    Public Sub Q1_TheCheckedOptionWritesItsNumber()
        Dim Question As New PsQnsAns With {.QuestionText = "Sky?", .Answer1Text = "Blue", .Answer2Text = "Green", .Answer3Text = "Red", .Answer4Text = "Black"}
        Using Host(Question)
            Assert.Equal({"Sky?", "Blue", "Green", "Red", "Black"}, {Question.LblQns.Text, Question.RbAns1.Text, Question.RbAns2.Text, Question.RbAns3.Text, Question.RbAns4.Text})
            Question.RbAns2.Checked = True
            Assert.Equal("2", Question.AnswerResult)
            Question.RbAns4.Checked = True
            ' The four options act as one group, so checking the fourth clears the second.
            Assert.False(Question.RbAns2.Checked)
            Assert.Equal("4", Question.AnswerResult)
            Question.AnswerResult = "none"
            ' AnswerResult is shown as set, even when it is no option number.
            Assert.Equal("none", Question.LblAns.Text)
        End Using
    End Sub
End Class
