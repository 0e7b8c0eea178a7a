' A composite label that keeps its display text and a separate rupee marker in two inner labels.
' The overridden Text, Font and ForeColor members store nothing themselves: they read and write
' the main inner label. The Rupee properties do the same for the marker label, and text changes on
' the main label are re-raised from this control.
Imports System.ComponentModel

Public Class PsLabel
    <DefaultValue("")>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text() As String
        Get
            ' Reading from the inner label means that a value set on that label directly is also
            ' what callers and the designer see.
            Return LblDisplay.Text
        End Get
        Set(value As String)
            LblDisplay.Text = value
        End Set
    End Property

    <DefaultValue("")>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return LblDisplay.Font
        End Get
        Set(value As System.Drawing.Font)
            LblDisplay.Font = value
        End Set
    End Property

    <DefaultValue("")>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return LblDisplay.ForeColor
        End Get
        Set(value As System.Drawing.Color)
            LblDisplay.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' The marker members pass straight through to the second label and leave the main text
    ''' untouched.
    ''' </summary>
    Public Property RupeeText() As String
        Get
            Return LblRupee.Text
        End Get
        Set(value As String)
            LblRupee.Text = value
        End Set
    End Property


    Public Property RupeeFont() As System.Drawing.Font
        Get
            Return LblRupee.Font
        End Get
        Set(value As System.Drawing.Font)
            LblRupee.Font = value
        End Set
    End Property

    Public Property RupeeForeColor() As System.Drawing.Color
        Get
            Return LblRupee.ForeColor
        End Get
        Set(value As System.Drawing.Color)
            LblRupee.ForeColor = value
        End Set
    End Property

    <Browsable(True)>
    Public Event TextChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Handlers receive the inner label as sender, not this control, because the original sender is
    ''' forwarded unchanged.
    ''' </summary>
    Private Sub LblDisplay_TextChanged(sender As Object, e As EventArgs) Handles LblDisplay.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub
End Class
