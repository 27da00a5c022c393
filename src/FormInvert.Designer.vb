<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInvert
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
        Me.ComboBoxThreshold = New System.Windows.Forms.ComboBox()
        Me.CheckBoxFlood = New System.Windows.Forms.CheckBox()
        Me.CheckBoxInvert = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDeskew = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBlank = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDespeckle = New System.Windows.Forms.CheckBox()
        Me.ComboBoxBorders = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(13, 213)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(96, 30)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.ButtonCancel, "Cancel all changes")
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(192, 213)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(96, 30)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.ButtonOK, "Accept the changes")
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(299, 213)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(96, 30)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ComboBoxThreshold
        '
        Me.ComboBoxThreshold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxThreshold.FormattingEnabled = True
        Me.ComboBoxThreshold.Location = New System.Drawing.Point(193, 87)
        Me.ComboBoxThreshold.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboBoxThreshold.Name = "ComboBoxThreshold"
        Me.ComboBoxThreshold.Size = New System.Drawing.Size(200, 24)
        Me.ComboBoxThreshold.TabIndex = 8
        Me.ComboBoxThreshold.TabStop = False
        '
        'CheckBoxFlood
        '
        Me.CheckBoxFlood.AutoSize = True
        Me.CheckBoxFlood.Location = New System.Drawing.Point(16, 31)
        Me.CheckBoxFlood.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBoxFlood.Name = "CheckBoxFlood"
        Me.CheckBoxFlood.Size = New System.Drawing.Size(155, 21)
        Me.CheckBoxFlood.TabIndex = 3
        Me.CheckBoxFlood.TabStop = False
        Me.CheckBoxFlood.Text = "Flood black borders"
        Me.CheckBoxFlood.UseVisualStyleBackColor = True
        '
        'CheckBoxInvert
        '
        Me.CheckBoxInvert.AutoSize = True
        Me.CheckBoxInvert.Location = New System.Drawing.Point(16, 114)
        Me.CheckBoxInvert.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBoxInvert.Name = "CheckBoxInvert"
        Me.CheckBoxInvert.Size = New System.Drawing.Size(65, 21)
        Me.CheckBoxInvert.TabIndex = 4
        Me.CheckBoxInvert.TabStop = False
        Me.CheckBoxInvert.Text = "Invert"
        Me.CheckBoxInvert.UseVisualStyleBackColor = True
        '
        'CheckBoxDeskew
        '
        Me.CheckBoxDeskew.AutoSize = True
        Me.CheckBoxDeskew.Location = New System.Drawing.Point(16, 143)
        Me.CheckBoxDeskew.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBoxDeskew.Name = "CheckBoxDeskew"
        Me.CheckBoxDeskew.Size = New System.Drawing.Size(79, 21)
        Me.CheckBoxDeskew.TabIndex = 5
        Me.CheckBoxDeskew.TabStop = False
        Me.CheckBoxDeskew.Text = "Deskew"
        Me.CheckBoxDeskew.UseVisualStyleBackColor = True
        '
        'CheckBoxBlank
        '
        Me.CheckBoxBlank.AutoSize = True
        Me.CheckBoxBlank.Location = New System.Drawing.Point(16, 87)
        Me.CheckBoxBlank.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBoxBlank.Name = "CheckBoxBlank"
        Me.CheckBoxBlank.Size = New System.Drawing.Size(163, 21)
        Me.CheckBoxBlank.TabIndex = 7
        Me.CheckBoxBlank.TabStop = False
        Me.CheckBoxBlank.Text = "Remove blank pages"
        Me.CheckBoxBlank.UseVisualStyleBackColor = True
        '
        'CheckBoxDespeckle
        '
        Me.CheckBoxDespeckle.AutoSize = True
        Me.CheckBoxDespeckle.Location = New System.Drawing.Point(16, 59)
        Me.CheckBoxDespeckle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBoxDespeckle.Name = "CheckBoxDespeckle"
        Me.CheckBoxDespeckle.Size = New System.Drawing.Size(175, 21)
        Me.CheckBoxDespeckle.TabIndex = 6
        Me.CheckBoxDespeckle.TabStop = False
        Me.CheckBoxDespeckle.Text = "Despeckle (mono only)"
        Me.CheckBoxDespeckle.UseVisualStyleBackColor = True
        '
        'ComboBoxBorders
        '
        Me.ComboBoxBorders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBorders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxBorders.FormattingEnabled = True
        Me.ComboBoxBorders.Location = New System.Drawing.Point(193, 143)
        Me.ComboBoxBorders.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboBoxBorders.Name = "ComboBoxBorders"
        Me.ComboBoxBorders.Size = New System.Drawing.Size(197, 25)
        Me.ComboBoxBorders.TabIndex = 9
        Me.ComboBoxBorders.TabStop = False
        '
        'FormInvert
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 257)
        Me.Controls.Add(Me.ComboBoxBorders)
        Me.Controls.Add(Me.ComboBoxThreshold)
        Me.Controls.Add(Me.CheckBoxBlank)
        Me.Controls.Add(Me.CheckBoxDespeckle)
        Me.Controls.Add(Me.CheckBoxDeskew)
        Me.Controls.Add(Me.CheckBoxInvert)
        Me.Controls.Add(Me.CheckBoxFlood)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInvert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Pre-processing edits"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxFlood As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxInvert As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDeskew As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBlank As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDespeckle As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxThreshold As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxBorders As System.Windows.Forms.ComboBox
End Class
