' Startup, licence checking and source-file selection for the main window. Form1_Load resolves the
' settings folder and its three XML settings files, then applies the saved settings, the licence
' state, the measurement unit, the combo box choices and the layout of eleven option rows. Before
' loading, it sets errorcode to mark which stage an exception came from. The licence key read at
' startup goes through checklicense, which can switch the form back to demo mode. Picking files
' (open_initialfiles) or a folder (ButtonFolder_Click, populatefiles) fills filenamearray and
' nrFiles and enables the convert, combine, split and preview commands for that source.
Imports System.Drawing.imaging
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports System.Drawing.Graphics
Imports Leadtools
Imports Leadtools.Codecs
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.ComponentModel.Component
Imports System.Windows.Forms
Imports System.Windows.Forms.Application
Imports System.Diagnostics
Imports System.Data
Imports System.Xml
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The value is raised after each stage, so an exception's message box title shows how far
        ' loading got, from Error 0 to Error 5.
        Dim errorcode As Integer = 0

        Try
            ' The trailing space is needed because the major version number is appended directly
            ' when the window title is built.
            appname = "Daldanor Reformat "

            ' frmMain keeps a reference to this form for code that reaches it outside its own
            ' instance.
            frmMain = Me
            Me.Left = 0
            Me.Top = 0

            Me.KeyPreview = True

            'Unlock Leadtools
            Leadtools.RasterSupport.Unlock(CType(22, Leadtools.RasterSupportType), "LEADTOOLS_UNLOCK_KEY")

            errorcode = 1


            'setup folders

            tempfolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DaldanorApps", "DaldanorReformat")

            ' CreateDirectory also creates the missing DaldanorApps parent folder.
            If Directory.Exists(tempfolder) = False Then Directory.CreateDirectory(tempfolder)
            ' The backup folder and the settings files all sit inside tempfolder, which is created
            ' above, so the folder exists before any path is built from it.
            backupfolder = tempfolder + "\backup"
            If Directory.Exists(backupfolder) = False Then Directory.CreateDirectory(backupfolder)

            templatefolder = tempfolder + "\templates"

            tempsourcefile = tempfolder + "\tempsourcefile.tif"

            previewfile = Path.Combine(tempfolder, "preview.xxx")
            setup1 = tempfolder + "\setup1.xml"
            setup2 = tempfolder + "\setup2.xml"
            setup3 = tempfolder + "\setup3.xml"
            ' A licence code that is already set skips setup3.xml. A missing or unreadable file
            ' throws, and the empty Catch leaves the code empty.
            If licensecode = "" Then
                Try

                    Dim licset As New DataSet()
                    licset.ReadXml(setup3)
                    Dim lic_dataTable As DataTable = licset.Tables(0)
                    Dim selected3() As DataRow
                    ' The filter "True" matches every row, so with several rows the last row's Lic
                    ' value wins.
                    selected3 = lic_dataTable.Select("True")
                    For Each licr In selected3
                        licensecode = licr("Lic")
                    Next
                    licset.Clear()


                Catch ex As Exception
                End Try
            End If
            Try

                Dim lastopenfolder As New DataSet()
                ' setup2.xml only holds the folder the open dialog starts in. Failing to read it
                ' leaves openfiledefaultfolder unchanged.
                lastopenfolder.ReadXml(setup2)
                Dim lastopenfolder_dataTable As DataTable = lastopenfolder.Tables(0)
                Dim selected2() As DataRow
                selected2 = lastopenfolder_dataTable.Select("True")
                For Each dr2 In selected2
                    openfiledefaultfolder = dr2("OpenFileDefault")
                Next
                lastopenfolder.Clear()


            Catch ex As Exception
            End Try

            Try

                Dim preferences As New DataSet()
                preferences.ReadXml(setup1)
                Dim preferences_dataTable As DataTable = preferences.Tables(0)
                Dim selected1() As DataRow
                selected1 = preferences_dataTable.Select("True")
                ' metr stays 0 when the table has no rows, and 0 makes the region decide the unit
                ' below. An exception before the Select Case leaves metrics unchanged.
                Dim metr As Integer = 0
                ' Each row overwrites the previous one, so only the last row's values apply. With
                ' no rows, metr keeps its 0.
                For Each dr In selected1

                    defaultfilter = dr("DefaultFilter")
                    defaultsuffix = dr("DefaultSuffix")
                    overwritefiles = dr("OverwriteFiles")

                    metr = dr("Metrics")

                Next
                ' A saved Metrics value other than 0, 1 or 2 leaves both metrics and cm as they
                ' were.
                Select Case metr
                    Case 0
                        metrics = ""
                    Case 1
                        metrics = "Inches"
                        cm = 1
                    Case 2
                        metrics = "centimeters"
                        ' cm holds centimetres per inch, so unit conversions scale by 1 for inches
                        ' or by 2.54 for centimetres.
                        cm = 2.54
                End Select
                preferences.Clear()


            Catch ex As Exception
            End Try
            ' These fallbacks run even when setup1.xml was missing, so the filter and suffix are
            ' never blank after loading.
            If defaultfilter.Trim = "" Then defaultfilter = ".*"
            If defaultsuffix.Trim = "" Then defaultsuffix = "_0001"

            errorcode = 2

            Dim lightcolor As Color = Color.FromKnownColor(KnownColor.ControlLight)
            ' Assigning to Integer rounds the scaled channel, so a channel of 200 becomes 184.
            Dim light85R As Integer = lightcolor.R * 0.92
            Dim light85G As Integer = lightcolor.G * 0.92
            Dim light85B As Integer = lightcolor.B * 0.92
            Dim light85 As Color = Color.FromArgb(light85R, light85G, light85B)

            Panel1.BackColor = SystemColors.ScrollBar

            'check licence
            demoversion = True
            ' A preregistered value longer than three characters marks a full version. It clears
            ' licensecode, so checklicense is not called.
            If preregistered.Length > 3 Then
                licensecode = ""
                demoversion = False
            End If
            ' checklicense can still put the form back into demo mode and clear licensecode.
            If licensecode <> "" Then checklicense(19, 31)

            errorcode = 3


            ' metrics is empty only when the saved Metrics value is 0 or no settings were read. In
            ' that case the region chooses both the unit and cm.
            If metrics = "" Then
                ' Regions that use the metric system get centimetres, and all other regions get
                ' inches.
                Dim ri As RegionInfo = RegionInfo.CurrentRegion
                If ri.IsMetric Then
                    cm = 2.54
                    metrics = "centimeters"
                Else
                    cm = 1
                    metrics = "Inches"
                End If
            End If
            If metrics = "" Then
                cm = 1
                metrics = "Inches"
            End If
            Try
                Dim ciCurr As CultureInfo = CultureInfo.CurrentCulture
                ' False turns off user overrides, so the separator is the culture's standard
                ' currency decimal separator, not one the user customised. A failure here leaves
                ' separator unchanged.
                Dim nfiBaseGet As NumberFormatInfo = New CultureInfo(ciCurr.ToString, False).NumberFormat

                separator = nfiBaseGet.CurrencyDecimalSeparator
            Catch ex As Exception

            End Try


            errorcode = 4

            ComboBoxFilter.Items.Add("*.*")
            ComboBoxFilter.Items.Add("*.tif")
            ComboBoxFilter.Items.Add("*.gif")
            ComboBoxFilter.Items.Add("*.png")
            ComboBoxFilter.Items.Add("*.bmp")
            ComboBoxFilter.Items.Add("*.jpg")
            ComboBoxFilter.Items.Add("[other]")
            ' The saved filter is selected only if it equals one of the entries added above.
            ComboBoxFilter.SelectedItem = defaultfilter

            ComboBoxTiffCompression.Items.Add("Default")
            ComboBoxTiffCompression.Items.Add("CCITT4 G4")
            ComboBoxTiffCompression.Items.Add("CCITT3 G3")
            ComboBoxTiffCompression.Items.Add("LZW")
            ComboBoxTiffCompression.Items.Add("JPEG")
            ComboBoxTiffCompression.Items.Add("Packbits")
            ComboBoxTiffCompression.Items.Add("Uncompressed")
            ComboBoxTiffCompression.SelectedIndex = 0

            ComboBoxColorDepth.Items.Add("Default")
            ComboBoxColorDepth.Items.Add("Monochrome")
            ComboBoxColorDepth.Items.Add("16 Colors")
            ComboBoxColorDepth.Items.Add("256 Colors")
            ComboBoxColorDepth.Items.Add("True Color")
            ComboBoxColorDepth.SelectedIndex = 0

            ComboBoxGraphicsFormat.Items.Add("Default")
            ComboBoxGraphicsFormat.Items.Add("TIF")
            ComboBoxGraphicsFormat.Items.Add("GIF")
            ComboBoxGraphicsFormat.Items.Add("PNG")
            ComboBoxGraphicsFormat.Items.Add("BMP")
            ComboBoxGraphicsFormat.Items.Add("JPG")
            ComboBoxGraphicsFormat.Items.Add("Other...")
            ComboBoxGraphicsFormat.SelectedIndex = 0

            ComboBoxJPEGQ.Items.Add("100")
            ComboBoxJPEGQ.Items.Add("95")
            ComboBoxJPEGQ.Items.Add("90")
            ComboBoxJPEGQ.Items.Add("85")
            ComboBoxJPEGQ.Items.Add("80")
            ComboBoxJPEGQ.Items.Add("75")
            ComboBoxJPEGQ.Items.Add("70")
            ComboBoxJPEGQ.Items.Add("60")
            ComboBoxJPEGQ.Items.Add("50")
            ComboBoxJPEGQ.Items.Add("40")
            ComboBoxJPEGQ.Items.Add("30")
            ComboBoxJPEGQ.Items.Add("20")
            ' Index 1 selects a JPEG quality of 95.
            ComboBoxJPEGQ.SelectedIndex = 1


            errorcode = 5


            LabelOtherformat.BorderStyle = BorderStyle.None
            LabelOtherformat.Left = 123
            LabelOtherformat.Top = 374


            dummyfile = Path.Combine(tempfolder, "dummy.bmp")
            ' The 1 by 1 pixel 24-bit bitmap is written only once and reused on later starts.
            If File.Exists(dummyfile) = False Then
                Dim bmpt As New Bitmap(1, 1, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

                bmpt.Save(dummyfile)

                DoEvents()
            End If

            'dummy file = 1,1 bmp

            Dim screenWidth = Screen.PrimaryScreen.WorkingArea.Width
            Dim screenHeight = Screen.PrimaryScreen.WorkingArea.Height
            ' The window is at most 1000 pixels wide. The preview picture box fills the space to
            ' the right of the options panel.
            Me.Width = Math.Min(screenWidth, 1000)
            Me.Height = 594
            Panel1.Top = PanelMenu.Height + 8
            PanelOptions.Left = Panel1.Left + Panel1.Width + 8
            PanelOptions.Top = Panel1.Top
            PanelOptions.Height = Panel1.Height
            PanelOptions.Width = 200
            PictureBox1.Left = PanelOptions.Left + PanelOptions.Width + 8
            PictureBox1.Top = Panel1.Top

            ' The preview, Panel2 and the file info button are shown only when the window is wider
            ' than 710 pixels.
            If Me.Width > 710 Then

                PictureBox1.Width = Me.Width - PictureBox1.Left - 24
                PictureBox1.Height = PanelOptions.Height
                PictureBox1.Visible = True
                Panel2.Visible = True

                ButtonFileInfo.Visible = True
            Else
                PictureBox1.Visible = False
                Panel2.Visible = False
                ButtonFileInfo.Visible = False

            End If

            Dim fontTag As New Font("Segoe UI", 10, FontStyle.Bold)


            f_bmp1 = ImageList2.Images(0)
            f_bmp2 = ImageList2.Images(1)


            ' White becomes transparent, so the icons blend into the panel's back colour.
            f_bmp1.MakeTransparent(Color.White)
            f_bmp2.MakeTransparent(Color.White)

            ' This creates 11 option rows, indices 0 to 10, 37 pixels apart. For example, row 3
            ' has its icon at top 125 and its label at top 129.
            For a As Integer = 0 To 10

                f(a) = New PictureBox
                f(a).Left = 16
                f(a).Top = 14 + a * 37
                f(a).Width = 32
                f(a).Height = 30
                ' The Tag holds the row index, so one shared handler per event can tell which row
                ' raised it.
                f(a).Tag = a
                f(a).Image = f_bmp1
                PanelOptions.Controls.Add(f(a))
                f(a).Visible = True

                ff(a) = New Label
                ff(a).Left = 60
                ff(a).Top = 18 + a * 37
                ff(a).Width = 240
                ff(a).Tag = a
                ff(a).Font = fontTag
                ff(a).ForeColor = Color.FromArgb(255, 12, 95, 161)
                PanelOptions.Controls.Add(ff(a))
                ff(a).Visible = True


                ' Icons react to mouse down, enter and leave, while labels only react to mouse
                ' down.
                AddHandler f(a).MouseDown, AddressOf PictureboxArray_MouseDown
                AddHandler f(a).MouseEnter, AddressOf PictureboxArray_MouseEnter
                AddHandler f(a).MouseLeave, AddressOf PictureboxArray_MouseLeave
                AddHandler ff(a).MouseDown, AddressOf LabelArray_MouseDown

            Next

            ' The label order here fixes which option each index stands for in the handlers.
            ff(0).Text = "Pre-process"
            ff(1).Text = "Rotation"
            ff(2).Text = "Resolution"
            ff(3).Text = "Borders"
            ff(4).Text = "Crop"
            ff(5).Text = "Shift"
            ff(6).Text = "Resize"
            ff(7).Text = "Canvas"
            ff(8).Text = "Imaging"
            ff(9).Text = "Annotation"
            ff(10).Text = "Watermark"

            LabelFile.Text = ""
            LabelErrors.Text = ""

            ' Graphics from CreateGraphics draws straight onto the panel. Anything drawn with it
            ' is not kept when the panel repaints.
            gpo = PanelOptions.CreateGraphics
            pn = New Pen(Color.FromArgb(255, 12, 95, 161))


            Dim TDS As String = appname & Application.ProductVersion.Substring(0, Application.ProductVersion.IndexOf("."))
            If demoversion Then
                Me.Text = TDS & "  DEMO VERSION"

            Else
                Me.Text = TDS

                ' Registering is turned off once the program is no longer in demo mode.
                RegisterToolStripMenuItem1.Enabled = False

            End If


            If overwritefiles Then
                ' Red text marks that existing files will be overwritten.
                CheckBoxOverwriteFiles.ForeColor = Color.Red
                CheckBoxOverwriteFiles.Checked = True


            End If
            ' Panel2 is kept 16 pixels from the right edge of the window after the width is set
            ' above.
            Panel2.Left = Me.Width - Panel2.Width - 16
        Catch ex As Exception
            ' Any failure stops the rest of the setup and is reported with the stage number held
            ' in errorcode.
            Dim MESS As String = ex.Message

            MessageBox.Show(MESS, "Error " & errorcode, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each failed check sets demo mode, clears licensecode, shows a message and returns. Only a
    ''' key that passes every check sets demoversion to False.
    ''' </summary>
    Public Sub checklicense(code1 As Integer, code2 As Integer) 'basic lic command (Incrementor a and b) possible more than one needed per end program
        Try
            Dim licnr As String = licensecode

            Dim A(9), a0, b0, c0 As Integer
            Dim expire As String

            ' Twelve characters is the least the letter and checksum checks need. Shorter keys are
            ' rejected before any Substring can fail.
            If licnr.Length < 12 Then
                demoversion = True
                licensecode = ""

                MessageBox.Show("You have entered an incorrect license code.  System is in Demo mode*.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub

            End If
            ' A dash after position 1 splits the key. Only the part before the dash goes on to the
            ' checks below.
            a0 = licnr.IndexOf("-")
            If a0 > 1 Then
                expire = licnr.Substring(a0 + 1).Trim
                licnr = licnr.Substring(0, a0)
            End If

            ' Each of the first eight characters counts as its distance from A, so C counts as 2.
            ' The weighted sum goes into c0.
            For k As Integer = 0 To 7
                A(k) = Asc(licnr.Substring(k, 1)) - Asc("A")
                c0 = c0 + A(k) * code1
            Next
            ' The fourth character is counted with a lower weight by taking off three times its
            ' value after the loop.
            c0 -= A(3) * 3
            c0 = 1500 + c0
            ' The computed value, as text, must equal characters 8 to 11 of the key exactly.
            If Not licnr.Substring(8, 4) = c0.ToString Then

                demoversion = True
                licensecode = ""


                MessageBox.Show("You have entered an incorrect license code.  System is in Demo mode**.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Characters 15 to 23 are read as a number, and characters 12 to 14 minus 100 give the
            ' remainder it must match.
            Dim expiredays As Long = licnr.Substring(15, 9)
            b0 = licnr.Substring(12, 3) - 100


            ' The number taken modulo code2 must equal b0.
            If Not expiredays Mod code2 = b0 Then

                demoversion = True
                licensecode = ""


                MessageBox.Show("You have entered an incorrect license code.  System is in Demo mode***.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Exit Sub
            End If

            demoversion = False
        Catch ex As Exception
            ' Slices beyond the key's length or digits that fail to parse land here. This path
            ' sets demo mode without clearing licensecode and without a message.
            demoversion = True
        End Try
    End Sub

    Private Sub OtherSoftwareToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' The address opens in the default browser.
            openassociated("http://www.daldanor.example")
        Catch ex As Exception
            ' A failure to open the link is shown as information, not as an error.
            MessageBox.Show(ex.Message, "Other software", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub LinkLabelPlaceholders_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The text only describes placeholders. How they are replaced is handled by the code that
        ' writes output names and annotations.
        Dim helpmessage As String = "You can use the following placeholders:" & vbCrLf & vbCrLf

        helpmessage &= "[+0001]" & vbTab & "For auto-incrementing numbers with starting number." & vbCrLf
        helpmessage &= "[FFF]" & vbTab & "For the filename (full path), upper case." & vbCrLf
        helpmessage &= "[FF]" & vbTab & "For the filename (file name), upper case." & vbCrLf
        helpmessage &= "[F]" & vbTab & "For the filename (basename), upper case." & vbCrLf
        helpmessage &= "[fff], [ff] or [f]  For the filename (as above), lower case." & vbCrLf
        helpmessage &= "[d]" & vbTab & "For current date." & vbCrLf
        helpmessage &= "[p]" & vbTab & "For page number." & vbCrLf
        helpmessage &= "[pp]" & vbTab & "For number of pages in document." & vbCrLf & vbCrLf

        helpmessage &= "To reset incrementing numbers after each file, add an asterisk" & vbCrLf & "to the placeholder, for example [+001*]" & vbCrLf & vbCrLf

        helpmessage &= "Example: [FFF] Page [p] of [pp]" & vbCrLf & vbCrLf

        helpmessage &= "Multi-line text is supported.  See also user guide."



        MessageBox.Show(helpmessage, "Placeholders?", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub ButtonSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelected.Click

        ' Picking files replaces any folder that was chosen before as the source.
        open_initialfiles()
    End Sub
    Public Sub open_initialfiles()

        ' The subfolder option and the filter only apply to folder sources, so they are turned off
        ' for hand-picked files.
        CheckBoxSubfolders.Enabled = False
        ComboBoxFilter.Enabled = False
        LabelFilter.Enabled = False

        OpenFileDialog1.Filter = "TIFF files (*.tif)|*.tif|Graphics files (*.tif,gif,png,bmp,jpg)|*.tif;*.gif;*.png;*.bmp;*.jpg|All Files(*.*)|*.*"
        ' Reusing the last filter index keeps the dialog on the file type chosen last time.
        OpenFileDialog1.FilterIndex = lastopenfilefilterindex

        If openfiledefaultfolder <> "" Then OpenFileDialog1.InitialDirectory = openfiledefaultfolder

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Title = "Select files.  Select one or more."

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            lastopenfilefilterindex = OpenFileDialog1.FilterIndex
            DoEvents()

            ' Unchecking raises CheckedChanged. If a folder was chosen earlier, selectedfolder is
            ' still set at this point, so populatefiles runs once before the array is rebuilt
            ' below.
            CheckBoxSubfolders.Checked = False

            If filenamearray.GetUpperBound(0) >= 0 Then Array.Clear(filenamearray, 0, filenamearray.GetUpperBound(0))

            Dim T() As String
            T = OpenFileDialog1.FileNames

            Dim J As Integer = -1
            J = T.GetUpperBound(0)

            ' The array gets one slot for each selected file, even if some are skipped later.
            ReDim filenamearray(J)

            Dim cntf As Integer = 0
            preview = False


            For K As Integer = 0 To J


                ' Index 3 is All Files, the only filter that can let unsupported formats through.
                ' The kept files are packed from slot 0 using cntf.
                If OpenFileDialog1.FilterIndex = 3 Then

                    Dim tmp As String = T(K)
                    Dim extn As String = System.IO.Path.GetExtension(tmp).ToLower
                    If extn = ".pdf" Or extn = ".doc" Or extn = ".txt" Or extn = ".xps" Then
                        MessageBox.Show(tmp & " file is of an unsuported format and will be ignored.", "Add file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        tmp = ""
                        ' J is lowered for each skipped file, so J + 1 stays the number of kept
                        ' names used for sorting and for nrFiles.
                        J = J - 1
                    End If
                    If tmp <> "" Then
                        filenamearray(cntf) = tmp
                        cntf = cntf + 1
                    End If
                Else
                    filenamearray(K) = T(K)

                End If

            Next

            ' Only the filled part of the array is sorted, so slots left empty by skipped files
            ' stay at the end.
            Array.Sort(filenamearray, 0, J + 1)
            selectedsourcefileoption = "files"

            nrFiles = J + 1
            nrFolders = 1
            LabelFile.Text = ""
            If filenamearray(0) <> "" Then FolderBrowserDialog1.SelectedPath = System.IO.Path.GetDirectoryName(filenamearray(0))
            ButtonOKConvert.Enabled = True
            ConvertToolStripMenuItem.Enabled = True
            ' Combining needs at least two files.
            If nrFiles > 1 Then
                ButtonOKCombine.Enabled = True
                CombineToolStripMenuItem.Enabled = True
            Else
                ButtonOKCombine.Enabled = False
                CombineToolStripMenuItem.Enabled = False
            End If
            ButtonOKSplit.Enabled = True
            SplitToolStripMenuItem.Enabled = True

            ButtonPreview.Enabled = True
            PreviewToolStripMenuItem.Enabled = True

            selectedfolder = ""

            TextBoxPageRange.Enabled = True

            ButtonFileView.Enabled = True
            ButtonFileView2.Enabled = True

            ButtonPageNext.Enabled = False
            ButtonPagePrevious.Enabled = False
            ButtonPage.Enabled = False
            ButtonFileInfo.Enabled = False

            PictureBox1.Image = Nothing


            ' FileName is the first selected file, and its folder becomes the starting folder for
            ' the next open dialog.
            If File.Exists(OpenFileDialog1.FileName) Then openfiledefaultfolder = System.IO.Path.GetDirectoryName(OpenFileDialog1.FileName)

            ' With exactly one file, it is opened in the preview at once. Errors from the preview
            ' are ignored.
            If J = 0 Then

                Try
                    view_filename = filenamearray(0)
                    filenamearray_selected = 0
                    openview(filenamearray(0), 0)
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' The subfolder option is turned on even if the dialog is then cancelled.
    ''' </summary>
    Private Sub ButtonFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFolder.Click
        CheckBoxSubfolders.Enabled = True

        FolderBrowserDialog1.Description = "Select the source folder"
        FolderBrowserDialog1.ShowNewFolderButton = True

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then


            DoEvents()
            ComboBoxFilter.Enabled = True
            LabelFilter.Enabled = True


            ' The file list is built before selectedfolder is set, so the CheckedChanged handler
            ' only repopulates the list after a folder has been chosen.
            populatefiles()

            selectedsourcefileoption = "folder"
            ButtonOKConvert.Enabled = True
            ConvertToolStripMenuItem.Enabled = True
            ButtonOKCombine.Enabled = True
            CombineToolStripMenuItem.Enabled = True
            ButtonOKSplit.Enabled = True
            SplitToolStripMenuItem.Enabled = True


            ButtonPreview.Enabled = True
            PreviewToolStripMenuItem.Enabled = True

            ' The trailing separator lets file names be appended straight to the folder path.
            selectedfolder = FolderBrowserDialog1.SelectedPath + IO.Path.DirectorySeparatorChar

            TextBoxPageRange.Enabled = True


            ButtonOKCombine.Enabled = True
            CombineToolStripMenuItem.Enabled = True

        End If
    End Sub
    Public Sub populatefiles()

        If filenamearray.GetUpperBound(0) >= 0 Then Array.Clear(filenamearray, 0, filenamearray.GetUpperBound(0))
        ' The list has room for 1,000,000 names while it is being filled, and is trimmed
        ' afterwards.
        ReDim filenamearray(999999)
        nrFiles = 0
        nrFolders = 0

        Dim filter As String = ComboBoxFilter.Text.Trim
        If filter = "" Then filter = "*.*"
        LabelFile.Text = ""
        ' The last argument passes 1 when subfolders are included and 0 when they are not.
        If CheckBoxSubfolders.Checked = False Then

            getfiles(FolderBrowserDialog1.SelectedPath, filter, 0)
        Else
            getfiles(FolderBrowserDialog1.SelectedPath, filter, 1)

        End If
        If nrFiles < 2 Then
            ButtonOKCombine.Enabled = False
            CombineToolStripMenuItem.Enabled = False
        Else
            ButtonOKCombine.Enabled = True
            CombineToolStripMenuItem.Enabled = True
        End If
        If nrFiles > 0 Then
            ButtonFileView.Enabled = True
            ButtonFileView2.Enabled = True

        End If
        ' The array is cut down to its first nrFiles entries. With nrFiles at 0 it becomes an
        ' empty array.
        ReDim Preserve filenamearray(nrFiles - 1)

        DoEvents()
        Array.Sort(filenamearray)


        ' A new file list drops the page navigation and the preview image of the previous one.
        ButtonPageNext.Enabled = False
        ButtonPagePrevious.Enabled = False
        ButtonPage.Enabled = False
        ButtonFileInfo.Enabled = False
        PictureBox1.Image = Nothing
    End Sub

    Private Sub CheckBoxSubfolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSubfolders.CheckedChanged
        ' Changing the option only rebuilds the list once a source folder has been chosen.
        If selectedfolder <> "" Then
            selectedsourcefileoption = "folder"
            DoEvents()
            ComboBoxFilter.Enabled = True
            LabelFilter.Enabled = True
            populatefiles()
        End If
    End Sub
End Class
