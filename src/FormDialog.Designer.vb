<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDialog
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonOverwrite = New System.Windows.Forms.Button
        Me.ButtonAppend = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.CheckBoxDoNotDisplay = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'ButtonOverwrite
        '
        Me.ButtonOverwrite.Location = New System.Drawing.Point(136, 100)
        Me.ButtonOverwrite.Name = "ButtonOverwrite"
        Me.ButtonOverwrite.Size = New System.Drawing.Size(80, 24)
        Me.ButtonOverwrite.TabIndex = 1
        Me.ButtonOverwrite.TabStop = False
        Me.ButtonOverwrite.Text = "Overwrite"
        Me.ToolTip1.SetToolTip(Me.ButtonOverwrite, "Overwrite the file.  No recovery.")
        Me.ButtonOverwrite.UseVisualStyleBackColor = True
        '
        'ButtonAppend
        '
        Me.ButtonAppend.Location = New System.Drawing.Point(222, 100)
        Me.ButtonAppend.Name = "ButtonAppend"
        Me.ButtonAppend.Size = New System.Drawing.Size(80, 24)
        Me.ButtonAppend.TabIndex = 2
        Me.ButtonAppend.TabStop = False
        Me.ButtonAppend.Text = "Append"
        Me.ToolTip1.SetToolTip(Me.ButtonAppend, "Append Page(s) to Existing File.")
        Me.ButtonAppend.UseVisualStyleBackColor = True
        '
        'ButtonStop
        '
        Me.ButtonStop.Location = New System.Drawing.Point(308, 100)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(80, 24)
        Me.ButtonStop.TabIndex = 6
        Me.ButtonStop.TabStop = False
        Me.ButtonStop.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.ButtonStop, "Stop")
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'CheckBoxDoNotDisplay
        '
        Me.CheckBoxDoNotDisplay.AutoSize = True
        Me.CheckBoxDoNotDisplay.Location = New System.Drawing.Point(15, 68)
        Me.CheckBoxDoNotDisplay.Name = "CheckBoxDoNotDisplay"
        Me.CheckBoxDoNotDisplay.Size = New System.Drawing.Size(266, 17)
        Me.CheckBoxDoNotDisplay.TabIndex = 7
        Me.CheckBoxDoNotDisplay.Text = "Do not display this window for Overwrite or Append"
        Me.CheckBoxDoNotDisplay.UseVisualStyleBackColor = True
        '
        'FormDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 134)
        Me.Controls.Add(Me.CheckBoxDoNotDisplay)
        Me.Controls.Add(Me.ButtonStop)
        Me.Controls.Add(Me.ButtonAppend)
        Me.Controls.Add(Me.ButtonOverwrite)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDialog"
        Me.Text = "Save Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonOverwrite As System.Windows.Forms.Button
    Friend WithEvents ButtonAppend As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents CheckBoxDoNotDisplay As System.Windows.Forms.CheckBox
End Class
