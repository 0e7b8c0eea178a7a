Imports System.Reflection

''' <summary>
''' Puts controls on a shown form, as a host program does, and reaches what a window would raise.
''' </summary>
Module FormHost
    ''' <summary>
    ''' Shows a form that holds the controls one under another, in this tab order.
    ''' </summary>
    Function Host(ParamArray Controls As Control()) As Form
        Dim Form As New Form With {.Height = 700}
        Dim Top = 0
        For Each Item In Controls
            Item.Top = Top
            Top += Item.Height + 8
            Form.Controls.Add(Item)
        Next
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>
    ''' Calls a control's protected On… method, as its window does on a key, a pointer or a drop.
    ''' </summary>
    Sub Raise(Target As Control, Method As String, e As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, {e})
    End Sub

    ''' <summary>
    ''' Types one character into a box and gives back what its KeyPress handlers let through.
    ''' </summary>
    Function Typed(Box As Control, Key As Char) As Char
        Dim e As New KeyPressEventArgs(Key)
        Raise(Box, "OnKeyPress", e)
        Return e.KeyChar
    End Function

    ''' <summary>
    ''' An inner part of a control that is reached late bound.
    ''' </summary>
    Function Part(Owner As Control, Name As String) As Control
        Return Owner.GetType().GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Owner)
    End Function

    ''' <summary>
    ''' Runs the action, closes the message box that it opens, and gives back that box's text, or
    ''' Nothing when none opened.
    ''' </summary>
    Function MessageDuring(Action As Action) As String
        Dim Shown As String = Nothing
        Using Timer As New Timer With {.Interval = 100}
            AddHandler Timer.Tick,
                Sub()
                    For Each Open As Form In Application.OpenForms
                        If Open.GetType().Name = "MessageBoxForm" Then
                            ' Mono's message box keeps its text in this field.
                            Shown = Open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Open)
                            Open.Close()
                            Exit For
                        End If
                    Next
                End Sub
            Timer.Start()
            Action()
        End Using
        Return Shown
    End Function
End Module
