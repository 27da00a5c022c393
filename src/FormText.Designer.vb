<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormText
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonAnnotationColor = New System.Windows.Forms.Button()
        Me.ButtonAnnotationFont = New System.Windows.Forms.Button()
        Me.ButtonAnnotation = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LinkLabelPlaceholders = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxAnnotation = New System.Windows.Forms.TextBox()
        Me.ComboBoxAnnotation = New System.Windows.Forms.ComboBox()
        Me.GroupBoxAnnotationCustom = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxTop = New System.Windows.Forms.TextBox()
        Me.TextBoxLeft = New System.Windows.Forms.TextBox()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ComboBoxTextTransparency = New System.Windows.Forms.ComboBox()
        Me.CheckBoxAnnotation8Bit = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBoxAnnotationCustom.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 298)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.ButtonCancel, "Cancel all changes")
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(215, 298)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.ButtonOK, "Accept the changes")
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(293, 298)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonAnnotationColor
        '
        Me.ButtonAnnotationColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnotationColor.Location = New System.Drawing.Point(276, 162)
        Me.ButtonAnnotationColor.Name = "ButtonAnnotationColor"
        Me.ButtonAnnotationColor.Size = New System.Drawing.Size(89, 26)
        Me.ButtonAnnotationColor.TabIndex = 12
        Me.ButtonAnnotationColor.TabStop = False
        Me.ButtonAnnotationColor.Text = "Color"
        Me.ToolTip1.SetToolTip(Me.ButtonAnnotationColor, "Select a color for the annotation")
        Me.ButtonAnnotationColor.UseVisualStyleBackColor = True
        '
        'ButtonAnnotationFont
        '
        Me.ButtonAnnotationFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnotationFont.Location = New System.Drawing.Point(276, 112)
        Me.ButtonAnnotationFont.Name = "ButtonAnnotationFont"
        Me.ButtonAnnotationFont.Size = New System.Drawing.Size(89, 26)
        Me.ButtonAnnotationFont.TabIndex = 11
        Me.ButtonAnnotationFont.TabStop = False
        Me.ButtonAnnotationFont.Text = "Font"
        Me.ToolTip1.SetToolTip(Me.ButtonAnnotationFont, "Select annotation font")
        Me.ButtonAnnotationFont.UseVisualStyleBackColor = True
        '
        'ButtonAnnotation
        '
        Me.ButtonAnnotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnotation.Location = New System.Drawing.Point(278, 12)
        Me.ButtonAnnotation.Name = "ButtonAnnotation"
        Me.ButtonAnnotation.Size = New System.Drawing.Size(90, 22)
        Me.ButtonAnnotation.TabIndex = 19
        Me.ButtonAnnotation.TabStop = False
        Me.ButtonAnnotation.Text = "From file..."
        Me.ToolTip1.SetToolTip(Me.ButtonAnnotation, "Retrieve text from a text file.")
        Me.ButtonAnnotation.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 14)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Opacity"
        Me.ToolTip1.SetToolTip(Me.Label4, "Press Enter key for line break.  To resize the text field, widen the window.")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 14)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Text"
        '
        'LinkLabelPlaceholders
        '
        Me.LinkLabelPlaceholders.AutoSize = True
        Me.LinkLabelPlaceholders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelPlaceholders.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LinkLabelPlaceholders.Location = New System.Drawing.Point(87, 21)
        Me.LinkLabelPlaceholders.Name = "LinkLabelPlaceholders"
        Me.LinkLabelPlaceholders.Size = New System.Drawing.Size(68, 13)
        Me.LinkLabelPlaceholders.TabIndex = 13
        Me.LinkLabelPlaceholders.Text = "Placeholders"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 14)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Text placement"
        '
        'TextBoxAnnotation
        '
        Me.TextBoxAnnotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxAnnotation.Location = New System.Drawing.Point(12, 39)
        Me.TextBoxAnnotation.Multiline = True
        Me.TextBoxAnnotation.Name = "TextBoxAnnotation"
        Me.TextBoxAnnotation.Size = New System.Drawing.Size(356, 48)
        Me.TextBoxAnnotation.TabIndex = 0
        Me.TextBoxAnnotation.Tag = "TEXT"
        Me.TextBoxAnnotation.WordWrap = False
        '
        'ComboBoxAnnotation
        '
        Me.ComboBoxAnnotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAnnotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxAnnotation.FormattingEnabled = True
        Me.ComboBoxAnnotation.Location = New System.Drawing.Point(12, 114)
        Me.ComboBoxAnnotation.Name = "ComboBoxAnnotation"
        Me.ComboBoxAnnotation.Size = New System.Drawing.Size(246, 24)
        Me.ComboBoxAnnotation.TabIndex = 15
        Me.ComboBoxAnnotation.TabStop = False
        '
        'GroupBoxAnnotationCustom
        '
        Me.GroupBoxAnnotationCustom.Controls.Add(Me.Label1)
        Me.GroupBoxAnnotationCustom.Controls.Add(Me.Label2)
        Me.GroupBoxAnnotationCustom.Controls.Add(Me.TextBoxTop)
        Me.GroupBoxAnnotationCustom.Controls.Add(Me.TextBoxLeft)
        Me.GroupBoxAnnotationCustom.Enabled = False
        Me.GroupBoxAnnotationCustom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxAnnotationCustom.Location = New System.Drawing.Point(12, 201)
        Me.GroupBoxAnnotationCustom.Name = "GroupBoxAnnotationCustom"
        Me.GroupBoxAnnotationCustom.Size = New System.Drawing.Size(143, 82)
        Me.GroupBoxAnnotationCustom.TabIndex = 16
        Me.GroupBoxAnnotationCustom.TabStop = False
        Me.GroupBoxAnnotationCustom.Text = "Custom placement"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 14)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Top"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Left"
        '
        'TextBoxTop
        '
        Me.TextBoxTop.AcceptsTab = True
        Me.TextBoxTop.Location = New System.Drawing.Point(47, 52)
        Me.TextBoxTop.Name = "TextBoxTop"
        Me.TextBoxTop.Size = New System.Drawing.Size(77, 20)
        Me.TextBoxTop.TabIndex = 1
        Me.TextBoxTop.TabStop = False
        '
        'TextBoxLeft
        '
        Me.TextBoxLeft.Location = New System.Drawing.Point(47, 26)
        Me.TextBoxLeft.Name = "TextBoxLeft"
        Me.TextBoxLeft.Size = New System.Drawing.Size(77, 20)
        Me.TextBoxLeft.TabIndex = 0
        Me.TextBoxLeft.TabStop = False
        '
        'ComboBoxTextTransparency
        '
        Me.ComboBoxTextTransparency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTextTransparency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxTextTransparency.FormattingEnabled = True
        Me.ComboBoxTextTransparency.Location = New System.Drawing.Point(12, 162)
        Me.ComboBoxTextTransparency.Name = "ComboBoxTextTransparency"
        Me.ComboBoxTextTransparency.Size = New System.Drawing.Size(246, 24)
        Me.ComboBoxTextTransparency.TabIndex = 17
        Me.ComboBoxTextTransparency.TabStop = False
        '
        'CheckBoxAnnotation8Bit
        '
        Me.CheckBoxAnnotation8Bit.AutoSize = True
        Me.CheckBoxAnnotation8Bit.Enabled = False
        Me.CheckBoxAnnotation8Bit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAnnotation8Bit.Location = New System.Drawing.Point(278, 201)
        Me.CheckBoxAnnotation8Bit.Name = "CheckBoxAnnotation8Bit"
        Me.CheckBoxAnnotation8Bit.Size = New System.Drawing.Size(75, 18)
        Me.CheckBoxAnnotation8Bit.TabIndex = 18
        Me.CheckBoxAnnotation8Bit.TabStop = False
        Me.CheckBoxAnnotation8Bit.Text = "8-bit Color"
        Me.CheckBoxAnnotation8Bit.UseVisualStyleBackColor = True
        Me.CheckBoxAnnotation8Bit.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(161, 260)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "For best performance use black text"
        '
        'FormText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 334)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonAnnotation)
        Me.Controls.Add(Me.CheckBoxAnnotation8Bit)
        Me.Controls.Add(Me.ComboBoxTextTransparency)
        Me.Controls.Add(Me.GroupBoxAnnotationCustom)
        Me.Controls.Add(Me.ComboBoxAnnotation)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LinkLabelPlaceholders)
        Me.Controls.Add(Me.ButtonAnnotationColor)
        Me.Controls.Add(Me.ButtonAnnotationFont)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxAnnotation)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 372)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(393, 372)
        Me.Name = "FormText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Text annotation"
        Me.GroupBoxAnnotationCustom.ResumeLayout(False)
        Me.GroupBoxAnnotationCustom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelPlaceholders As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonAnnotationColor As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnotationFont As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAnnotation As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxAnnotation As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxAnnotationCustom As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTop As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLeft As System.Windows.Forms.TextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ComboBoxTextTransparency As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxAnnotation8Bit As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAnnotation As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
