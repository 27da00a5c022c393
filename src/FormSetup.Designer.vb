<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetup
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
        Me.LabelFilter = New System.Windows.Forms.Label()
        Me.ComboBoxFilter = New System.Windows.Forms.ComboBox()
        Me.LabelSuffix = New System.Windows.Forms.Label()
        Me.TextBoxSuffix = New System.Windows.Forms.TextBox()
        Me.CheckBoxOverwrite = New System.Windows.Forms.CheckBox()
        Me.LabelMetrics = New System.Windows.Forms.Label()
        Me.ComboBoxMetrics = New System.Windows.Forms.ComboBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelFilter
        '
        Me.LabelFilter.Location = New System.Drawing.Point(12, 15)
        Me.LabelFilter.Name = "LabelFilter"
        Me.LabelFilter.Size = New System.Drawing.Size(120, 13)
        Me.LabelFilter.TabIndex = 0
        Me.LabelFilter.Text = "Default filter"
        '
        'ComboBoxFilter
        '
        Me.ComboBoxFilter.Location = New System.Drawing.Point(140, 12)
        Me.ComboBoxFilter.Name = "ComboBoxFilter"
        Me.ComboBoxFilter.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFilter.TabIndex = 1
        Me.ComboBoxFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LabelSuffix
        '
        Me.LabelSuffix.Location = New System.Drawing.Point(12, 43)
        Me.LabelSuffix.Name = "LabelSuffix"
        Me.LabelSuffix.Size = New System.Drawing.Size(120, 13)
        Me.LabelSuffix.TabIndex = 2
        Me.LabelSuffix.Text = "Default split suffix"
        '
        'TextBoxSuffix
        '
        Me.TextBoxSuffix.Location = New System.Drawing.Point(140, 40)
        Me.TextBoxSuffix.Name = "TextBoxSuffix"
        Me.TextBoxSuffix.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxSuffix.TabIndex = 3
        '
        'CheckBoxOverwrite
        '
        Me.CheckBoxOverwrite.Location = New System.Drawing.Point(15, 68)
        Me.CheckBoxOverwrite.Name = "CheckBoxOverwrite"
        Me.CheckBoxOverwrite.Size = New System.Drawing.Size(245, 20)
        Me.CheckBoxOverwrite.TabIndex = 4
        Me.CheckBoxOverwrite.Text = "Overwrite files without warning"
        '
        'LabelMetrics
        '
        Me.LabelMetrics.Location = New System.Drawing.Point(12, 97)
        Me.LabelMetrics.Name = "LabelMetrics"
        Me.LabelMetrics.Size = New System.Drawing.Size(120, 13)
        Me.LabelMetrics.TabIndex = 5
        Me.LabelMetrics.Text = "Units"
        '
        'ComboBoxMetrics
        '
        Me.ComboBoxMetrics.Location = New System.Drawing.Point(140, 94)
        Me.ComboBoxMetrics.Name = "ComboBoxMetrics"
        Me.ComboBoxMetrics.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxMetrics.TabIndex = 6
        Me.ComboBoxMetrics.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(110, 130)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(188, 130)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormSetup
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 166)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ComboBoxMetrics)
        Me.Controls.Add(Me.LabelMetrics)
        Me.Controls.Add(Me.CheckBoxOverwrite)
        Me.Controls.Add(Me.TextBoxSuffix)
        Me.Controls.Add(Me.LabelSuffix)
        Me.Controls.Add(Me.ComboBoxFilter)
        Me.Controls.Add(Me.LabelFilter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSetup"
        Me.ShowInTaskbar = False
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelFilter As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFilter As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxSuffix As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMetrics As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMetrics As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
