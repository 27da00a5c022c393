<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormShift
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
        Me.LabelShiftHorizontal = New System.Windows.Forms.Label()
        Me.TextBoxShiftHorizontal = New System.Windows.Forms.TextBox()
        Me.LabelShiftVertical = New System.Windows.Forms.Label()
        Me.TextBoxShiftVertical = New System.Windows.Forms.TextBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelShiftHorizontal
        '
        Me.LabelShiftHorizontal.Location = New System.Drawing.Point(12, 15)
        Me.LabelShiftHorizontal.Name = "LabelShiftHorizontal"
        Me.LabelShiftHorizontal.Size = New System.Drawing.Size(110, 13)
        Me.LabelShiftHorizontal.TabIndex = 0
        Me.LabelShiftHorizontal.Text = "Horizontal"
        '
        'TextBoxShiftHorizontal
        '
        Me.TextBoxShiftHorizontal.Location = New System.Drawing.Point(130, 12)
        Me.TextBoxShiftHorizontal.Name = "TextBoxShiftHorizontal"
        Me.TextBoxShiftHorizontal.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxShiftHorizontal.TabIndex = 1
        '
        'LabelShiftVertical
        '
        Me.LabelShiftVertical.Location = New System.Drawing.Point(12, 41)
        Me.LabelShiftVertical.Name = "LabelShiftVertical"
        Me.LabelShiftVertical.Size = New System.Drawing.Size(110, 13)
        Me.LabelShiftVertical.TabIndex = 2
        Me.LabelShiftVertical.Text = "Vertical"
        '
        'TextBoxShiftVertical
        '
        Me.TextBoxShiftVertical.Location = New System.Drawing.Point(130, 38)
        Me.TextBoxShiftVertical.Name = "TextBoxShiftVertical"
        Me.TextBoxShiftVertical.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxShiftVertical.TabIndex = 3
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(15, 75)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(93, 75)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(171, 75)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormShift
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 111)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxShiftVertical)
        Me.Controls.Add(Me.LabelShiftVertical)
        Me.Controls.Add(Me.TextBoxShiftHorizontal)
        Me.Controls.Add(Me.LabelShiftHorizontal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormShift"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Shift"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelShiftHorizontal As System.Windows.Forms.Label
    Friend WithEvents TextBoxShiftHorizontal As System.Windows.Forms.TextBox
    Friend WithEvents LabelShiftVertical As System.Windows.Forms.Label
    Friend WithEvents TextBoxShiftVertical As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
