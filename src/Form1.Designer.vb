Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
      Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
      Me.PanelOptions = New System.Windows.Forms.Panel
      Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
      Me.LabelArray = New System.Windows.Forms.Label
      Me.PictureBoxArray = New System.Windows.Forms.PictureBox
      Me.ButtonAbort = New System.Windows.Forms.Button
      Me.LabelStatus = New System.Windows.Forms.Label
      Me.FontDialog1 = New System.Windows.Forms.FontDialog
      Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
      Me.CheckBoxSubfolders = New System.Windows.Forms.CheckBox
      Me.ButtonFolder = New System.Windows.Forms.Button
      Me.ButtonSelected = New System.Windows.Forms.Button
      Me.LabelFilter = New System.Windows.Forms.Label
      Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
      Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
      Me.ComboBoxGraphicsFormat = New System.Windows.Forms.ComboBox
      Me.ComboBoxColorDepth = New System.Windows.Forms.ComboBox
      Me.Label10 = New System.Windows.Forms.Label
      Me.Label12 = New System.Windows.Forms.Label
      Me.LabelJPEGQ = New System.Windows.Forms.Label
      Me.ComboBoxTiffCompression = New System.Windows.Forms.ComboBox
      Me.LabelTiffcompression = New System.Windows.Forms.Label
      Me.Panel1 = New System.Windows.Forms.Panel
      Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
      Me.GroupBox4 = New System.Windows.Forms.GroupBox
      Me.CheckBoxMultistrip = New System.Windows.Forms.CheckBox
      Me.CheckBoxFillorder = New System.Windows.Forms.CheckBox
      Me.LabelTiffFormat = New System.Windows.Forms.Label
      Me.ComboBoxJPEGQ = New System.Windows.Forms.ComboBox
      Me.CheckBoxOverwriteFiles = New System.Windows.Forms.CheckBox
      Me.GroupBox1 = New System.Windows.Forms.GroupBox
      Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
      Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
      Me.TextBoxPageRange2 = New System.Windows.Forms.TextBox
      Me.TextBoxPageRange = New System.Windows.Forms.TextBox
      Me.LabelOtherformat = New System.Windows.Forms.Label
      Me.GroupBox2 = New System.Windows.Forms.GroupBox
      Me.ButtonFileView2 = New System.Windows.Forms.Button
      Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
      Me.ComboBoxFilter = New System.Windows.Forms.ComboBox
      Me.Label13 = New System.Windows.Forms.Label
      Me.ButtonOKConvert = New System.Windows.Forms.Button
      Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
      Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
      Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
      Me.ButtonOKSplit = New System.Windows.Forms.Button
      Me.ButtonOKCombine = New System.Windows.Forms.Button
      Me.ContextMenuStripCombine = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.ToolStripMenuItemSingle = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripMenuItemBatch = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
      Me.CombineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.OpenFileDialogXML = New System.Windows.Forms.OpenFileDialog
      Me.SaveFileDialogXML = New System.Windows.Forms.SaveFileDialog
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.ButtonPreview = New System.Windows.Forms.Button
      Me.ButtonClose = New System.Windows.Forms.Button
      Me.ButtonPageNext = New System.Windows.Forms.Button
      Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
      Me.ButtonPagePrevious = New System.Windows.Forms.Button
      Me.ButtonPage = New System.Windows.Forms.Button
      Me.ButtonFileView = New System.Windows.Forms.Button
      Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
      Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog
      Me.OpenFileDialogLog = New System.Windows.Forms.OpenFileDialog
      Me.ContextMenuStripFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.OpenFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
      Me.OpenLastProcessedFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
      Me.OpenErrorLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
      Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.SplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.CombineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
      Me.BackupInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.BackupOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.BackupClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
      Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
      Me.ContextMenuStripHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.HelpToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
      Me.FAQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.UpgradeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.WebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
      Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
      Me.RegisterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
      Me.PanelMenu = New System.Windows.Forms.Panel
      Me.ButtonMenuTemplates = New System.Windows.Forms.Button
      Me.Panel2 = New System.Windows.Forms.Panel
      Me.ButtonFileInfo = New System.Windows.Forms.Button
      Me.LabelErrors = New System.Windows.Forms.Label
      Me.LabelFile = New System.Windows.Forms.Label
      Me.ButtonMenuSetup = New System.Windows.Forms.Button
      Me.ButtonMenuHelp = New System.Windows.Forms.Button
      Me.ButtonMenuFile = New System.Windows.Forms.Button
      Me.ButtonMenuoptions = New System.Windows.Forms.Button
      Me.ContextMenuStripOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.Tiff2PDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.OtherSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.PictureBox1 = New System.Windows.Forms.PictureBox
      Me.OpenFileDialogView = New System.Windows.Forms.OpenFileDialog
      Me.OpenFileDialogBackup = New System.Windows.Forms.OpenFileDialog
      Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
      Me.InvisibleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.OpenFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.NextPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.OpenLastCreatedFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ContextMenuStripTemplates = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.OpenTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.CreateTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
      Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
      Me.ToolStripProgressBar2 = New System.Windows.Forms.ToolStripProgressBar
      Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
      Me.PanelOptions.SuspendLayout()
      CType(Me.PictureBoxArray, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel1.SuspendLayout()
      Me.GroupBox4.SuspendLayout()
      Me.GroupBox1.SuspendLayout()
      Me.GroupBox2.SuspendLayout()
      Me.ContextMenuStripCombine.SuspendLayout()
      Me.ContextMenuStripFile.SuspendLayout()
      Me.ContextMenuStripHelp.SuspendLayout()
      Me.PanelMenu.SuspendLayout()
      Me.Panel2.SuspendLayout()
      Me.ContextMenuStripOptions.SuspendLayout()
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.MenuStrip1.SuspendLayout()
      Me.ContextMenuStripTemplates.SuspendLayout()
      Me.StatusStrip1.SuspendLayout()
      Me.SuspendLayout()
      '
      'ImageList1
      '
      Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
      Me.ImageList1.Images.SetKeyName(0, "Tools.ico")
      Me.ImageList1.Images.SetKeyName(1, "Pen4.ico")
      Me.ImageList1.Images.SetKeyName(2, "Document.ico")
      '
      'PanelOptions
      '
      Me.PanelOptions.BackColor = System.Drawing.SystemColors.ScrollBar
      Me.PanelOptions.Controls.Add(Me.LinkLabel4)
      Me.PanelOptions.Controls.Add(Me.LabelArray)
      Me.PanelOptions.Controls.Add(Me.PictureBoxArray)
      Me.PanelOptions.Location = New System.Drawing.Point(1111, 129)
      Me.PanelOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.PanelOptions.Name = "PanelOptions"
      Me.PanelOptions.Size = New System.Drawing.Size(267, 422)
      Me.PanelOptions.TabIndex = 104
      '
      'LinkLabel4
      '
      Me.LinkLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.LinkLabel4.AutoSize = True
      Me.LinkLabel4.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LinkLabel4.Location = New System.Drawing.Point(221, 384)
      Me.LinkLabel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LinkLabel4.Name = "LinkLabel4"
      Me.LinkLabel4.Size = New System.Drawing.Size(41, 17)
      Me.LinkLabel4.TabIndex = 3
      Me.LinkLabel4.TabStop = True
      Me.LinkLabel4.Text = "Clear"
      '
      'LabelArray
      '
      Me.LabelArray.AutoSize = True
      Me.LabelArray.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LabelArray.Location = New System.Drawing.Point(68, 249)
      Me.LabelArray.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelArray.Name = "LabelArray"
      Me.LabelArray.Size = New System.Drawing.Size(76, 17)
      Me.LabelArray.TabIndex = 2
      Me.LabelArray.Text = "Labelarray"
      Me.LabelArray.Visible = False
      '
      'PictureBoxArray
      '
      Me.PictureBoxArray.BackColor = System.Drawing.SystemColors.ButtonShadow
      Me.PictureBoxArray.Location = New System.Drawing.Point(79, 191)
      Me.PictureBoxArray.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.PictureBoxArray.Name = "PictureBoxArray"
      Me.PictureBoxArray.Size = New System.Drawing.Size(117, 41)
      Me.PictureBoxArray.TabIndex = 1
      Me.PictureBoxArray.TabStop = False
      Me.PictureBoxArray.Visible = False
      '
      'ButtonAbort
      '
      Me.ButtonAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ButtonAbort.BackColor = System.Drawing.Color.Red
      Me.ButtonAbort.Location = New System.Drawing.Point(1084, 623)
      Me.ButtonAbort.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonAbort.Name = "ButtonAbort"
      Me.ButtonAbort.Size = New System.Drawing.Size(141, 27)
      Me.ButtonAbort.TabIndex = 94
      Me.ButtonAbort.TabStop = False
      Me.ButtonAbort.Text = "STOP"
      Me.ButtonAbort.UseVisualStyleBackColor = False
      Me.ButtonAbort.Visible = False
      '
      'LabelStatus
      '
      Me.LabelStatus.AutoSize = True
      Me.LabelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.LabelStatus.Location = New System.Drawing.Point(1063, 101)
      Me.LabelStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelStatus.MinimumSize = New System.Drawing.Size(159, 24)
      Me.LabelStatus.Name = "LabelStatus"
      Me.LabelStatus.Size = New System.Drawing.Size(159, 24)
      Me.LabelStatus.TabIndex = 3
      Me.LabelStatus.Text = "LabelStatus"
      Me.LabelStatus.Visible = False
      '
      'ColorDialog1
      '
      Me.ColorDialog1.AllowFullOpen = False
      Me.ColorDialog1.SolidColorOnly = True
      '
      'CheckBoxSubfolders
      '
      Me.CheckBoxSubfolders.Enabled = False
      Me.CheckBoxSubfolders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CheckBoxSubfolders.ForeColor = System.Drawing.SystemColors.ControlText
      Me.CheckBoxSubfolders.Location = New System.Drawing.Point(172, 60)
      Me.CheckBoxSubfolders.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.CheckBoxSubfolders.Name = "CheckBoxSubfolders"
      Me.CheckBoxSubfolders.Size = New System.Drawing.Size(139, 25)
      Me.CheckBoxSubfolders.TabIndex = 68
      Me.CheckBoxSubfolders.TabStop = False
      Me.CheckBoxSubfolders.Text = "Incl subfolders"
      '
      'ButtonFolder
      '
      Me.ButtonFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonFolder.Location = New System.Drawing.Point(171, 25)
      Me.ButtonFolder.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonFolder.Name = "ButtonFolder"
      Me.ButtonFolder.Size = New System.Drawing.Size(139, 30)
      Me.ButtonFolder.TabIndex = 67
      Me.ButtonFolder.TabStop = False
      Me.ButtonFolder.Text = "Folder"
      Me.ToolTip1.SetToolTip(Me.ButtonFolder, "Select all files from a folder")
      '
      'ButtonSelected
      '
      Me.ButtonSelected.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
      Me.ButtonSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonSelected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonSelected.Location = New System.Drawing.Point(8, 25)
      Me.ButtonSelected.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonSelected.Name = "ButtonSelected"
      Me.ButtonSelected.Size = New System.Drawing.Size(139, 30)
      Me.ButtonSelected.TabIndex = 66
      Me.ButtonSelected.TabStop = False
      Me.ButtonSelected.Text = "File(s)"
      Me.ToolTip1.SetToolTip(Me.ButtonSelected, "Select individual files")
      '
      'LabelFilter
      '
      Me.LabelFilter.Enabled = False
      Me.LabelFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LabelFilter.ForeColor = System.Drawing.SystemColors.ControlText
      Me.LabelFilter.Location = New System.Drawing.Point(7, 70)
      Me.LabelFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelFilter.Name = "LabelFilter"
      Me.LabelFilter.Size = New System.Drawing.Size(56, 20)
      Me.LabelFilter.TabIndex = 70
      Me.LabelFilter.Text = "Filter"
      '
      'FolderBrowserDialog1
      '
      Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
      Me.FolderBrowserDialog1.ShowNewFolderButton = False
      '
      'ComboBoxGraphicsFormat
      '
      Me.ComboBoxGraphicsFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboBoxGraphicsFormat.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBoxGraphicsFormat.FormattingEnabled = True
      Me.ComboBoxGraphicsFormat.Location = New System.Drawing.Point(8, 50)
      Me.ComboBoxGraphicsFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ComboBoxGraphicsFormat.Name = "ComboBoxGraphicsFormat"
      Me.ComboBoxGraphicsFormat.Size = New System.Drawing.Size(137, 29)
      Me.ComboBoxGraphicsFormat.TabIndex = 77
      Me.ComboBoxGraphicsFormat.TabStop = False
      '
      'ComboBoxColorDepth
      '
      Me.ComboBoxColorDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboBoxColorDepth.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBoxColorDepth.FormattingEnabled = True
      Me.ComboBoxColorDepth.Location = New System.Drawing.Point(8, 107)
      Me.ComboBoxColorDepth.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ComboBoxColorDepth.Name = "ComboBoxColorDepth"
      Me.ComboBoxColorDepth.Size = New System.Drawing.Size(137, 29)
      Me.ComboBoxColorDepth.TabIndex = 79
      Me.ComboBoxColorDepth.TabStop = False
      '
      'Label10
      '
      Me.Label10.AutoSize = True
      Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label10.Location = New System.Drawing.Point(4, 28)
      Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(109, 16)
      Me.Label10.TabIndex = 80
      Me.Label10.Text = "Graphics format"
      '
      'Label12
      '
      Me.Label12.AutoSize = True
      Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label12.Location = New System.Drawing.Point(8, 86)
      Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label12.Name = "Label12"
      Me.Label12.Size = New System.Drawing.Size(82, 16)
      Me.Label12.TabIndex = 82
      Me.Label12.Text = "Color depth"
      '
      'LabelJPEGQ
      '
      Me.LabelJPEGQ.AutoEllipsis = True
      Me.LabelJPEGQ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LabelJPEGQ.ForeColor = System.Drawing.SystemColors.ControlText
      Me.LabelJPEGQ.Location = New System.Drawing.Point(167, 86)
      Me.LabelJPEGQ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelJPEGQ.Name = "LabelJPEGQ"
      Me.LabelJPEGQ.Size = New System.Drawing.Size(91, 17)
      Me.LabelJPEGQ.TabIndex = 86
      Me.LabelJPEGQ.Text = "JPEG quality"
      '
      'ComboBoxTiffCompression
      '
      Me.ComboBoxTiffCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboBoxTiffCompression.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBoxTiffCompression.FormattingEnabled = True
      Me.ComboBoxTiffCompression.Location = New System.Drawing.Point(171, 50)
      Me.ComboBoxTiffCompression.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ComboBoxTiffCompression.Name = "ComboBoxTiffCompression"
      Me.ComboBoxTiffCompression.Size = New System.Drawing.Size(137, 29)
      Me.ComboBoxTiffCompression.TabIndex = 88
      Me.ComboBoxTiffCompression.TabStop = False
      '
      'LabelTiffcompression
      '
      Me.LabelTiffcompression.AutoSize = True
      Me.LabelTiffcompression.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LabelTiffcompression.ForeColor = System.Drawing.SystemColors.ControlText
      Me.LabelTiffcompression.Location = New System.Drawing.Point(167, 28)
      Me.LabelTiffcompression.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelTiffcompression.Name = "LabelTiffcompression"
      Me.LabelTiffcompression.Size = New System.Drawing.Size(122, 16)
      Me.LabelTiffcompression.TabIndex = 90
      Me.LabelTiffcompression.Text = "TIFF compression"
      '
      'Panel1
      '
      Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonShadow
      Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.Panel1.Controls.Add(Me.LinkLabel5)
      Me.Panel1.Controls.Add(Me.GroupBox4)
      Me.Panel1.Controls.Add(Me.CheckBoxOverwriteFiles)
      Me.Panel1.Controls.Add(Me.GroupBox1)
      Me.Panel1.Controls.Add(Me.LabelOtherformat)
      Me.Panel1.Controls.Add(Me.GroupBox2)
      Me.Panel1.Location = New System.Drawing.Point(16, 92)
      Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(346, 521)
      Me.Panel1.TabIndex = 93
      '
      'LinkLabel5
      '
      Me.LinkLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.LinkLabel5.AutoSize = True
      Me.LinkLabel5.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LinkLabel5.Location = New System.Drawing.Point(271, 485)
      Me.LinkLabel5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LinkLabel5.Name = "LinkLabel5"
      Me.LinkLabel5.Size = New System.Drawing.Size(45, 17)
      Me.LinkLabel5.TabIndex = 107
      Me.LinkLabel5.TabStop = True
      Me.LinkLabel5.Text = "Reset"
      Me.ToolTip1.SetToolTip(Me.LinkLabel5, "Clear settings in left panel." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right-click to clear ALL." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
      '
      'GroupBox4
      '
      Me.GroupBox4.Controls.Add(Me.CheckBoxMultistrip)
      Me.GroupBox4.Controls.Add(Me.CheckBoxFillorder)
      Me.GroupBox4.Controls.Add(Me.LabelTiffFormat)
      Me.GroupBox4.Controls.Add(Me.Label10)
      Me.GroupBox4.Controls.Add(Me.ComboBoxGraphicsFormat)
      Me.GroupBox4.Controls.Add(Me.ComboBoxColorDepth)
      Me.GroupBox4.Controls.Add(Me.Label12)
      Me.GroupBox4.Controls.Add(Me.ComboBoxTiffCompression)
      Me.GroupBox4.Controls.Add(Me.LabelJPEGQ)
      Me.GroupBox4.Controls.Add(Me.LabelTiffcompression)
      Me.GroupBox4.Controls.Add(Me.ComboBoxJPEGQ)
      Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.GroupBox4.Location = New System.Drawing.Point(12, 263)
      Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox4.Name = "GroupBox4"
      Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox4.Size = New System.Drawing.Size(320, 209)
      Me.GroupBox4.TabIndex = 106
      Me.GroupBox4.TabStop = False
      Me.GroupBox4.Text = "Graphics formats"
      '
      'CheckBoxMultistrip
      '
      Me.CheckBoxMultistrip.AutoSize = True
      Me.CheckBoxMultistrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CheckBoxMultistrip.ForeColor = System.Drawing.Color.Black
      Me.CheckBoxMultistrip.Location = New System.Drawing.Point(171, 172)
      Me.CheckBoxMultistrip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.CheckBoxMultistrip.Name = "CheckBoxMultistrip"
      Me.CheckBoxMultistrip.Size = New System.Drawing.Size(86, 20)
      Me.CheckBoxMultistrip.TabIndex = 107
      Me.CheckBoxMultistrip.Text = "Multistrip"
      Me.CheckBoxMultistrip.UseVisualStyleBackColor = True
      '
      'CheckBoxFillorder
      '
      Me.CheckBoxFillorder.AutoSize = True
      Me.CheckBoxFillorder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CheckBoxFillorder.ForeColor = System.Drawing.Color.Black
      Me.CheckBoxFillorder.Location = New System.Drawing.Point(11, 172)
      Me.CheckBoxFillorder.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.CheckBoxFillorder.Name = "CheckBoxFillorder"
      Me.CheckBoxFillorder.Size = New System.Drawing.Size(95, 20)
      Me.CheckBoxFillorder.TabIndex = 106
      Me.CheckBoxFillorder.Text = "Fillorder-2"
      Me.CheckBoxFillorder.UseVisualStyleBackColor = True
      '
      'LabelTiffFormat
      '
      Me.LabelTiffFormat.AutoSize = True
      Me.LabelTiffFormat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LabelTiffFormat.ForeColor = System.Drawing.SystemColors.ControlText
      Me.LabelTiffFormat.Location = New System.Drawing.Point(8, 149)
      Me.LabelTiffFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelTiffFormat.Name = "LabelTiffFormat"
      Me.LabelTiffFormat.Size = New System.Drawing.Size(119, 16)
      Me.LabelTiffFormat.TabIndex = 105
      Me.LabelTiffFormat.Text = "Tiff special format"
      '
      'ComboBoxJPEGQ
      '
      Me.ComboBoxJPEGQ.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBoxJPEGQ.FormattingEnabled = True
      Me.ComboBoxJPEGQ.Location = New System.Drawing.Point(171, 108)
      Me.ComboBoxJPEGQ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ComboBoxJPEGQ.Name = "ComboBoxJPEGQ"
      Me.ComboBoxJPEGQ.Size = New System.Drawing.Size(139, 29)
      Me.ComboBoxJPEGQ.TabIndex = 91
      Me.ComboBoxJPEGQ.TabStop = False
      '
      'CheckBoxOverwriteFiles
      '
      Me.CheckBoxOverwriteFiles.AutoSize = True
      Me.CheckBoxOverwriteFiles.Location = New System.Drawing.Point(12, 484)
      Me.CheckBoxOverwriteFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.CheckBoxOverwriteFiles.Name = "CheckBoxOverwriteFiles"
      Me.CheckBoxOverwriteFiles.Size = New System.Drawing.Size(220, 21)
      Me.CheckBoxOverwriteFiles.TabIndex = 103
      Me.CheckBoxOverwriteFiles.TabStop = False
      Me.CheckBoxOverwriteFiles.Text = "Overwrite files without warning"
      Me.CheckBoxOverwriteFiles.UseVisualStyleBackColor = True
      '
      'GroupBox1
      '
      Me.GroupBox1.Controls.Add(Me.LinkLabel3)
      Me.GroupBox1.Controls.Add(Me.LinkLabel2)
      Me.GroupBox1.Controls.Add(Me.TextBoxPageRange2)
      Me.GroupBox1.Controls.Add(Me.TextBoxPageRange)
      Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.GroupBox1.Location = New System.Drawing.Point(12, 153)
      Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox1.Size = New System.Drawing.Size(320, 97)
      Me.GroupBox1.TabIndex = 99
      Me.GroupBox1.TabStop = False
      Me.GroupBox1.Text = "Page ranges"
      '
      'LinkLabel3
      '
      Me.LinkLabel3.AutoSize = True
      Me.LinkLabel3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LinkLabel3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LinkLabel3.Location = New System.Drawing.Point(241, 32)
      Me.LinkLabel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LinkLabel3.Name = "LinkLabel3"
      Me.LinkLabel3.Size = New System.Drawing.Size(36, 16)
      Me.LinkLabel3.TabIndex = 103
      Me.LinkLabel3.TabStop = True
      Me.LinkLabel3.Text = "Help"
      '
      'LinkLabel2
      '
      Me.LinkLabel2.AutoSize = True
      Me.LinkLabel2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LinkLabel2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LinkLabel2.Location = New System.Drawing.Point(241, 55)
      Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LinkLabel2.Name = "LinkLabel2"
      Me.LinkLabel2.Size = New System.Drawing.Size(62, 16)
      Me.LinkLabel2.TabIndex = 102
      Me.LinkLabel2.TabStop = True
      Me.LinkLabel2.Text = "Samples"
      '
      'TextBoxPageRange2
      '
      Me.TextBoxPageRange2.AllowDrop = True
      Me.TextBoxPageRange2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TextBoxPageRange2.Location = New System.Drawing.Point(8, 63)
      Me.TextBoxPageRange2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.TextBoxPageRange2.Name = "TextBoxPageRange2"
      Me.TextBoxPageRange2.Size = New System.Drawing.Size(215, 23)
      Me.TextBoxPageRange2.TabIndex = 82
      Me.TextBoxPageRange2.TabStop = False
      Me.TextBoxPageRange2.Tag = "TEXT2"
      Me.ToolTip1.SetToolTip(Me.TextBoxPageRange2, "To edit all pages, keep field blank")
      '
      'TextBoxPageRange
      '
      Me.TextBoxPageRange.AllowDrop = True
      Me.TextBoxPageRange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TextBoxPageRange.Location = New System.Drawing.Point(8, 32)
      Me.TextBoxPageRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.TextBoxPageRange.Name = "TextBoxPageRange"
      Me.TextBoxPageRange.Size = New System.Drawing.Size(216, 23)
      Me.TextBoxPageRange.TabIndex = 77
      Me.TextBoxPageRange.TabStop = False
      Me.TextBoxPageRange.Tag = "TEXT2"
      Me.ToolTip1.SetToolTip(Me.TextBoxPageRange, "To process all pages, keep field blank.")
      '
      'LabelOtherformat
      '
      Me.LabelOtherformat.AutoSize = True
      Me.LabelOtherformat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.LabelOtherformat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.LabelOtherformat.Location = New System.Drawing.Point(292, 476)
      Me.LabelOtherformat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelOtherformat.MinimumSize = New System.Drawing.Size(39, 2)
      Me.LabelOtherformat.Name = "LabelOtherformat"
      Me.LabelOtherformat.Size = New System.Drawing.Size(39, 19)
      Me.LabelOtherformat.TabIndex = 94
      '
      'GroupBox2
      '
      Me.GroupBox2.Controls.Add(Me.ButtonFileView2)
      Me.GroupBox2.Controls.Add(Me.LinkLabel1)
      Me.GroupBox2.Controls.Add(Me.ComboBoxFilter)
      Me.GroupBox2.Controls.Add(Me.Label13)
      Me.GroupBox2.Controls.Add(Me.ButtonSelected)
      Me.GroupBox2.Controls.Add(Me.CheckBoxSubfolders)
      Me.GroupBox2.Controls.Add(Me.ButtonFolder)
      Me.GroupBox2.Controls.Add(Me.LabelFilter)
      Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
      Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox2.Name = "GroupBox2"
      Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.GroupBox2.Size = New System.Drawing.Size(320, 130)
      Me.GroupBox2.TabIndex = 0
      Me.GroupBox2.TabStop = False
      Me.GroupBox2.Text = "Select source files"
      '
      'ButtonFileView2
      '
      Me.ButtonFileView2.Enabled = False
      Me.ButtonFileView2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonFileView2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonFileView2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.ButtonFileView2.Location = New System.Drawing.Point(171, 89)
      Me.ButtonFileView2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonFileView2.Name = "ButtonFileView2"
      Me.ButtonFileView2.Size = New System.Drawing.Size(137, 30)
      Me.ButtonFileView2.TabIndex = 102
      Me.ButtonFileView2.TabStop = False
      Me.ButtonFileView2.Text = "List of files"
      Me.ToolTip1.SetToolTip(Me.ButtonFileView2, "Use list of files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to view files or add files")
      Me.ButtonFileView2.UseVisualStyleBackColor = True
      '
      'LinkLabel1
      '
      Me.LinkLabel1.AutoSize = True
      Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LinkLabel1.Location = New System.Drawing.Point(80, 66)
      Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LinkLabel1.Name = "LinkLabel1"
      Me.LinkLabel1.Size = New System.Drawing.Size(62, 16)
      Me.LinkLabel1.TabIndex = 101
      Me.LinkLabel1.TabStop = True
      Me.LinkLabel1.Text = "Samples"
      '
      'ComboBoxFilter
      '
      Me.ComboBoxFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboBoxFilter.Enabled = False
      Me.ComboBoxFilter.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBoxFilter.FormattingEnabled = True
      Me.ComboBoxFilter.Location = New System.Drawing.Point(8, 90)
      Me.ComboBoxFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ComboBoxFilter.Name = "ComboBoxFilter"
      Me.ComboBoxFilter.Size = New System.Drawing.Size(137, 26)
      Me.ComboBoxFilter.TabIndex = 100
      Me.ComboBoxFilter.TabStop = False
      '
      'Label13
      '
      Me.Label13.AutoSize = True
      Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label13.Location = New System.Drawing.Point(148, 37)
      Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label13.Name = "Label13"
      Me.Label13.Size = New System.Drawing.Size(21, 16)
      Me.Label13.TabIndex = 99
      Me.Label13.Text = "or"
      '
      'ButtonOKConvert
      '
      Me.ButtonOKConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ButtonOKConvert.Enabled = False
      Me.ButtonOKConvert.Location = New System.Drawing.Point(157, 624)
      Me.ButtonOKConvert.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonOKConvert.Name = "ButtonOKConvert"
      Me.ButtonOKConvert.Size = New System.Drawing.Size(155, 26)
      Me.ButtonOKConvert.TabIndex = 86
      Me.ButtonOKConvert.TabStop = False
      Me.ButtonOKConvert.Text = "Convert+Save"
      Me.ButtonOKConvert.UseVisualStyleBackColor = True
      '
      'FolderBrowserDialog2
      '
      Me.FolderBrowserDialog2.RootFolder = System.Environment.SpecialFolder.MyComputer
      Me.FolderBrowserDialog2.ShowNewFolderButton = False
      '
      'OpenFileDialog2
      '
      Me.OpenFileDialog2.FileName = "OpenFileDialog2"
      '
      'ButtonOKSplit
      '
      Me.ButtonOKSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ButtonOKSplit.Enabled = False
      Me.ButtonOKSplit.Location = New System.Drawing.Point(320, 624)
      Me.ButtonOKSplit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonOKSplit.Name = "ButtonOKSplit"
      Me.ButtonOKSplit.Size = New System.Drawing.Size(155, 26)
      Me.ButtonOKSplit.TabIndex = 86
      Me.ButtonOKSplit.TabStop = False
      Me.ButtonOKSplit.Text = "Split+Save"
      Me.ToolTip1.SetToolTip(Me.ButtonOKSplit, "(Convert and) split multipage files to single page files")
      Me.ButtonOKSplit.UseVisualStyleBackColor = True
      '
      'ButtonOKCombine
      '
      Me.ButtonOKCombine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ButtonOKCombine.Enabled = False
      Me.ButtonOKCombine.Location = New System.Drawing.Point(483, 624)
      Me.ButtonOKCombine.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonOKCombine.Name = "ButtonOKCombine"
      Me.ButtonOKCombine.Size = New System.Drawing.Size(155, 26)
      Me.ButtonOKCombine.TabIndex = 80
      Me.ButtonOKCombine.TabStop = False
      Me.ButtonOKCombine.Text = "Combine+Save"
      Me.ToolTip1.SetToolTip(Me.ButtonOKCombine, "(Convert and) combine all files to a multipage Tiff")
      Me.ButtonOKCombine.UseVisualStyleBackColor = True
      '
      'ContextMenuStripCombine
      '
      Me.ContextMenuStripCombine.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSingle, Me.ToolStripMenuItemBatch, Me.ToolStripSeparator9, Me.CombineHelpToolStripMenuItem})
      Me.ContextMenuStripCombine.Name = "ContextMenuStripCombine"
      Me.ContextMenuStripCombine.Size = New System.Drawing.Size(213, 82)
      '
      'ToolStripMenuItemSingle
      '
      Me.ToolStripMenuItemSingle.Name = "ToolStripMenuItemSingle"
      Me.ToolStripMenuItemSingle.Size = New System.Drawing.Size(212, 24)
      Me.ToolStripMenuItemSingle.Text = "Single output file"
      '
      'ToolStripMenuItemBatch
      '
      Me.ToolStripMenuItemBatch.Name = "ToolStripMenuItemBatch"
      Me.ToolStripMenuItemBatch.Size = New System.Drawing.Size(212, 24)
      Me.ToolStripMenuItemBatch.Text = "Multiple output files"
      '
      'ToolStripSeparator9
      '
      Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
      Me.ToolStripSeparator9.Size = New System.Drawing.Size(209, 6)
      '
      'CombineHelpToolStripMenuItem
      '
      Me.CombineHelpToolStripMenuItem.Name = "CombineHelpToolStripMenuItem"
      Me.CombineHelpToolStripMenuItem.Size = New System.Drawing.Size(212, 24)
      Me.CombineHelpToolStripMenuItem.Text = "Help"
      '
      'ButtonPreview
      '
      Me.ButtonPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ButtonPreview.Enabled = False
      Me.ButtonPreview.Location = New System.Drawing.Point(16, 624)
      Me.ButtonPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonPreview.Name = "ButtonPreview"
      Me.ButtonPreview.Size = New System.Drawing.Size(107, 26)
      Me.ButtonPreview.TabIndex = 86
      Me.ButtonPreview.TabStop = False
      Me.ButtonPreview.Text = "Preview"
      Me.ToolTip1.SetToolTip(Me.ButtonPreview, "Preview initial page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
      Me.ButtonPreview.UseVisualStyleBackColor = True
      '
      'ButtonClose
      '
      Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ButtonClose.Location = New System.Drawing.Point(1241, 624)
      Me.ButtonClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonClose.Name = "ButtonClose"
      Me.ButtonClose.Size = New System.Drawing.Size(120, 26)
      Me.ButtonClose.TabIndex = 107
      Me.ButtonClose.TabStop = False
      Me.ButtonClose.Text = "Close"
      Me.ToolTip1.SetToolTip(Me.ButtonClose, "Convert & combine all files to a multipage Tiff")
      Me.ButtonClose.UseVisualStyleBackColor = True
      '
      'ButtonPageNext
      '
      Me.ButtonPageNext.Enabled = False
      Me.ButtonPageNext.ImageIndex = 3
      Me.ButtonPageNext.ImageList = Me.ImageList2
      Me.ButtonPageNext.Location = New System.Drawing.Point(387, 0)
      Me.ButtonPageNext.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonPageNext.Name = "ButtonPageNext"
      Me.ButtonPageNext.Size = New System.Drawing.Size(48, 44)
      Me.ButtonPageNext.TabIndex = 3
      Me.ButtonPageNext.TabStop = False
      Me.ToolTip1.SetToolTip(Me.ButtonPageNext, "Next page (CTRL+N)")
      Me.ButtonPageNext.UseVisualStyleBackColor = True
      '
      'ImageList2
      '
      Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
      Me.ImageList2.Images.SetKeyName(0, "checkgray3.bmp")
      Me.ImageList2.Images.SetKeyName(1, "checkred3.bmp")
      Me.ImageList2.Images.SetKeyName(2, "arrow36left.png")
      Me.ImageList2.Images.SetKeyName(3, "arrow36right.png")
      '
      'ButtonPagePrevious
      '
      Me.ButtonPagePrevious.Enabled = False
      Me.ButtonPagePrevious.ImageIndex = 2
      Me.ButtonPagePrevious.ImageList = Me.ImageList2
      Me.ButtonPagePrevious.Location = New System.Drawing.Point(331, 0)
      Me.ButtonPagePrevious.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonPagePrevious.Name = "ButtonPagePrevious"
      Me.ButtonPagePrevious.Size = New System.Drawing.Size(48, 44)
      Me.ButtonPagePrevious.TabIndex = 2
      Me.ButtonPagePrevious.TabStop = False
      Me.ToolTip1.SetToolTip(Me.ButtonPagePrevious, "Previous page")
      Me.ButtonPagePrevious.UseVisualStyleBackColor = True
      '
      'ButtonPage
      '
      Me.ButtonPage.Enabled = False
      Me.ButtonPage.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonPage.ForeColor = System.Drawing.SystemColors.ControlDark
      Me.ButtonPage.Location = New System.Drawing.Point(260, 0)
      Me.ButtonPage.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonPage.Name = "ButtonPage"
      Me.ButtonPage.Size = New System.Drawing.Size(63, 44)
      Me.ButtonPage.TabIndex = 5
      Me.ButtonPage.TabStop = False
      Me.ButtonPage.Text = "Page..."
      Me.ToolTip1.SetToolTip(Me.ButtonPage, "Select any page")
      Me.ButtonPage.UseVisualStyleBackColor = True
      '
      'ButtonFileView
      '
      Me.ButtonFileView.Enabled = False
      Me.ButtonFileView.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonFileView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonFileView.ForeColor = System.Drawing.SystemColors.ControlText
      Me.ButtonFileView.Location = New System.Drawing.Point(7, 0)
      Me.ButtonFileView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonFileView.Name = "ButtonFileView"
      Me.ButtonFileView.Size = New System.Drawing.Size(120, 44)
      Me.ButtonFileView.TabIndex = 4
      Me.ButtonFileView.TabStop = False
      Me.ButtonFileView.Text = "List of files"
      Me.ToolTip1.SetToolTip(Me.ButtonFileView, "Use list of files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to view files or add files")
      Me.ButtonFileView.UseVisualStyleBackColor = True
      '
      'NotifyIcon1
      '
      Me.NotifyIcon1.Text = "NotifyIcon1"
      Me.NotifyIcon1.Visible = True
      '
      'ContextMenuStripFile
      '
      Me.ContextMenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem1, Me.ToolStripSeparator4, Me.OpenLastProcessedFileToolStripMenuItem, Me.ToolStripSeparator7, Me.OpenErrorLogToolStripMenuItem, Me.ToolStripSeparator14, Me.PreviewToolStripMenuItem, Me.ConvertToolStripMenuItem, Me.SplitToolStripMenuItem, Me.CombineToolStripMenuItem, Me.ToolStripSeparator5, Me.BackupInformationToolStripMenuItem, Me.BackupOpenToolStripMenuItem, Me.BackupClearToolStripMenuItem, Me.ToolStripSeparator6, Me.ExitToolStripMenuItem1})
      Me.ContextMenuStripFile.Name = "ContextMenuStripFile"
      Me.ContextMenuStripFile.Size = New System.Drawing.Size(355, 386)
      '
      'OpenFileToolStripMenuItem1
      '
      Me.OpenFileToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OpenFileToolStripMenuItem1.Name = "OpenFileToolStripMenuItem1"
      Me.OpenFileToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
      Me.OpenFileToolStripMenuItem1.Size = New System.Drawing.Size(354, 32)
      Me.OpenFileToolStripMenuItem1.Text = "Open file(s)"
      '
      'ToolStripSeparator4
      '
      Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
      Me.ToolStripSeparator4.Size = New System.Drawing.Size(351, 6)
      '
      'OpenLastProcessedFileToolStripMenuItem
      '
      Me.OpenLastProcessedFileToolStripMenuItem.Enabled = False
      Me.OpenLastProcessedFileToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OpenLastProcessedFileToolStripMenuItem.Name = "OpenLastProcessedFileToolStripMenuItem"
      Me.OpenLastProcessedFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
      Me.OpenLastProcessedFileToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.OpenLastProcessedFileToolStripMenuItem.Text = "Open last processed file"
      '
      'ToolStripSeparator7
      '
      Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
      Me.ToolStripSeparator7.Size = New System.Drawing.Size(351, 6)
      '
      'OpenErrorLogToolStripMenuItem
      '
      Me.OpenErrorLogToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OpenErrorLogToolStripMenuItem.Name = "OpenErrorLogToolStripMenuItem"
      Me.OpenErrorLogToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.OpenErrorLogToolStripMenuItem.Text = "Open error log"
      '
      'ToolStripSeparator14
      '
      Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
      Me.ToolStripSeparator14.Size = New System.Drawing.Size(351, 6)
      '
      'PreviewToolStripMenuItem
      '
      Me.PreviewToolStripMenuItem.Enabled = False
      Me.PreviewToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
      Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.PreviewToolStripMenuItem.Text = "Preview"
      '
      'ConvertToolStripMenuItem
      '
      Me.ConvertToolStripMenuItem.Enabled = False
      Me.ConvertToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ConvertToolStripMenuItem.Name = "ConvertToolStripMenuItem"
      Me.ConvertToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.ConvertToolStripMenuItem.Text = "Convert"
      '
      'SplitToolStripMenuItem
      '
      Me.SplitToolStripMenuItem.Enabled = False
      Me.SplitToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SplitToolStripMenuItem.Name = "SplitToolStripMenuItem"
      Me.SplitToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.SplitToolStripMenuItem.Text = "Convert/Split"
      '
      'CombineToolStripMenuItem
      '
      Me.CombineToolStripMenuItem.Enabled = False
      Me.CombineToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CombineToolStripMenuItem.Name = "CombineToolStripMenuItem"
      Me.CombineToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.CombineToolStripMenuItem.Text = "Convert/Combine"
      '
      'ToolStripSeparator5
      '
      Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
      Me.ToolStripSeparator5.Size = New System.Drawing.Size(351, 6)
      '
      'BackupInformationToolStripMenuItem
      '
      Me.BackupInformationToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BackupInformationToolStripMenuItem.Name = "BackupInformationToolStripMenuItem"
      Me.BackupInformationToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.BackupInformationToolStripMenuItem.Text = "Backup: Information"
      '
      'BackupOpenToolStripMenuItem
      '
      Me.BackupOpenToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BackupOpenToolStripMenuItem.Name = "BackupOpenToolStripMenuItem"
      Me.BackupOpenToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.BackupOpenToolStripMenuItem.Text = "Backup: Open"
      '
      'BackupClearToolStripMenuItem
      '
      Me.BackupClearToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BackupClearToolStripMenuItem.Name = "BackupClearToolStripMenuItem"
      Me.BackupClearToolStripMenuItem.Size = New System.Drawing.Size(354, 32)
      Me.BackupClearToolStripMenuItem.Text = "Backup: Clear..."
      '
      'ToolStripSeparator6
      '
      Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
      Me.ToolStripSeparator6.Size = New System.Drawing.Size(351, 6)
      '
      'ExitToolStripMenuItem1
      '
      Me.ExitToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
      Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(354, 32)
      Me.ExitToolStripMenuItem1.Text = "Exit"
      '
      'ContextMenuStripHelp
      '
      Me.ContextMenuStripHelp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ContextMenuStripHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem2, Me.ToolStripSeparator1, Me.FAQToolStripMenuItem, Me.UpgradeToolStripMenuItem, Me.WebsiteToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem, Me.ToolStripSeparator3, Me.RegisterToolStripMenuItem1})
      Me.ContextMenuStripHelp.Name = "ContextMenuStripHelp"
      Me.ContextMenuStripHelp.Size = New System.Drawing.Size(365, 214)
      '
      'HelpToolStripMenuItem2
      '
      Me.HelpToolStripMenuItem2.Name = "HelpToolStripMenuItem2"
      Me.HelpToolStripMenuItem2.Size = New System.Drawing.Size(364, 32)
      Me.HelpToolStripMenuItem2.Text = "Help"
      '
      'ToolStripSeparator1
      '
      Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
      Me.ToolStripSeparator1.Size = New System.Drawing.Size(361, 6)
      '
      'FAQToolStripMenuItem
      '
      Me.FAQToolStripMenuItem.Name = "FAQToolStripMenuItem"
      Me.FAQToolStripMenuItem.Size = New System.Drawing.Size(364, 32)
      Me.FAQToolStripMenuItem.Text = "Frequently asked questions FAQ"
      '
      'UpgradeToolStripMenuItem
      '
      Me.UpgradeToolStripMenuItem.Name = "UpgradeToolStripMenuItem"
      Me.UpgradeToolStripMenuItem.Size = New System.Drawing.Size(364, 32)
      Me.UpgradeToolStripMenuItem.Text = "Upgrade information"
      '
      'WebsiteToolStripMenuItem
      '
      Me.WebsiteToolStripMenuItem.Name = "WebsiteToolStripMenuItem"
      Me.WebsiteToolStripMenuItem.Size = New System.Drawing.Size(364, 32)
      Me.WebsiteToolStripMenuItem.Text = "Examplesoft Co website"
      '
      'ToolStripSeparator2
      '
      Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
      Me.ToolStripSeparator2.Size = New System.Drawing.Size(361, 6)
      '
      'AboutToolStripMenuItem
      '
      Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
      Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(364, 32)
      Me.AboutToolStripMenuItem.Text = "About"
      '
      'ToolStripSeparator3
      '
      Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
      Me.ToolStripSeparator3.Size = New System.Drawing.Size(361, 6)
      '
      'RegisterToolStripMenuItem1
      '
      Me.RegisterToolStripMenuItem1.Name = "RegisterToolStripMenuItem1"
      Me.RegisterToolStripMenuItem1.Size = New System.Drawing.Size(364, 32)
      Me.RegisterToolStripMenuItem1.Text = "Register"
      '
      'PanelMenu
      '
      Me.PanelMenu.BackColor = System.Drawing.SystemColors.ButtonShadow
      Me.PanelMenu.Controls.Add(Me.ButtonMenuTemplates)
      Me.PanelMenu.Controls.Add(Me.Panel2)
      Me.PanelMenu.Controls.Add(Me.LabelErrors)
      Me.PanelMenu.Controls.Add(Me.LabelFile)
      Me.PanelMenu.Controls.Add(Me.ButtonMenuSetup)
      Me.PanelMenu.Controls.Add(Me.ButtonMenuHelp)
      Me.PanelMenu.Controls.Add(Me.ButtonMenuFile)
      Me.PanelMenu.Controls.Add(Me.ButtonMenuoptions)
      Me.PanelMenu.Location = New System.Drawing.Point(0, 0)
      Me.PanelMenu.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.PanelMenu.Name = "PanelMenu"
      Me.PanelMenu.Size = New System.Drawing.Size(1391, 82)
      Me.PanelMenu.TabIndex = 105
      '
      'ButtonMenuTemplates
      '
      Me.ButtonMenuTemplates.BackColor = System.Drawing.SystemColors.Control
      Me.ButtonMenuTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.ButtonMenuTemplates.Image = CType(resources.GetObject("ButtonMenuTemplates.Image"), System.Drawing.Image)
      Me.ButtonMenuTemplates.Location = New System.Drawing.Point(88, 4)
      Me.ButtonMenuTemplates.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonMenuTemplates.Name = "ButtonMenuTemplates"
      Me.ButtonMenuTemplates.Size = New System.Drawing.Size(80, 74)
      Me.ButtonMenuTemplates.TabIndex = 110
      Me.ButtonMenuTemplates.TabStop = False
      Me.ButtonMenuTemplates.UseVisualStyleBackColor = False
      '
      'Panel2
      '
      Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Panel2.Controls.Add(Me.ButtonPage)
      Me.Panel2.Controls.Add(Me.ButtonFileView)
      Me.Panel2.Controls.Add(Me.ButtonPageNext)
      Me.Panel2.Controls.Add(Me.ButtonPagePrevious)
      Me.Panel2.Controls.Add(Me.ButtonFileInfo)
      Me.Panel2.Location = New System.Drawing.Point(949, 34)
      Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(439, 47)
      Me.Panel2.TabIndex = 107
      '
      'ButtonFileInfo
      '
      Me.ButtonFileInfo.Enabled = False
      Me.ButtonFileInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.ButtonFileInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ButtonFileInfo.Location = New System.Drawing.Point(135, 0)
      Me.ButtonFileInfo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonFileInfo.Name = "ButtonFileInfo"
      Me.ButtonFileInfo.Size = New System.Drawing.Size(117, 44)
      Me.ButtonFileInfo.TabIndex = 108
      Me.ButtonFileInfo.TabStop = False
      Me.ButtonFileInfo.Text = "File info"
      Me.ButtonFileInfo.UseVisualStyleBackColor = True
      '
      'LabelErrors
      '
      Me.LabelErrors.AutoSize = True
      Me.LabelErrors.ForeColor = System.Drawing.Color.Maroon
      Me.LabelErrors.Location = New System.Drawing.Point(432, 33)
      Me.LabelErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelErrors.Name = "LabelErrors"
      Me.LabelErrors.Size = New System.Drawing.Size(82, 17)
      Me.LabelErrors.TabIndex = 87
      Me.LabelErrors.Text = "LabelErrors"
      '
      'LabelFile
      '
      Me.LabelFile.AutoSize = True
      Me.LabelFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.LabelFile.Location = New System.Drawing.Point(432, 7)
      Me.LabelFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.LabelFile.Name = "LabelFile"
      Me.LabelFile.Size = New System.Drawing.Size(65, 17)
      Me.LabelFile.TabIndex = 86
      Me.LabelFile.Text = "LabelFile"
      '
      'ButtonMenuSetup
      '
      Me.ButtonMenuSetup.BackColor = System.Drawing.SystemColors.Control
      Me.ButtonMenuSetup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.ButtonMenuSetup.Image = CType(resources.GetObject("ButtonMenuSetup.Image"), System.Drawing.Image)
      Me.ButtonMenuSetup.Location = New System.Drawing.Point(259, 4)
      Me.ButtonMenuSetup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonMenuSetup.Name = "ButtonMenuSetup"
      Me.ButtonMenuSetup.Size = New System.Drawing.Size(80, 74)
      Me.ButtonMenuSetup.TabIndex = 82
      Me.ButtonMenuSetup.TabStop = False
      Me.ButtonMenuSetup.UseVisualStyleBackColor = False
      '
      'ButtonMenuHelp
      '
      Me.ButtonMenuHelp.BackColor = System.Drawing.SystemColors.Control
      Me.ButtonMenuHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.ButtonMenuHelp.Image = CType(resources.GetObject("ButtonMenuHelp.Image"), System.Drawing.Image)
      Me.ButtonMenuHelp.Location = New System.Drawing.Point(344, 4)
      Me.ButtonMenuHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonMenuHelp.Name = "ButtonMenuHelp"
      Me.ButtonMenuHelp.Size = New System.Drawing.Size(80, 74)
      Me.ButtonMenuHelp.TabIndex = 81
      Me.ButtonMenuHelp.TabStop = False
      Me.ButtonMenuHelp.UseVisualStyleBackColor = False
      '
      'ButtonMenuFile
      '
      Me.ButtonMenuFile.BackColor = System.Drawing.SystemColors.Control
      Me.ButtonMenuFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.ButtonMenuFile.Image = CType(resources.GetObject("ButtonMenuFile.Image"), System.Drawing.Image)
      Me.ButtonMenuFile.Location = New System.Drawing.Point(3, 4)
      Me.ButtonMenuFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonMenuFile.Name = "ButtonMenuFile"
      Me.ButtonMenuFile.Size = New System.Drawing.Size(80, 74)
      Me.ButtonMenuFile.TabIndex = 1
      Me.ButtonMenuFile.TabStop = False
      Me.ButtonMenuFile.UseVisualStyleBackColor = False
      '
      'ButtonMenuoptions
      '
      Me.ButtonMenuoptions.BackColor = System.Drawing.SystemColors.Control
      Me.ButtonMenuoptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.ButtonMenuoptions.Image = CType(resources.GetObject("ButtonMenuoptions.Image"), System.Drawing.Image)
      Me.ButtonMenuoptions.Location = New System.Drawing.Point(173, 4)
      Me.ButtonMenuoptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.ButtonMenuoptions.Name = "ButtonMenuoptions"
      Me.ButtonMenuoptions.Size = New System.Drawing.Size(80, 74)
      Me.ButtonMenuoptions.TabIndex = 79
      Me.ButtonMenuoptions.TabStop = False
      Me.ButtonMenuoptions.UseVisualStyleBackColor = False
      '
      'ContextMenuStripOptions
      '
      Me.ContextMenuStripOptions.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ContextMenuStripOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tiff2PDFToolStripMenuItem, Me.OtherSoftwareToolStripMenuItem})
      Me.ContextMenuStripOptions.Name = "ContextMenuStripOptions"
      Me.ContextMenuStripOptions.Size = New System.Drawing.Size(336, 68)
      '
      'Tiff2PDFToolStripMenuItem
      '
      Me.Tiff2PDFToolStripMenuItem.Name = "Tiff2PDFToolStripMenuItem"
      Me.Tiff2PDFToolStripMenuItem.Size = New System.Drawing.Size(335, 32)
      Me.Tiff2PDFToolStripMenuItem.Text = "Convert graphics files to PDF"
      '
      'OtherSoftwareToolStripMenuItem
      '
      Me.OtherSoftwareToolStripMenuItem.Name = "OtherSoftwareToolStripMenuItem"
      Me.OtherSoftwareToolStripMenuItem.Size = New System.Drawing.Size(335, 32)
      Me.OtherSoftwareToolStripMenuItem.Text = "Other software"
      '
      'PictureBox1
      '
      Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.PictureBox1.Location = New System.Drawing.Point(809, 123)
      Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.Size = New System.Drawing.Size(225, 315)
      Me.PictureBox1.TabIndex = 106
      Me.PictureBox1.TabStop = False
      '
      'MenuStrip1
      '
      Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvisibleToolStripMenuItem})
      Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
      Me.MenuStrip1.Name = "MenuStrip1"
      Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
      Me.MenuStrip1.Size = New System.Drawing.Size(1393, 30)
      Me.MenuStrip1.TabIndex = 109
      Me.MenuStrip1.Text = "MenuStrip1"
      Me.MenuStrip1.Visible = False
      '
      'InvisibleToolStripMenuItem
      '
      Me.InvisibleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFilesToolStripMenuItem, Me.NextPageToolStripMenuItem, Me.OpenLastCreatedFileToolStripMenuItem})
      Me.InvisibleToolStripMenuItem.Name = "InvisibleToolStripMenuItem"
      Me.InvisibleToolStripMenuItem.Size = New System.Drawing.Size(112, 26)
      Me.InvisibleToolStripMenuItem.Text = "InvisibleMenu"
      Me.InvisibleToolStripMenuItem.Visible = False
      '
      'OpenFilesToolStripMenuItem
      '
      Me.OpenFilesToolStripMenuItem.Name = "OpenFilesToolStripMenuItem"
      Me.OpenFilesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
      Me.OpenFilesToolStripMenuItem.Size = New System.Drawing.Size(273, 24)
      Me.OpenFilesToolStripMenuItem.Text = "Open Files"
      '
      'NextPageToolStripMenuItem
      '
      Me.NextPageToolStripMenuItem.Name = "NextPageToolStripMenuItem"
      Me.NextPageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
      Me.NextPageToolStripMenuItem.Size = New System.Drawing.Size(273, 24)
      Me.NextPageToolStripMenuItem.Text = "Next Page"
      '
      'OpenLastCreatedFileToolStripMenuItem
      '
      Me.OpenLastCreatedFileToolStripMenuItem.Name = "OpenLastCreatedFileToolStripMenuItem"
      Me.OpenLastCreatedFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
      Me.OpenLastCreatedFileToolStripMenuItem.Size = New System.Drawing.Size(273, 24)
      Me.OpenLastCreatedFileToolStripMenuItem.Text = "Open last created file "
      '
      'ContextMenuStripTemplates
      '
      Me.ContextMenuStripTemplates.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ContextMenuStripTemplates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTemplateToolStripMenuItem, Me.CreateTemplateToolStripMenuItem})
      Me.ContextMenuStripTemplates.Name = "ContextMenuStripTemplates"
      Me.ContextMenuStripTemplates.Size = New System.Drawing.Size(216, 68)
      '
      'OpenTemplateToolStripMenuItem
      '
      Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
      Me.OpenTemplateToolStripMenuItem.Size = New System.Drawing.Size(215, 32)
      Me.OpenTemplateToolStripMenuItem.Text = "Open template"
      '
      'CreateTemplateToolStripMenuItem
      '
      Me.CreateTemplateToolStripMenuItem.Name = "CreateTemplateToolStripMenuItem"
      Me.CreateTemplateToolStripMenuItem.Size = New System.Drawing.Size(215, 32)
      Me.CreateTemplateToolStripMenuItem.Text = "Save template"
      '
      'StatusStrip1
      '
      Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
      Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripProgressBar2, Me.ToolStripStatusLabel1})
      Me.StatusStrip1.Location = New System.Drawing.Point(0, 654)
      Me.StatusStrip1.Name = "StatusStrip1"
      Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
      Me.StatusStrip1.Size = New System.Drawing.Size(1370, 25)
      Me.StatusStrip1.TabIndex = 110
      Me.StatusStrip1.Text = "StatusStrip1"
      '
      'ToolStripProgressBar1
      '
      Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
      Me.ToolStripProgressBar1.Size = New System.Drawing.Size(133, 20)
      Me.ToolStripProgressBar1.Visible = False
      '
      'ToolStripProgressBar2
      '
      Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
      Me.ToolStripProgressBar2.Size = New System.Drawing.Size(133, 20)
      Me.ToolStripProgressBar2.Visible = False
      '
      'ToolStripStatusLabel1
      '
      Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
      Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
      Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(508, 20)
      Me.ToolStripStatusLabel1.Text = "Always safely back up all affected files.  Copyright 2000-2014 Examplesoft Co"
      '
      'Form1
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.ClientSize = New System.Drawing.Size(1370, 679)
      Me.Controls.Add(Me.StatusStrip1)
      Me.Controls.Add(Me.ButtonAbort)
      Me.Controls.Add(Me.LabelStatus)
      Me.Controls.Add(Me.MenuStrip1)
      Me.Controls.Add(Me.ButtonClose)
      Me.Controls.Add(Me.PictureBox1)
      Me.Controls.Add(Me.PanelMenu)
      Me.Controls.Add(Me.PanelOptions)
      Me.Controls.Add(Me.ButtonPreview)
      Me.Controls.Add(Me.ButtonOKSplit)
      Me.Controls.Add(Me.Panel1)
      Me.Controls.Add(Me.ButtonOKConvert)
      Me.Controls.Add(Me.ButtonOKCombine)
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.KeyPreview = True
      Me.MainMenuStrip = Me.MenuStrip1
      Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.MaximizeBox = False
      Me.MinimumSize = New System.Drawing.Size(794, 715)
      Me.Name = "Form1"
      Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
      Me.Text = "Form1"
      Me.PanelOptions.ResumeLayout(False)
      Me.PanelOptions.PerformLayout()
      CType(Me.PictureBoxArray, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      Me.GroupBox4.ResumeLayout(False)
      Me.GroupBox4.PerformLayout()
      Me.GroupBox1.ResumeLayout(False)
      Me.GroupBox1.PerformLayout()
      Me.GroupBox2.ResumeLayout(False)
      Me.GroupBox2.PerformLayout()
      Me.ContextMenuStripCombine.ResumeLayout(False)
      Me.ContextMenuStripFile.ResumeLayout(False)
      Me.ContextMenuStripHelp.ResumeLayout(False)
      Me.PanelMenu.ResumeLayout(False)
      Me.PanelMenu.PerformLayout()
      Me.Panel2.ResumeLayout(False)
      Me.ContextMenuStripOptions.ResumeLayout(False)
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.MenuStrip1.ResumeLayout(False)
      Me.MenuStrip1.PerformLayout()
      Me.ContextMenuStripTemplates.ResumeLayout(False)
      Me.StatusStrip1.ResumeLayout(False)
      Me.StatusStrip1.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
End Class
