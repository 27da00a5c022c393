<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormResize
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
        Me.CheckBoxAdjustResolution = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSizeKeepCanvas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSizeKeepRatio = New System.Windows.Forms.CheckBox()
        Me.CheckBoxResizeCentered = New System.Windows.Forms.CheckBox()
        Me.ComboBoxImageSize = New System.Windows.Forms.ComboBox()
        Me.TextBoxSizeHeight = New System.Windows.Forms.TextBox()
        Me.TextBoxSizeWidth = New System.Windows.Forms.TextBox()
        Me.LabelHeight = New System.Windows.Forms.Label()
        Me.LabelWidth = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 160)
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
        Me.ButtonOK.Location = New System.Drawing.Point(219, 160)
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
        Me.ButtonClose.Location = New System.Drawing.Point(297, 160)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'CheckBoxAdjustResolution
        '
        Me.CheckBoxAdjustResolution.AutoSize = True
        Me.CheckBoxAdjustResolution.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAdjustResolution.Location = New System.Drawing.Point(12, 70)
        Me.CheckBoxAdjustResolution.Name = "CheckBoxAdjustResolution"
        Me.CheckBoxAdjustResolution.Size = New System.Drawing.Size(107, 18)
        Me.CheckBoxAdjustResolution.TabIndex = 20
        Me.CheckBoxAdjustResolution.TabStop = False
        Me.CheckBoxAdjustResolution.Text = "Adjust resolution"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAdjustResolution, "Also change resolution (PPI) to correspond to new size.")
        Me.CheckBoxAdjustResolution.UseVisualStyleBackColor = True
        '
        'CheckBoxSizeKeepCanvas
        '
        Me.CheckBoxSizeKeepCanvas.AutoSize = True
        Me.CheckBoxSizeKeepCanvas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSizeKeepCanvas.Location = New System.Drawing.Point(12, 94)
        Me.CheckBoxSizeKeepCanvas.Name = "CheckBoxSizeKeepCanvas"
        Me.CheckBoxSizeKeepCanvas.Size = New System.Drawing.Size(132, 18)
        Me.CheckBoxSizeKeepCanvas.TabIndex = 19
        Me.CheckBoxSizeKeepCanvas.TabStop = False
        Me.CheckBoxSizeKeepCanvas.Text = "Preserve canvas size"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSizeKeepCanvas, "Change image size, but keep canvas size unchanged")
        Me.CheckBoxSizeKeepCanvas.UseVisualStyleBackColor = True
        '
        'CheckBoxSizeKeepRatio
        '
        Me.CheckBoxSizeKeepRatio.AutoSize = True
        Me.CheckBoxSizeKeepRatio.Checked = True
        Me.CheckBoxSizeKeepRatio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSizeKeepRatio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSizeKeepRatio.Location = New System.Drawing.Point(219, 115)
        Me.CheckBoxSizeKeepRatio.Name = "CheckBoxSizeKeepRatio"
        Me.CheckBoxSizeKeepRatio.Size = New System.Drawing.Size(130, 18)
        Me.CheckBoxSizeKeepRatio.TabIndex = 14
        Me.CheckBoxSizeKeepRatio.TabStop = False
        Me.CheckBoxSizeKeepRatio.Text = "Constrain proportions"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSizeKeepRatio, "Keeps the image's original proportions (width-height ratio)")
        Me.CheckBoxSizeKeepRatio.UseVisualStyleBackColor = True
        '
        'CheckBoxResizeCentered
        '
        Me.CheckBoxResizeCentered.AutoSize = True
        Me.CheckBoxResizeCentered.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxResizeCentered.Location = New System.Drawing.Point(12, 118)
        Me.CheckBoxResizeCentered.Name = "CheckBoxResizeCentered"
        Me.CheckBoxResizeCentered.Size = New System.Drawing.Size(70, 18)
        Me.CheckBoxResizeCentered.TabIndex = 22
        Me.CheckBoxResizeCentered.TabStop = False
        Me.CheckBoxResizeCentered.Text = "Centered"
        Me.CheckBoxResizeCentered.UseVisualStyleBackColor = True
        Me.CheckBoxResizeCentered.Visible = False
        '
        'ComboBoxImageSize
        '
        Me.ComboBoxImageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxImageSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxImageSize.FormattingEnabled = True
        Me.ComboBoxImageSize.Location = New System.Drawing.Point(12, 34)
        Me.ComboBoxImageSize.Name = "ComboBoxImageSize"
        Me.ComboBoxImageSize.Size = New System.Drawing.Size(183, 24)
        Me.ComboBoxImageSize.TabIndex = 21
        Me.ComboBoxImageSize.TabStop = False
        '
        'TextBoxSizeHeight
        '
        Me.TextBoxSizeHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSizeHeight.Location = New System.Drawing.Point(219, 82)
        Me.TextBoxSizeHeight.Name = "TextBoxSizeHeight"
        Me.TextBoxSizeHeight.Size = New System.Drawing.Size(111, 20)
        Me.TextBoxSizeHeight.TabIndex = 1
        '
        'TextBoxSizeWidth
        '
        Me.TextBoxSizeWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSizeWidth.Location = New System.Drawing.Point(219, 33)
        Me.TextBoxSizeWidth.Name = "TextBoxSizeWidth"
        Me.TextBoxSizeWidth.Size = New System.Drawing.Size(112, 20)
        Me.TextBoxSizeWidth.TabIndex = 0
        '
        'LabelHeight
        '
        Me.LabelHeight.AutoSize = True
        Me.LabelHeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHeight.Location = New System.Drawing.Point(216, 64)
        Me.LabelHeight.Name = "LabelHeight"
        Me.LabelHeight.Size = New System.Drawing.Size(37, 14)
        Me.LabelHeight.TabIndex = 16
        Me.LabelHeight.Text = "Height"
        '
        'LabelWidth
        '
        Me.LabelWidth.AutoSize = True
        Me.LabelWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWidth.Location = New System.Drawing.Point(216, 15)
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Size = New System.Drawing.Size(34, 14)
        Me.LabelWidth.TabIndex = 15
        Me.LabelWidth.Text = "Width"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Measurement specifications"
        '
        'FormResize
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 196)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxResizeCentered)
        Me.Controls.Add(Me.ComboBoxImageSize)
        Me.Controls.Add(Me.CheckBoxAdjustResolution)
        Me.Controls.Add(Me.CheckBoxSizeKeepCanvas)
        Me.Controls.Add(Me.TextBoxSizeHeight)
        Me.Controls.Add(Me.TextBoxSizeWidth)
        Me.Controls.Add(Me.LabelHeight)
        Me.Controls.Add(Me.LabelWidth)
        Me.Controls.Add(Me.CheckBoxSizeKeepRatio)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormResize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Resize image"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxResizeCentered As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxImageSize As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxAdjustResolution As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSizeKeepCanvas As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSizeHeight As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSizeWidth As System.Windows.Forms.TextBox
    Friend WithEvents LabelHeight As System.Windows.Forms.Label
    Friend WithEvents LabelWidth As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSizeKeepRatio As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
