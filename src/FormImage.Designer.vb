<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImage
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBoxImageInsert8Bit = New System.Windows.Forms.CheckBox()
        Me.CheckBoxInsertImageTransparent = New System.Windows.Forms.CheckBox()
        Me.ButtonInsertImage = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxImageTransparency = New System.Windows.Forms.ComboBox()
        Me.TextBoxInsertImage = New System.Windows.Forms.TextBox()
        Me.GroupBoxImagePlacement = New System.Windows.Forms.GroupBox()
        Me.LabelInsertImageTop = New System.Windows.Forms.Label()
        Me.LabelInsertImageLeft = New System.Windows.Forms.Label()
        Me.TextBoxImageInsertTop = New System.Windows.Forms.TextBox()
        Me.TextBoxImageInsertLeft = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelInsertImageheight = New System.Windows.Forms.Label()
        Me.LabelInsertImageWidth = New System.Windows.Forms.Label()
        Me.TextBoxImageInsertHeight = New System.Windows.Forms.TextBox()
        Me.TextBoxImageInsertWidth = New System.Windows.Forms.TextBox()
        Me.LinkLabelRedaction = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxImagePlacement.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 211)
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
        Me.ButtonOK.Location = New System.Drawing.Point(407, 211)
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
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(486, 211)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(510, 41)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 22)
        Me.Button2.TabIndex = 24
        Me.Button2.TabStop = False
        Me.Button2.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Button2, "Clear Insert Image field")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBoxImageInsert8Bit
        '
        Me.CheckBoxImageInsert8Bit.AutoSize = True
        Me.CheckBoxImageInsert8Bit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxImageInsert8Bit.Location = New System.Drawing.Point(15, 77)
        Me.CheckBoxImageInsert8Bit.Name = "CheckBoxImageInsert8Bit"
        Me.CheckBoxImageInsert8Bit.Size = New System.Drawing.Size(123, 18)
        Me.CheckBoxImageInsert8Bit.TabIndex = 23
        Me.CheckBoxImageInsert8Bit.TabStop = False
        Me.CheckBoxImageInsert8Bit.Text = "Render in 8-bit color"
        Me.ToolTip1.SetToolTip(Me.CheckBoxImageInsert8Bit, "DitherTrue Color insert image  to 8-bit image")
        Me.CheckBoxImageInsert8Bit.UseVisualStyleBackColor = True
        '
        'CheckBoxInsertImageTransparent
        '
        Me.CheckBoxInsertImageTransparent.AutoSize = True
        Me.CheckBoxInsertImageTransparent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInsertImageTransparent.Location = New System.Drawing.Point(14, 166)
        Me.CheckBoxInsertImageTransparent.Name = "CheckBoxInsertImageTransparent"
        Me.CheckBoxInsertImageTransparent.Size = New System.Drawing.Size(140, 18)
        Me.CheckBoxInsertImageTransparent.TabIndex = 18
        Me.CheckBoxInsertImageTransparent.TabStop = False
        Me.CheckBoxInsertImageTransparent.Text = "Make white transparent"
        Me.ToolTip1.SetToolTip(Me.CheckBoxInsertImageTransparent, "Make transparent the white background of inserted image")
        Me.CheckBoxInsertImageTransparent.UseVisualStyleBackColor = True
        '
        'ButtonInsertImage
        '
        Me.ButtonInsertImage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonInsertImage.Location = New System.Drawing.Point(423, 41)
        Me.ButtonInsertImage.Name = "ButtonInsertImage"
        Me.ButtonInsertImage.Size = New System.Drawing.Size(79, 22)
        Me.ButtonInsertImage.TabIndex = 17
        Me.ButtonInsertImage.TabStop = False
        Me.ButtonInsertImage.Text = "Select file..."
        Me.ToolTip1.SetToolTip(Me.ButtonInsertImage, "Select Insert Image file")
        Me.ButtonInsertImage.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 14)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Opacity"
        '
        'ComboBoxImageTransparency
        '
        Me.ComboBoxImageTransparency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxImageTransparency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxImageTransparency.FormattingEnabled = True
        Me.ComboBoxImageTransparency.Location = New System.Drawing.Point(14, 123)
        Me.ComboBoxImageTransparency.Name = "ComboBoxImageTransparency"
        Me.ComboBoxImageTransparency.Size = New System.Drawing.Size(158, 24)
        Me.ComboBoxImageTransparency.TabIndex = 19
        Me.ComboBoxImageTransparency.TabStop = False
        '
        'TextBoxInsertImage
        '
        Me.TextBoxInsertImage.AllowDrop = True
        Me.TextBoxInsertImage.BackColor = System.Drawing.Color.White
        Me.TextBoxInsertImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxInsertImage.Location = New System.Drawing.Point(14, 42)
        Me.TextBoxInsertImage.Name = "TextBoxInsertImage"
        Me.TextBoxInsertImage.ReadOnly = True
        Me.TextBoxInsertImage.Size = New System.Drawing.Size(404, 20)
        Me.TextBoxInsertImage.TabIndex = 0
        Me.TextBoxInsertImage.TabStop = False
        Me.TextBoxInsertImage.Tag = "TEXT"
        '
        'GroupBoxImagePlacement
        '
        Me.GroupBoxImagePlacement.Controls.Add(Me.LabelInsertImageTop)
        Me.GroupBoxImagePlacement.Controls.Add(Me.LabelInsertImageLeft)
        Me.GroupBoxImagePlacement.Controls.Add(Me.TextBoxImageInsertTop)
        Me.GroupBoxImagePlacement.Controls.Add(Me.TextBoxImageInsertLeft)
        Me.GroupBoxImagePlacement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxImagePlacement.Location = New System.Drawing.Point(213, 77)
        Me.GroupBoxImagePlacement.Name = "GroupBoxImagePlacement"
        Me.GroupBoxImagePlacement.Size = New System.Drawing.Size(148, 72)
        Me.GroupBoxImagePlacement.TabIndex = 15
        Me.GroupBoxImagePlacement.TabStop = False
        Me.GroupBoxImagePlacement.Text = "Image placement"
        '
        'LabelInsertImageTop
        '
        Me.LabelInsertImageTop.AutoSize = True
        Me.LabelInsertImageTop.BackColor = System.Drawing.Color.Transparent
        Me.LabelInsertImageTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInsertImageTop.Location = New System.Drawing.Point(7, 47)
        Me.LabelInsertImageTop.Name = "LabelInsertImageTop"
        Me.LabelInsertImageTop.Size = New System.Drawing.Size(24, 14)
        Me.LabelInsertImageTop.TabIndex = 3
        Me.LabelInsertImageTop.Text = "Top"
        '
        'LabelInsertImageLeft
        '
        Me.LabelInsertImageLeft.AutoSize = True
        Me.LabelInsertImageLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInsertImageLeft.Location = New System.Drawing.Point(6, 22)
        Me.LabelInsertImageLeft.Name = "LabelInsertImageLeft"
        Me.LabelInsertImageLeft.Size = New System.Drawing.Size(26, 14)
        Me.LabelInsertImageLeft.TabIndex = 2
        Me.LabelInsertImageLeft.Text = "Left"
        '
        'TextBoxImageInsertTop
        '
        Me.TextBoxImageInsertTop.AcceptsTab = True
        Me.TextBoxImageInsertTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxImageInsertTop.Location = New System.Drawing.Point(75, 44)
        Me.TextBoxImageInsertTop.Name = "TextBoxImageInsertTop"
        Me.TextBoxImageInsertTop.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxImageInsertTop.TabIndex = 1
        Me.TextBoxImageInsertTop.TabStop = False
        '
        'TextBoxImageInsertLeft
        '
        Me.TextBoxImageInsertLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxImageInsertLeft.Location = New System.Drawing.Point(75, 18)
        Me.TextBoxImageInsertLeft.Name = "TextBoxImageInsertLeft"
        Me.TextBoxImageInsertLeft.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxImageInsertLeft.TabIndex = 0
        Me.TextBoxImageInsertLeft.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Image file name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelInsertImageheight)
        Me.GroupBox1.Controls.Add(Me.LabelInsertImageWidth)
        Me.GroupBox1.Controls.Add(Me.TextBoxImageInsertHeight)
        Me.GroupBox1.Controls.Add(Me.TextBoxImageInsertWidth)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(376, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 72)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Optional size"
        '
        'LabelInsertImageheight
        '
        Me.LabelInsertImageheight.AutoSize = True
        Me.LabelInsertImageheight.BackColor = System.Drawing.Color.Transparent
        Me.LabelInsertImageheight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInsertImageheight.Location = New System.Drawing.Point(7, 47)
        Me.LabelInsertImageheight.Name = "LabelInsertImageheight"
        Me.LabelInsertImageheight.Size = New System.Drawing.Size(37, 14)
        Me.LabelInsertImageheight.TabIndex = 3
        Me.LabelInsertImageheight.Text = "Height"
        '
        'LabelInsertImageWidth
        '
        Me.LabelInsertImageWidth.AutoSize = True
        Me.LabelInsertImageWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInsertImageWidth.Location = New System.Drawing.Point(6, 22)
        Me.LabelInsertImageWidth.Name = "LabelInsertImageWidth"
        Me.LabelInsertImageWidth.Size = New System.Drawing.Size(34, 14)
        Me.LabelInsertImageWidth.TabIndex = 2
        Me.LabelInsertImageWidth.Text = "Width"
        '
        'TextBoxImageInsertHeight
        '
        Me.TextBoxImageInsertHeight.AcceptsTab = True
        Me.TextBoxImageInsertHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxImageInsertHeight.Location = New System.Drawing.Point(75, 44)
        Me.TextBoxImageInsertHeight.Name = "TextBoxImageInsertHeight"
        Me.TextBoxImageInsertHeight.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxImageInsertHeight.TabIndex = 1
        Me.TextBoxImageInsertHeight.TabStop = False
        '
        'TextBoxImageInsertWidth
        '
        Me.TextBoxImageInsertWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxImageInsertWidth.Location = New System.Drawing.Point(75, 18)
        Me.TextBoxImageInsertWidth.Name = "TextBoxImageInsertWidth"
        Me.TextBoxImageInsertWidth.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxImageInsertWidth.TabIndex = 0
        Me.TextBoxImageInsertWidth.TabStop = False
        '
        'LinkLabelRedaction
        '
        Me.LinkLabelRedaction.AutoSize = True
        Me.LinkLabelRedaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelRedaction.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LinkLabelRedaction.Location = New System.Drawing.Point(217, 9)
        Me.LinkLabelRedaction.Name = "LinkLabelRedaction"
        Me.LinkLabelRedaction.Size = New System.Drawing.Size(199, 15)
        Me.LinkLabelRedaction.TabIndex = 28
        Me.LinkLabelRedaction.TabStop = True
        Me.LinkLabelRedaction.Text = "Redaction, white-out and highlights"
        '
        'FormImage
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 247)
        Me.Controls.Add(Me.LinkLabelRedaction)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckBoxImageInsert8Bit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxImageTransparency)
        Me.Controls.Add(Me.CheckBoxInsertImageTransparent)
        Me.Controls.Add(Me.ButtonInsertImage)
        Me.Controls.Add(Me.TextBoxInsertImage)
        Me.Controls.Add(Me.GroupBoxImagePlacement)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Insert image, redaction, white-out, highlighting"
        Me.GroupBoxImagePlacement.ResumeLayout(False)
        Me.GroupBoxImagePlacement.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxImageInsert8Bit As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxImageTransparency As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxInsertImageTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonInsertImage As System.Windows.Forms.Button
    Friend WithEvents TextBoxInsertImage As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxImagePlacement As System.Windows.Forms.GroupBox
    Friend WithEvents LabelInsertImageTop As System.Windows.Forms.Label
    Friend WithEvents LabelInsertImageLeft As System.Windows.Forms.Label
    Friend WithEvents TextBoxImageInsertTop As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxImageInsertLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelInsertImageheight As System.Windows.Forms.Label
    Friend WithEvents LabelInsertImageWidth As System.Windows.Forms.Label
    Friend WithEvents TextBoxImageInsertHeight As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxImageInsertWidth As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelRedaction As System.Windows.Forms.LinkLabel
End Class
