<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormResolution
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
        Me.checkboxByteParity = New System.Windows.Forms.CheckBox()
        Me.TextBoxResolutionY = New System.Windows.Forms.TextBox()
        Me.TextBoxResolutionX = New System.Windows.Forms.TextBox()
        Me.LabelResolutionY = New System.Windows.Forms.Label()
        Me.LabelResolutionX = New System.Windows.Forms.Label()
        Me.ComboBoxResampling = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 120)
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
        Me.ButtonOK.Location = New System.Drawing.Point(187, 120)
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
        Me.ButtonClose.Location = New System.Drawing.Point(264, 120)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'checkboxByteParity
        '
        Me.checkboxByteParity.AutoSize = True
        Me.checkboxByteParity.Location = New System.Drawing.Point(147, 70)
        Me.checkboxByteParity.Name = "checkboxByteParity"
        Me.checkboxByteParity.Size = New System.Drawing.Size(78, 17)
        Me.checkboxByteParity.TabIndex = 27
        Me.checkboxByteParity.TabStop = False
        Me.checkboxByteParity.Text = "Byte parity "
        Me.ToolTip1.SetToolTip(Me.checkboxByteParity, "Reduces width and height to next lower 8-divisible value")
        Me.checkboxByteParity.UseVisualStyleBackColor = True
        '
        'TextBoxResolutionY
        '
        Me.TextBoxResolutionY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxResolutionY.Location = New System.Drawing.Point(12, 70)
        Me.TextBoxResolutionY.Name = "TextBoxResolutionY"
        Me.TextBoxResolutionY.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxResolutionY.TabIndex = 1
        '
        'TextBoxResolutionX
        '
        Me.TextBoxResolutionX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxResolutionX.Location = New System.Drawing.Point(12, 30)
        Me.TextBoxResolutionX.Name = "TextBoxResolutionX"
        Me.TextBoxResolutionX.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxResolutionX.TabIndex = 0
        '
        'LabelResolutionY
        '
        Me.LabelResolutionY.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabelResolutionY.AutoSize = True
        Me.LabelResolutionY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResolutionY.Location = New System.Drawing.Point(9, 54)
        Me.LabelResolutionY.Name = "LabelResolutionY"
        Me.LabelResolutionY.Size = New System.Drawing.Size(60, 14)
        Me.LabelResolutionY.TabIndex = 29
        Me.LabelResolutionY.Text = "Vertical (y)"
        '
        'LabelResolutionX
        '
        Me.LabelResolutionX.AutoSize = True
        Me.LabelResolutionX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResolutionX.Location = New System.Drawing.Point(9, 14)
        Me.LabelResolutionX.Name = "LabelResolutionX"
        Me.LabelResolutionX.Size = New System.Drawing.Size(72, 14)
        Me.LabelResolutionX.TabIndex = 28
        Me.LabelResolutionX.Text = "Horizontal (x)"
        '
        'ComboBoxResampling
        '
        Me.ComboBoxResampling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxResampling.FormattingEnabled = True
        Me.ComboBoxResampling.Location = New System.Drawing.Point(147, 29)
        Me.ComboBoxResampling.Name = "ComboBoxResampling"
        Me.ComboBoxResampling.Size = New System.Drawing.Size(189, 21)
        Me.ComboBoxResampling.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Resampling"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(308, 9)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(29, 13)
        Me.LinkLabel1.TabIndex = 35
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Help"
        '
        'FormResolution
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 156)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxResampling)
        Me.Controls.Add(Me.TextBoxResolutionY)
        Me.Controls.Add(Me.TextBoxResolutionX)
        Me.Controls.Add(Me.LabelResolutionY)
        Me.Controls.Add(Me.LabelResolutionX)
        Me.Controls.Add(Me.checkboxByteParity)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormResolution"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Resolution"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBoxResolutionY As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResolutionX As System.Windows.Forms.TextBox
    Friend WithEvents LabelResolutionY As System.Windows.Forms.Label
    Friend WithEvents LabelResolutionX As System.Windows.Forms.Label
    Friend WithEvents checkboxByteParity As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxResampling As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
