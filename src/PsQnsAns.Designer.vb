<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsQnsAns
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
        Me.PanelMain = New System.Windows.Forms.TableLayoutPanel
        Me.PanelOptions = New System.Windows.Forms.TableLayoutPanel
        Me.RbAns4 = New System.Windows.Forms.RadioButton
        Me.RbAns3 = New System.Windows.Forms.RadioButton
        Me.RbAns2 = New System.Windows.Forms.RadioButton
        Me.RbAns1 = New System.Windows.Forms.RadioButton
        Me.PanelQns = New System.Windows.Forms.Panel
        Me.LblAns = New System.Windows.Forms.Label
        Me.LblQns = New System.Windows.Forms.Label
        Me.RbAns5 = New System.Windows.Forms.RadioButton
        Me.PanelMain.SuspendLayout()
        Me.PanelOptions.SuspendLayout()
        Me.PanelQns.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.ColumnCount = 1
        Me.PanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelMain.Controls.Add(Me.PanelOptions, 0, 1)
        Me.PanelMain.Controls.Add(Me.PanelQns, 0, 0)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.RowCount = 2
        Me.PanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 42.5!))
        Me.PanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 57.5!))
        Me.PanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelMain.Size = New System.Drawing.Size(730, 301)
        Me.PanelMain.TabIndex = 11
        '
        'PanelOptions
        '
        Me.PanelOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelOptions.ColumnCount = 1
        Me.PanelOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelOptions.Controls.Add(Me.RbAns5, 0, 4)
        Me.PanelOptions.Controls.Add(Me.RbAns1, 0, 0)
        Me.PanelOptions.Controls.Add(Me.RbAns2, 0, 1)
        Me.PanelOptions.Controls.Add(Me.RbAns3, 0, 2)
        Me.PanelOptions.Controls.Add(Me.RbAns4, 0, 3)
        Me.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOptions.Location = New System.Drawing.Point(3, 130)
        Me.PanelOptions.Name = "PanelOptions"
        Me.PanelOptions.RowCount = 5
        Me.PanelOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PanelOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PanelOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PanelOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PanelOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PanelOptions.Size = New System.Drawing.Size(724, 168)
        Me.PanelOptions.TabIndex = 0
        '
        'RbAns4
        '
        Me.RbAns4.AutoSize = True
        Me.RbAns4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RbAns4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RbAns4.Location = New System.Drawing.Point(3, 72)
        Me.RbAns4.Name = "RbAns4"
        Me.RbAns4.Size = New System.Drawing.Size(718, 17)
        Me.RbAns4.TabIndex = 3
        Me.RbAns4.TabStop = True
        Me.RbAns4.Text = "RbAns4"
        Me.RbAns4.UseVisualStyleBackColor = True
        '
        'RbAns3
        '
        Me.RbAns3.AutoSize = True
        Me.RbAns3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RbAns3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RbAns3.Location = New System.Drawing.Point(3, 49)
        Me.RbAns3.Name = "RbAns3"
        Me.RbAns3.Size = New System.Drawing.Size(718, 17)
        Me.RbAns3.TabIndex = 2
        Me.RbAns3.TabStop = True
        Me.RbAns3.Text = "RbAns3"
        Me.RbAns3.UseVisualStyleBackColor = True
        '
        'RbAns2
        '
        Me.RbAns2.AutoSize = True
        Me.RbAns2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RbAns2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RbAns2.Location = New System.Drawing.Point(3, 26)
        Me.RbAns2.Name = "RbAns2"
        Me.RbAns2.Size = New System.Drawing.Size(718, 17)
        Me.RbAns2.TabIndex = 1
        Me.RbAns2.TabStop = True
        Me.RbAns2.Text = "RbAns2"
        Me.RbAns2.UseVisualStyleBackColor = True
        '
        'RbAns1
        '
        Me.RbAns1.AutoSize = True
        Me.RbAns1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RbAns1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RbAns1.Location = New System.Drawing.Point(3, 3)
        Me.RbAns1.Name = "RbAns1"
        Me.RbAns1.Size = New System.Drawing.Size(718, 17)
        Me.RbAns1.TabIndex = 0
        Me.RbAns1.TabStop = True
        Me.RbAns1.Text = "RbAns1"
        Me.RbAns1.UseVisualStyleBackColor = True
        '
        'PanelQns
        '
        Me.PanelQns.AutoSize = True
        Me.PanelQns.Controls.Add(Me.LblAns)
        Me.PanelQns.Controls.Add(Me.LblQns)
        Me.PanelQns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelQns.Location = New System.Drawing.Point(3, 3)
        Me.PanelQns.Name = "PanelQns"
        Me.PanelQns.Size = New System.Drawing.Size(724, 121)
        Me.PanelQns.TabIndex = 1
        '
        'LblAns
        '
        Me.LblAns.AutoSize = True
        Me.LblAns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblAns.Location = New System.Drawing.Point(0, 103)
        Me.LblAns.Name = "LblAns"
        Me.LblAns.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.LblAns.Size = New System.Drawing.Size(42, 18)
        Me.LblAns.TabIndex = 3
        Me.LblAns.Text = "Answer"
        '
        'LblQns
        '
        Me.LblQns.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblQns.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblQns.Location = New System.Drawing.Point(0, 0)
        Me.LblQns.Name = "LblQns"
        Me.LblQns.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.LblQns.Size = New System.Drawing.Size(724, 24)
        Me.LblQns.TabIndex = 2
        Me.LblQns.Text = "Question"
        '
        'RbAns5
        '
        Me.RbAns5.AutoSize = True
        Me.RbAns5.Dock = System.Windows.Forms.DockStyle.Top
        Me.RbAns5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RbAns5.Location = New System.Drawing.Point(3, 95)
        Me.RbAns5.Name = "RbAns5"
        Me.RbAns5.Size = New System.Drawing.Size(718, 17)
        Me.RbAns5.TabIndex = 4
        Me.RbAns5.TabStop = True
        Me.RbAns5.Text = "RbAns5"
        Me.RbAns5.UseVisualStyleBackColor = True
        '
        'PsQnsAns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "PsQnsAns"
        Me.Size = New System.Drawing.Size(730, 301)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelOptions.ResumeLayout(False)
        Me.PanelOptions.PerformLayout()
        Me.PanelQns.ResumeLayout(False)
        Me.PanelQns.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RbAns1 As System.Windows.Forms.RadioButton
    Friend WithEvents RbAns2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbAns4 As System.Windows.Forms.RadioButton
    Friend WithEvents RbAns3 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelQns As System.Windows.Forms.Panel
    Friend WithEvents LblAns As System.Windows.Forms.Label
    Friend WithEvents LblQns As System.Windows.Forms.Label
    Friend WithEvents RbAns5 As System.Windows.Forms.RadioButton

End Class
