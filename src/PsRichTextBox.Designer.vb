<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsRichTextBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel = New System.Windows.Forms.Panel
        Me.LblHint = New System.Windows.Forms.Label
        Me.BtnOk = New System.Windows.Forms.Button
        Me.TxtDisplay = New System.Windows.Forms.RichTextBox
        Me.LblDisplay = New System.Windows.Forms.Label
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.Transparent
        Me.Panel.Controls.Add(Me.LblHint)
        Me.Panel.Controls.Add(Me.BtnOk)
        Me.Panel.Controls.Add(Me.TxtDisplay)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel.Location = New System.Drawing.Point(0, 20)
        Me.Panel.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel.Name = "Panel"
        Me.Panel.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel.Size = New System.Drawing.Size(120, 22)
        Me.Panel.TabIndex = 0
        '
        'LblHint
        '
        Me.LblHint.AutoSize = True
        Me.LblHint.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHint.ForeColor = System.Drawing.Color.DimGray
        Me.LblHint.Location = New System.Drawing.Point(7, 3)
        Me.LblHint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblHint.Name = "LblHint"
        Me.LblHint.Size = New System.Drawing.Size(31, 17)
        Me.LblHint.TabIndex = 1
        Me.LblHint.Text = "Hint"
        '
        'BtnOk
        '
        Me.BtnOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnOk.FlatAppearance.BorderSize = 0
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOk.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOk.Location = New System.Drawing.Point(68, 2)
        Me.BtnOk.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(50, 18)
        Me.BtnOk.TabIndex = 2
        Me.BtnOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnOk.UseVisualStyleBackColor = True
        Me.BtnOk.Visible = False
        '
        'TxtDisplay
        '
        Me.TxtDisplay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDisplay.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisplay.ForeColor = System.Drawing.Color.Black
        Me.TxtDisplay.Location = New System.Drawing.Point(2, 2)
        Me.TxtDisplay.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtDisplay.Name = "TxtDisplay"
        Me.TxtDisplay.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.TxtDisplay.Size = New System.Drawing.Size(116, 18)
        Me.TxtDisplay.TabIndex = 0
        Me.TxtDisplay.Text = ""
        '
        'LblDisplay
        '
        Me.LblDisplay.AutoSize = True
        Me.LblDisplay.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisplay.ForeColor = System.Drawing.Color.Black
        Me.LblDisplay.Location = New System.Drawing.Point(0, 0)
        Me.LblDisplay.Name = "LblDisplay"
        Me.LblDisplay.Size = New System.Drawing.Size(66, 17)
        Me.LblDisplay.TabIndex = 1
        Me.LblDisplay.Text = "AutoLabel"
        '
        'PsRichTextBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.LblDisplay)
        Me.Controls.Add(Me.Panel)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "PsRichTextBox"
        Me.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.Size = New System.Drawing.Size(120, 42)
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents LblHint As System.Windows.Forms.Label
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents TxtDisplay As System.Windows.Forms.RichTextBox
    Friend WithEvents LblDisplay As System.Windows.Forms.Label

End Class
