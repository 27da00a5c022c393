<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPDF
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
        Me.ButtonFiles = New System.Windows.Forms.Button()
        Me.ButtonFolder = New System.Windows.Forms.Button()
        Me.CheckBoxSubfolders = New System.Windows.Forms.CheckBox()
        Me.LabelFilter = New System.Windows.Forms.Label()
        Me.ComboBoxFilter = New System.Windows.Forms.ComboBox()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.LabelType = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'ButtonFiles
        '
        Me.ButtonFiles.Location = New System.Drawing.Point(12, 12)
        Me.ButtonFiles.Name = "ButtonFiles"
        Me.ButtonFiles.Size = New System.Drawing.Size(130, 24)
        Me.ButtonFiles.TabIndex = 0
        Me.ButtonFiles.Text = "Individual File(s)"
        Me.ButtonFiles.UseVisualStyleBackColor = True
        '
        'ButtonFolder
        '
        Me.ButtonFolder.Location = New System.Drawing.Point(150, 12)
        Me.ButtonFolder.Name = "ButtonFolder"
        Me.ButtonFolder.Size = New System.Drawing.Size(90, 24)
        Me.ButtonFolder.TabIndex = 1
        Me.ButtonFolder.Text = "Folder"
        Me.ButtonFolder.UseVisualStyleBackColor = True
        '
        'CheckBoxSubfolders
        '
        Me.CheckBoxSubfolders.Location = New System.Drawing.Point(15, 44)
        Me.CheckBoxSubfolders.Name = "CheckBoxSubfolders"
        Me.CheckBoxSubfolders.Size = New System.Drawing.Size(200, 20)
        Me.CheckBoxSubfolders.TabIndex = 2
        Me.CheckBoxSubfolders.Text = "Include nested subfolders"
        '
        'LabelFilter
        '
        Me.LabelFilter.Location = New System.Drawing.Point(12, 73)
        Me.LabelFilter.Name = "LabelFilter"
        Me.LabelFilter.Size = New System.Drawing.Size(60, 13)
        Me.LabelFilter.TabIndex = 3
        Me.LabelFilter.Text = "Filter"
        '
        'ComboBoxFilter
        '
        Me.ComboBoxFilter.Location = New System.Drawing.Point(80, 70)
        Me.ComboBoxFilter.Name = "ComboBoxFilter"
        Me.ComboBoxFilter.Size = New System.Drawing.Size(100, 21)
        Me.ComboBoxFilter.TabIndex = 4
        Me.ComboBoxFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LabelCount
        '
        Me.LabelCount.Location = New System.Drawing.Point(12, 102)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(330, 26)
        Me.LabelCount.TabIndex = 5
        Me.LabelCount.Text = "No files selected"
        '
        'LabelType
        '
        Me.LabelType.Location = New System.Drawing.Point(12, 137)
        Me.LabelType.Name = "LabelType"
        Me.LabelType.Size = New System.Drawing.Size(60, 13)
        Me.LabelType.TabIndex = 6
        Me.LabelType.Text = "PDF type"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.Location = New System.Drawing.Point(80, 134)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(100, 21)
        Me.ComboBoxType.TabIndex = 7
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(12, 172)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Location = New System.Drawing.Point(184, 172)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(72, 24)
        Me.ButtonHelp.TabIndex = 9
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(262, 172)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 24)
        Me.ButtonClose.TabIndex = 10
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 208)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.LabelType)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.ComboBoxFilter)
        Me.Controls.Add(Me.LabelFilter)
        Me.Controls.Add(Me.CheckBoxSubfolders)
        Me.Controls.Add(Me.ButtonFolder)
        Me.Controls.Add(Me.ButtonFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPDF"
        Me.ShowInTaskbar = False
        Me.Text = "Convert graphics files to PDF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonFiles As System.Windows.Forms.Button
    Friend WithEvents ButtonFolder As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents LabelFilter As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFilter As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents LabelType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
