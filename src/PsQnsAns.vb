''' <summary>
''' A question card with a question label, four answer choices and a result label, each exposed as a
''' text property. Selecting a choice writes its number into the result label, so AnswerResult reads
''' back the last selection as "1" to "4".
''' </summary>
Public Class PsQnsAns
    Public Property QuestionText() As String
        Get
            Return LblQns.Text
        End Get
        Set(value As String)
            LblQns.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this only changes the label, not which choice is checked, and the next selection
    ''' overwrites it.
    ''' </summary>
    Public Property AnswerResult() As String
        Get
            Return LblAns.Text
        End Get
        Set(value As String)
            LblAns.Text = value
        End Set
    End Property

    Public Property Answer1Text() As String
        Get
            Return RbAns1.Text
        End Get
        Set(value As String)
            RbAns1.Text = value
        End Set
    End Property

    Public Property Answer2Text() As String
        Get
            Return RbAns2.Text
        End Get
        Set(value As String)
            RbAns2.Text = value
        End Set
    End Property

    Public Property Answer3Text() As String
        Get
            Return RbAns3.Text
        End Get
        Set(value As String)
            RbAns3.Text = value
        End Set
    End Property

    Public Property Answer4Text() As String
        Get
            Return RbAns4.Text
        End Get
        Set(value As String)
            RbAns4.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Unchecking also fires this handler, but every call re-reads all four buttons. Moving from
    ''' choice 1 to choice 3 therefore ends with "3", and if no button is checked the label keeps
    ''' its old value.
    ''' </summary>
    Private Sub RbAns_CheckedChanged(sender As Object, e As EventArgs) Handles RbAns1.CheckedChanged, RbAns2.CheckedChanged, RbAns3.CheckedChanged, RbAns4.CheckedChanged
        If RbAns1.Checked Then
            LblAns.Text = "1"
        ElseIf RbAns2.Checked Then
            LblAns.Text = "2"
        ElseIf RbAns3.Checked Then
            LblAns.Text = "3"
        ElseIf RbAns4.Checked Then
            LblAns.Text = "4"
        End If
    End Sub
End Class
