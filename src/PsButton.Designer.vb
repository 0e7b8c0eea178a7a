<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsButton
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
        Me.components = New System.ComponentModel.Container
        Me.BtnPrimary = New System.Windows.Forms.Button
        Me.BtnStripe = New System.Windows.Forms.Button
        Me.DropDownMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DropDownStrip = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnDropDown = New System.Windows.Forms.Button
        Me.DropDownMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnPrimary
        '
        Me.BtnPrimary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPrimary.FlatAppearance.BorderSize = 0
        Me.BtnPrimary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPrimary.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.BtnPrimary.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPrimary.Location = New System.Drawing.Point(4, 0)
        Me.BtnPrimary.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnPrimary.Name = "BtnPrimary"
        Me.BtnPrimary.Size = New System.Drawing.Size(74, 35)
        Me.BtnPrimary.TabIndex = 1
        Me.BtnPrimary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrimary.UseVisualStyleBackColor = True
        '
        'BtnStripe
        '
        Me.BtnStripe.BackColor = System.Drawing.Color.Black
        Me.BtnStripe.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnStripe.FlatAppearance.BorderSize = 0
        Me.BtnStripe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnStripe.Location = New System.Drawing.Point(0, 0)
        Me.BtnStripe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnStripe.Name = "BtnStripe"
        Me.BtnStripe.Size = New System.Drawing.Size(4, 35)
        Me.BtnStripe.TabIndex = 0
        Me.BtnStripe.TabStop = False
        Me.BtnStripe.UseVisualStyleBackColor = False
        '
        'DropDownMenu
        '
        Me.DropDownMenu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DropDownMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownStrip})
        Me.DropDownMenu.Name = "DropDownList"
        Me.DropDownMenu.ShowImageMargin = False
        Me.DropDownMenu.Size = New System.Drawing.Size(92, 30)
        '
        'DropDownStrip
        '
        Me.DropDownStrip.Name = "DropDownStrip"
        Me.DropDownStrip.Size = New System.Drawing.Size(91, 26)
        Me.DropDownStrip.Text = "Hello"
        Me.DropDownStrip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnDropDown
        '
        Me.BtnDropDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnDropDown.FlatAppearance.BorderSize = 0
        Me.BtnDropDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDropDown.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDropDown.Image = My.Resources.Resources.DropdownBlackPS
        Me.BtnDropDown.Location = New System.Drawing.Point(78, 0)
        Me.BtnDropDown.Name = "BtnDropDown"
        Me.BtnDropDown.Size = New System.Drawing.Size(26, 35)
        Me.BtnDropDown.TabIndex = 2
        Me.BtnDropDown.UseVisualStyleBackColor = True
        Me.BtnDropDown.Visible = False
        '
        'PsButton
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ContextMenuStrip = Me.DropDownMenu
        Me.Controls.Add(Me.BtnPrimary)
        Me.Controls.Add(Me.BtnDropDown)
        Me.Controls.Add(Me.BtnStripe)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "PsButton"
        Me.Size = New System.Drawing.Size(104, 35)
        Me.DropDownMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnPrimary As System.Windows.Forms.Button
    Friend WithEvents BtnStripe As System.Windows.Forms.Button
    Friend WithEvents BtnDropDown As System.Windows.Forms.Button
    Friend WithEvents DropDownMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DropDownStrip As System.Windows.Forms.ToolStripMenuItem

End Class
