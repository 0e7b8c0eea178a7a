<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsLabel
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
        Me.LblRupee = New System.Windows.Forms.Label
        Me.LblDisplay = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LblRupee
        '
        Me.LblRupee.AutoSize = True
        Me.LblRupee.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblRupee.Font = New System.Drawing.Font("Rupee Foradian", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRupee.ForeColor = System.Drawing.Color.Black
        Me.LblRupee.Location = New System.Drawing.Point(0, 0)
        Me.LblRupee.Margin = New System.Windows.Forms.Padding(0)
        Me.LblRupee.Name = "LblRupee"
        Me.LblRupee.Size = New System.Drawing.Size(21, 22)
        Me.LblRupee.TabIndex = 0
        Me.LblRupee.Text = "`"
        '
        'LblDisplay
        '
        Me.LblDisplay.AutoSize = True
        Me.LblDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDisplay.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisplay.ForeColor = System.Drawing.Color.Black
        Me.LblDisplay.Location = New System.Drawing.Point(21, 0)
        Me.LblDisplay.Margin = New System.Windows.Forms.Padding(0)
        Me.LblDisplay.Name = "LblDisplay"
        Me.LblDisplay.Size = New System.Drawing.Size(41, 21)
        Me.LblDisplay.TabIndex = 1
        Me.LblDisplay.Text = "0.00"
        '
        'PsLabel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.LblDisplay)
        Me.Controls.Add(Me.LblRupee)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "PsLabel"
        Me.Size = New System.Drawing.Size(62, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblRupee As System.Windows.Forms.Label
    Friend WithEvents LblDisplay As System.Windows.Forms.Label

End Class
