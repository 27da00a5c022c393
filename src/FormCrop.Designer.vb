<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCrop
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
        Me.CheckBoxKeepCanvas = New System.Windows.Forms.CheckBox()
        Me.TextBoxCropHeight = New System.Windows.Forms.TextBox()
        Me.TextBoxCropWidth = New System.Windows.Forms.TextBox()
        Me.LabelCropHeight = New System.Windows.Forms.Label()
        Me.LabelCropWidth = New System.Windows.Forms.Label()
        Me.TextBoxCropTop = New System.Windows.Forms.TextBox()
        Me.TextBoxCropLeft = New System.Windows.Forms.TextBox()
        Me.LabelCropTop = New System.Windows.Forms.Label()
        Me.LabelCropLeft = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(15, 174)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 24)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.ButtonCancel, "Cancel all changes")
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(134, 174)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(70, 24)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.ButtonOK, "Accept the changes")
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(210, 174)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(70, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'CheckBoxKeepCanvas
        '
        Me.CheckBoxKeepCanvas.AutoSize = True
        Me.CheckBoxKeepCanvas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxKeepCanvas.Location = New System.Drawing.Point(15, 125)
        Me.CheckBoxKeepCanvas.Name = "CheckBoxKeepCanvas"
        Me.CheckBoxKeepCanvas.Size = New System.Drawing.Size(176, 18)
        Me.CheckBoxKeepCanvas.TabIndex = 44
        Me.CheckBoxKeepCanvas.TabStop = False
        Me.CheckBoxKeepCanvas.Text = "Preserve canvas and centered"
        Me.CheckBoxKeepCanvas.UseVisualStyleBackColor = True
        '
        'TextBoxCropHeight
        '
        Me.TextBoxCropHeight.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TextBoxCropHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCropHeight.Location = New System.Drawing.Point(128, 86)
        Me.TextBoxCropHeight.Name = "TextBoxCropHeight"
        Me.TextBoxCropHeight.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxCropHeight.TabIndex = 3
        '
        'TextBoxCropWidth
        '
        Me.TextBoxCropWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCropWidth.Location = New System.Drawing.Point(128, 35)
        Me.TextBoxCropWidth.Name = "TextBoxCropWidth"
        Me.TextBoxCropWidth.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxCropWidth.TabIndex = 1
        '
        'LabelCropHeight
        '
        Me.LabelCropHeight.AutoSize = True
        Me.LabelCropHeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCropHeight.Location = New System.Drawing.Point(125, 69)
        Me.LabelCropHeight.Name = "LabelCropHeight"
        Me.LabelCropHeight.Size = New System.Drawing.Size(80, 14)
        Me.LabelCropHeight.TabIndex = 41
        Me.LabelCropHeight.Text = "Height (Inches)"
        '
        'LabelCropWidth
        '
        Me.LabelCropWidth.AllowDrop = True
        Me.LabelCropWidth.AutoSize = True
        Me.LabelCropWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCropWidth.Location = New System.Drawing.Point(125, 16)
        Me.LabelCropWidth.Name = "LabelCropWidth"
        Me.LabelCropWidth.Size = New System.Drawing.Size(77, 14)
        Me.LabelCropWidth.TabIndex = 40
        Me.LabelCropWidth.Text = "Width (Inches)"
        '
        'TextBoxCropTop
        '
        Me.TextBoxCropTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCropTop.Location = New System.Drawing.Point(15, 86)
        Me.TextBoxCropTop.Name = "TextBoxCropTop"
        Me.TextBoxCropTop.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxCropTop.TabIndex = 2
        '
        'TextBoxCropLeft
        '
        Me.TextBoxCropLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCropLeft.Location = New System.Drawing.Point(15, 35)
        Me.TextBoxCropLeft.Name = "TextBoxCropLeft"
        Me.TextBoxCropLeft.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxCropLeft.TabIndex = 0
        '
        'LabelCropTop
        '
        Me.LabelCropTop.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabelCropTop.AutoSize = True
        Me.LabelCropTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCropTop.Location = New System.Drawing.Point(12, 68)
        Me.LabelCropTop.Name = "LabelCropTop"
        Me.LabelCropTop.Size = New System.Drawing.Size(67, 14)
        Me.LabelCropTop.TabIndex = 37
        Me.LabelCropTop.Text = "Top (Inches)"
        '
        'LabelCropLeft
        '
        Me.LabelCropLeft.AutoSize = True
        Me.LabelCropLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCropLeft.Location = New System.Drawing.Point(12, 16)
        Me.LabelCropLeft.Name = "LabelCropLeft"
        Me.LabelCropLeft.Size = New System.Drawing.Size(69, 14)
        Me.LabelCropLeft.TabIndex = 36
        Me.LabelCropLeft.Text = "Left (Inches)"
        '
        'FormCrop
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 208)
        Me.Controls.Add(Me.CheckBoxKeepCanvas)
        Me.Controls.Add(Me.TextBoxCropHeight)
        Me.Controls.Add(Me.TextBoxCropWidth)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelCropHeight)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelCropWidth)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TextBoxCropTop)
        Me.Controls.Add(Me.LabelCropLeft)
        Me.Controls.Add(Me.TextBoxCropLeft)
        Me.Controls.Add(Me.LabelCropTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCrop"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Crop image"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxKeepCanvas As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxCropHeight As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCropWidth As System.Windows.Forms.TextBox
    Friend WithEvents LabelCropHeight As System.Windows.Forms.Label
    Friend WithEvents LabelCropWidth As System.Windows.Forms.Label
    Friend WithEvents TextBoxCropTop As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCropLeft As System.Windows.Forms.TextBox
    Friend WithEvents LabelCropTop As System.Windows.Forms.Label
    Friend WithEvents LabelCropLeft As System.Windows.Forms.Label
End Class
