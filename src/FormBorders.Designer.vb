<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBorders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelBorderLeft = New System.Windows.Forms.Label()
        Me.TextBoxBorderLeft = New System.Windows.Forms.TextBox()
        Me.LabelBorderTop = New System.Windows.Forms.Label()
        Me.TextBoxBorderTop = New System.Windows.Forms.TextBox()
        Me.LabelBorderRight = New System.Windows.Forms.Label()
        Me.TextBoxBorderRight = New System.Windows.Forms.TextBox()
        Me.LabelBorderBottom = New System.Windows.Forms.Label()
        Me.TextBoxBorderBottom = New System.Windows.Forms.TextBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelBorderLeft
        '
        Me.LabelBorderLeft.Location = New System.Drawing.Point(12, 15)
        Me.LabelBorderLeft.Name = "LabelBorderLeft"
        Me.LabelBorderLeft.Size = New System.Drawing.Size(90, 13)
        Me.LabelBorderLeft.TabIndex = 0
        Me.LabelBorderLeft.Text = "Left"
        '
        'TextBoxBorderLeft
        '
        Me.TextBoxBorderLeft.Location = New System.Drawing.Point(110, 12)
        Me.TextBoxBorderLeft.Name = "TextBoxBorderLeft"
        Me.TextBoxBorderLeft.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxBorderLeft.TabIndex = 1
        '
        'LabelBorderTop
        '
        Me.LabelBorderTop.Location = New System.Drawing.Point(12, 41)
        Me.LabelBorderTop.Name = "LabelBorderTop"
        Me.LabelBorderTop.Size = New System.Drawing.Size(90, 13)
        Me.LabelBorderTop.TabIndex = 2
        Me.LabelBorderTop.Text = "Top"
        '
        'TextBoxBorderTop
        '
        Me.TextBoxBorderTop.Location = New System.Drawing.Point(110, 38)
        Me.TextBoxBorderTop.Name = "TextBoxBorderTop"
        Me.TextBoxBorderTop.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxBorderTop.TabIndex = 3
        '
        'LabelBorderRight
        '
        Me.LabelBorderRight.Location = New System.Drawing.Point(12, 67)
        Me.LabelBorderRight.Name = "LabelBorderRight"
        Me.LabelBorderRight.Size = New System.Drawing.Size(90, 13)
        Me.LabelBorderRight.TabIndex = 4
        Me.LabelBorderRight.Text = "Right"
        '
        'TextBoxBorderRight
        '
        Me.TextBoxBorderRight.Location = New System.Drawing.Point(110, 64)
        Me.TextBoxBorderRight.Name = "TextBoxBorderRight"
        Me.TextBoxBorderRight.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxBorderRight.TabIndex = 5
        '
        'LabelBorderBottom
        '
        Me.LabelBorderBottom.Location = New System.Drawing.Point(12, 93)
        Me.LabelBorderBottom.Name = "LabelBorderBottom"
        Me.LabelBorderBottom.Size = New System.Drawing.Size(90, 13)
        Me.LabelBorderBottom.TabIndex = 6
        Me.LabelBorderBottom.Text = "Bottom"
        '
        'TextBoxBorderBottom
        '
        Me.TextBoxBorderBottom.Location = New System.Drawing.Point(110, 90)
        Me.TextBoxBorderBottom.Name = "TextBoxBorderBottom"
        Me.TextBoxBorderBottom.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxBorderBottom.TabIndex = 7
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(15, 125)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(93, 125)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(171, 125)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 10
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormBorders
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 161)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxBorderBottom)
        Me.Controls.Add(Me.LabelBorderBottom)
        Me.Controls.Add(Me.TextBoxBorderRight)
        Me.Controls.Add(Me.LabelBorderRight)
        Me.Controls.Add(Me.TextBoxBorderTop)
        Me.Controls.Add(Me.LabelBorderTop)
        Me.Controls.Add(Me.TextBoxBorderLeft)
        Me.Controls.Add(Me.LabelBorderLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBorders"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Borders"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelBorderLeft As System.Windows.Forms.Label
    Friend WithEvents TextBoxBorderLeft As System.Windows.Forms.TextBox
    Friend WithEvents LabelBorderTop As System.Windows.Forms.Label
    Friend WithEvents TextBoxBorderTop As System.Windows.Forms.TextBox
    Friend WithEvents LabelBorderRight As System.Windows.Forms.Label
    Friend WithEvents TextBoxBorderRight As System.Windows.Forms.TextBox
    Friend WithEvents LabelBorderBottom As System.Windows.Forms.Label
    Friend WithEvents TextBoxBorderBottom As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
