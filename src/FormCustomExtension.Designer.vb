<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCustomExtension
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.RadioButtonDefault = New System.Windows.Forms.RadioButton
        Me.RadioButtonSource = New System.Windows.Forms.RadioButton
        Me.RadioButtonCustom = New System.Windows.Forms.RadioButton
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.TextBoxExtension = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'RadioButtonDefault
        '
        Me.RadioButtonDefault.AutoSize = True
        Me.RadioButtonDefault.Checked = True
        Me.RadioButtonDefault.Location = New System.Drawing.Point(31, 57)
        Me.RadioButtonDefault.Name = "RadioButtonDefault"
        Me.RadioButtonDefault.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonDefault.TabIndex = 0
        Me.RadioButtonDefault.Text = "Default extension"
        Me.RadioButtonDefault.UseVisualStyleBackColor = True
        '
        'RadioButtonSource
        '
        Me.RadioButtonSource.AutoSize = True
        Me.RadioButtonSource.Location = New System.Drawing.Point(31, 80)
        Me.RadioButtonSource.Name = "RadioButtonSource"
        Me.RadioButtonSource.Size = New System.Drawing.Size(155, 17)
        Me.RadioButtonSource.TabIndex = 1
        Me.RadioButtonSource.Text = "Use extension of source file"
        Me.RadioButtonSource.UseVisualStyleBackColor = True
        '
        'RadioButtonCustom
        '
        Me.RadioButtonCustom.AutoSize = True
        Me.RadioButtonCustom.Location = New System.Drawing.Point(31, 103)
        Me.RadioButtonCustom.Name = "RadioButtonCustom"
        Me.RadioButtonCustom.Size = New System.Drawing.Size(108, 17)
        Me.RadioButtonCustom.TabIndex = 2
        Me.RadioButtonCustom.Text = "Custom extension"
        Me.RadioButtonCustom.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(101, 146)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(91, 22)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "Continue"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TextBoxExtension
        '
        Me.TextBoxExtension.Location = New System.Drawing.Point(143, 100)
        Me.TextBoxExtension.Name = "TextBoxExtension"
        Me.TextBoxExtension.Size = New System.Drawing.Size(49, 20)
        Me.TextBoxExtension.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(281, 39)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "You have requested a file extension prompt.  Please" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "select the extension, with or without a " & _
            "dot.  The extension " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can be a 'double extension', such as" & _
            "  xyz.tif, etc."
        '
        'FormCustomExtension
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 175)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxExtension)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.RadioButtonCustom)
        Me.Controls.Add(Me.RadioButtonSource)
        Me.Controls.Add(Me.RadioButtonDefault)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormCustomExtension"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Custom extension"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButtonDefault As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSource As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCustom As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
