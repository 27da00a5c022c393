' Runs the main form's custom menu bar, the on-screen view of an opened image file and several
' small help, backup and page dialogs. The menu buttons share one hover flag, bdr1: MouseEnter and
' MouseLeave set or clear it, and each Paint handler reads it to choose a light or dark one-pixel
' border. openview loads a single page with the raster codecs and keeps a full-size GDI+ copy in
' view_bmp. It fits a thumbnail into PictureBox1 and updates view_currentpage, view_nrpages, the
' page buttons and the file label. The page navigation, file info and resize handlers all rely on
' that shared view state, so they show the file only after openview has succeeded.
Imports System.IO
Imports Leadtools
Imports Leadtools.Codecs
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Colors
Imports O2S.Components.PDF4NET.PDFFile
Imports O2S.Components.PDF4NET.PDFFont
Imports O2S.Components.PDF4NET.PDFGraphics
Imports O2S.Components.PDF4NET.Shadings
Imports O2S.Components.PDF4NET.Graphics.Common
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing bdr1 before refreshing the five menu buttons makes each one repaint with the dark
    ''' border, so none stays highlighted while the menu is open. The menu is placed in screen
    ''' coordinates taken from the form's position: 8 pixels right of the button's left edge and 30
    ''' pixels below the menu panel's height.
    ''' </summary>
    Private Sub ButtonMenuHelp_Click(sender As Object, e As EventArgs) Handles ButtonMenuHelp.Click
        bdr1 = False
        ButtonMenuoptions.Refresh()
        ButtonMenuHelp.Refresh()
        ButtonMenuSetup.Refresh()
        ButtonMenuFile.Refresh()
        ButtonMenuTemplates.Refresh()
        ContextMenuStripHelp.Show(Me.Left + ButtonMenuHelp.Left + 8, Me.Top + PanelMenu.Height + 30)
        PanelMenu.Focus()
    End Sub

    ''' <summary>
    ''' bdr1 is one flag shared by all the menu buttons; only the button refreshed here repaints
    ''' with the highlight.
    ''' </summary>
    Private Sub ButtonMenuHelp_MouseEnter(sender As Object, e As EventArgs) Handles ButtonMenuHelp.MouseEnter
        bdr1 = True
        ButtonMenuHelp.Refresh()
    End Sub

    Private Sub ButtonMenuHelp_MouseLeave(sender As Object, e As EventArgs) Handles ButtonMenuHelp.MouseLeave
        bdr1 = False
        ButtonMenuHelp.Refresh()
    End Sub

    ''' <summary>
    ''' Only a border is drawn over the button's normal rendering: light blue while bdr1 is set,
    ''' dark blue otherwise, and none while the button is disabled. Width - 1 and Height - 1 keep
    ''' the one-pixel rectangle inside the client area. Any exception during drawing is swallowed.
    ''' </summary>
    Private Sub ButtonMenuHelp_Paint(sender As Object, e As PaintEventArgs) Handles ButtonMenuHelp.Paint
        Try
            If ButtonMenuHelp.Enabled = True Then
                If bdr1 = True Then
                    Dim myPen1 As Pen
                    myPen1 = New Pen(System.Drawing.Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen1, New Rectangle(0, 0, ButtonMenuHelp.Width - 1, ButtonMenuHelp.Height - 1))
                    myPen1.Dispose()
                Else
                    Dim myPen2 As Pen
                    myPen2 = New Pen(System.Drawing.Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen2, New Rectangle(0, 0, ButtonMenuHelp.Width - 1, ButtonMenuHelp.Height - 1))
                    myPen2.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The setup form is shown modally, so the panel gets focus only after that dialog closes.
    ''' </summary>
    Private Sub ButtonMenuSetup_Click(sender As Object, e As EventArgs) Handles ButtonMenuSetup.Click
        bdr1 = False
        ButtonMenuoptions.Refresh()
        ButtonMenuHelp.Refresh()
        ButtonMenuSetup.Refresh()
        ButtonMenuFile.Refresh()
        ButtonMenuTemplates.Refresh()
        Dim myform
        myform = New FormSetup
        myform.showdialog()
        PanelMenu.Focus()
    End Sub

    Private Sub ButtonMenuSetup_MouseEnter(sender As Object, e As EventArgs) Handles ButtonMenuSetup.MouseEnter
        bdr1 = True
        ButtonMenuSetup.Refresh()
    End Sub

    Private Sub ButtonMenuSetup_MouseLeave(sender As Object, e As EventArgs) Handles ButtonMenuSetup.MouseLeave
        bdr1 = False
        ButtonMenuSetup.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same border rule as the help button, sized to this button.
    ''' </summary>
    Private Sub ButtonMenuSetup_Paint(sender As Object, e As PaintEventArgs) Handles ButtonMenuSetup.Paint
        Try
            If ButtonMenuSetup.Enabled = True Then
                If bdr1 = True Then
                    Dim myPen1 As Pen
                    myPen1 = New Pen(System.Drawing.Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen1, New Rectangle(0, 0, ButtonMenuSetup.Width - 1, ButtonMenuSetup.Height - 1))
                    myPen1.Dispose()
                Else
                    Dim myPen2 As Pen
                    myPen2 = New Pen(System.Drawing.Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen2, New Rectangle(0, 0, ButtonMenuSetup.Width - 1, ButtonMenuSetup.Height - 1))
                    myPen2.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the help button: it resets the highlight, then drops the templates menu below the
    ''' bar at the same offsets.
    ''' </summary>
    Private Sub ButtonMenuTemplates_Click(sender As Object, e As EventArgs) Handles ButtonMenuTemplates.Click
        bdr1 = False
        ButtonMenuoptions.Refresh()
        ButtonMenuHelp.Refresh()
        ButtonMenuSetup.Refresh()
        ButtonMenuFile.Refresh()
        ButtonMenuTemplates.Refresh()
        ContextMenuStripTemplates.Show(Me.Left + ButtonMenuTemplates.Left + 8, Me.Top + PanelMenu.Height + 30)
        PanelMenu.Focus()
    End Sub

    Private Sub ButtonMenuTemplates_MouseEnter(sender As Object, e As EventArgs) Handles ButtonMenuTemplates.MouseEnter
        bdr1 = True
        ButtonMenuTemplates.Refresh()
    End Sub

    Private Sub ButtonMenuTemplates_MouseLeave(sender As Object, e As EventArgs) Handles ButtonMenuTemplates.MouseLeave
        bdr1 = False
        ButtonMenuTemplates.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same border rule, sized to this button.
    ''' </summary>
    Private Sub ButtonMenuTemplates_Paint(sender As Object, e As PaintEventArgs) Handles ButtonMenuTemplates.Paint
        Try
            If ButtonMenuTemplates.Enabled = True Then
                If bdr1 = True Then
                    Dim myPen1 As Pen
                    myPen1 = New Pen(System.Drawing.Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen1, New Rectangle(0, 0, ButtonMenuTemplates.Width - 1, ButtonMenuTemplates.Height - 1))
                    myPen1.Dispose()
                Else
                    Dim myPen2 As Pen
                    myPen2 = New Pen(System.Drawing.Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen2, New Rectangle(0, 0, ButtonMenuTemplates.Width - 1, ButtonMenuTemplates.Height - 1))
                    myPen2.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any exception raised by openassociated is reduced to a beep, so the user gets no message.
    ''' </summary>
    Private Sub FAQToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FAQToolStripMenuItem.Click
        Try
            ' The URL goes to the default browser.
            openassociated("http://vendor.example/faq/reformat.html")
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pattern as the FAQ item: open through openassociated and beep on any error.
    ''' </summary>
    Private Sub UpgradeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpgradeToolStripMenuItem.Click
        Try
            openassociated("http://vendor.example/updates/reformat.html")
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub WebsiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WebsiteToolStripMenuItem.Click
        Try
            openassociated("http://www.vendor.example")
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    ''' <summary>
    ''' The red text keeps the overwrite option visible whenever it is on, and the colour follows
    ''' every change of the check state.
    ''' </summary>
    Private Sub CheckBoxOverwriteFiles_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOverwriteFiles.CheckedChanged
        If CheckBoxOverwriteFiles.Checked = True Then
            CheckBoxOverwriteFiles.ForeColor = Color.Red
        Else
            CheckBoxOverwriteFiles.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Shows fixed help text on filter wildcards and reads or changes nothing on the form.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim s As String
        s = "Samples of filter strings: *.xxx, *abc*.*, *abc.tif, abc*.tif"
        s = s + ControlChars.CrLf + "The asterisk (*) stands for any character(s) of number(s)."
        MessageBox.Show(s, "Filter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Shows only sample range strings; no range is parsed or checked here.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim s As String
        s = "Samples of page ranges:"
        s = s + ControlChars.CrLf + "1-5"
        s = s + ControlChars.CrLf + "1-5,8-10"
        s = s + ControlChars.CrLf + "1,3,5,10-12"
        s = s + ControlChars.CrLf + "5,3,1,1-12, 20-15"
        s = s + ControlChars.CrLf + "1,10-E"
        s = s + ControlChars.CrLf + "Ranges can be in any order, ascending or descending.  Values are 1-based.  'E' stands for last page; 'EE' stands for second-last page, etc.  See user guide."
        MessageBox.Show(s, "Page ranges", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Explains the two page-range fields as fixed text.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim s As String
        s = "There are two page ranges:"
        s = s + ControlChars.CrLf + ControlChars.CrLf + "The first page range specifies the pages to be included in the output file."
        s = s + ControlChars.CrLf + ControlChars.CrLf + "The second page range specifies the pages that need to be edited. Pages in the second list must be included in the first list."
        s = s + ControlChars.CrLf + ControlChars.CrLf + "For 'All Pages', keep the field blank."
        MessageBox.Show(s, "Pages ranges", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Resize fires repeatedly while the form is dragged, so it only changes visibility. At a width
    ''' of 710 or less, the preview box, Panel2 and the info button are hidden. For example, a width
    ''' of 700 hides them and 720 shows them; the thumbnail is rebuilt in ResizeEnd.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        PanelMenu.Width = Me.Width
        If Me.Width > 710 Then
            PictureBox1.Visible = True
            Panel2.Visible = True
            ButtonFileInfo.Visible = True
        Else
            PictureBox1.Visible = False
            Panel2.Visible = False
            ButtonFileInfo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Stretches PictureBox1 to the form less fixed margins and rebuilds the thumbnail from
    ''' view_bmp, the full-size page, rather than from the current thumbnail. Nothing happens at
    ''' widths of 710 or less, and any error gives a beep.
    ''' </summary>
    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim ratiox, ratioy As Single
        Dim xx As Integer
        Dim imageHeight_canvas As Integer
        Try
            If Me.Width > 710 Then
                PictureBox1.Width = Me.Width - PictureBox1.Left - 24
                PictureBox1.Height = Me.Height - Panel1.Top - 48 - 34 - 14
                If view_bmp Is Nothing = False Then
                    xx = view_bmp.Width
                    ' The height is rescaled to the horizontal resolution so pages with unequal X
                    ' and Y dpi keep their physical shape. For example, 1000 pixels at 200 dpi
                    ' vertical and 100 dpi horizontal become 500 canvas pixels.
                    imageHeight_canvas = view_bmp.Height / view_bmp.VerticalResolution * view_bmp.HorizontalResolution
                    ratiox = xx / PictureBox1.Width
                    ratioy = imageHeight_canvas / PictureBox1.Height
                    ' The larger ratio decides which side limits the thumbnail. For example, a
                    ' 2000x1000 page in a 500x500 box gives ratiox 4 and ratioy 2, so the width
                    ' fills the box and the thumbnail is 500x250.
                    If ratiox > ratioy Then
                        PictureBox1.Image = view_bmp.GetThumbnailImage(PictureBox1.Width, CInt(PictureBox1.Width / xx * imageHeight_canvas), Nothing, New IntPtr)
                    Else
                        PictureBox1.Image = view_bmp.GetThumbnailImage(CInt(PictureBox1.Height / imageHeight_canvas * xx), PictureBox1.Height, Nothing, New IntPtr)
                    End If
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

#Region "View original file"

    Private Sub ButtonFileView_Click(sender As Object, e As EventArgs) Handles ButtonFileView.Click
        openreviewfiles()
    End Sub

    ''' <summary>
    ''' Shows page pg, counted from 0, of filename. Codec startup and shutdown wrap each call, and
    ''' the codec is disposed on both the success and failure paths. If reading the file information
    ''' or the page fails, it returns False without a message. By then view_nrpages may already hold
    ''' the new count and view_image may have been released, while view_bmp, PictureBox1 and
    ''' view_currentpage still hold the earlier page. Later failures show a message and disable the
    ''' info button.
    ''' </summary>
    Public Function openview(filename As String, pg As Integer) As Boolean
        Try
            RasterCodecs.Startup()
            Dim view_codec As New RasterCodecs
            Dim view_info As CodecsImageInfo
            Try
                Cursor = Cursors.WaitCursor
                view_info = view_codec.GetInformation(filename, True)
                view_nrpages = view_info.TotalPages
                If view_image Is Nothing = False Then
                    view_image.Dispose()
                    view_image = Nothing
                End If
                ' The codec counts pages from 1, so pg + 1 is passed as both the first and the
                ' last page to load exactly one page.
                view_image = view_codec.Load(filename, 0, CodecsLoadByteOrder.BgrOrGray, pg + 1, pg + 1)
                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                view_codec.Dispose()
                RasterCodecs.Shutdown()
                Return False
            End Try
            view_codec.Dispose()
            RasterCodecs.Shutdown()
            ' These settings come from the page count alone; they are set again below once the
            ' current page is known.
            ButtonPageNext.Enabled = False
            ButtonPagePrevious.Enabled = False
            ButtonPage.Enabled = False
            If view_nrpages > 1 Then
                ButtonPage.Enabled = True
                ButtonPageNext.Enabled = True
            End If

            ' The previous page's bitmap and thumbnail are released as they are replaced.
            If Not view_bmp Is Nothing Then view_bmp.Dispose()
            If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
            ' view_bmp holds the full-size page so ResizeEnd can rescale it without reloading the
            ' file.
            view_bmp = view_image.ConvertToGdiPlusImage

            Dim ratioy As Single
            Dim ratiox As Single
            Dim xx, yy As Integer
            xx = view_bmp.Width
            ' Applies the same resolution correction and fitting rule as ResizeEnd.
            yy = view_bmp.Height / view_bmp.VerticalResolution * view_bmp.HorizontalResolution

            ratiox = xx / PictureBox1.Width
            ratioy = yy / PictureBox1.Height
            If ratiox > ratioy Then
                PictureBox1.Image = view_bmp.GetThumbnailImage(PictureBox1.Width, CInt(PictureBox1.Width / xx * yy), Nothing, New IntPtr)
            Else
                PictureBox1.Image = view_bmp.GetThumbnailImage(CInt(PictureBox1.Height / yy * xx), PictureBox1.Height, Nothing, New IntPtr)
            End If

            ' The page is recorded only after it has loaded, so Next and Previous step from the
            ' page actually on screen.
            view_currentpage = pg

            Dim md As String
            md = ""
            ' For multi-page files, Next is disabled on the last page and Previous on the first,
            ' which keeps those two buttons within 0 to view_nrpages - 1. md adds a suffix counted
            ' from 1, so pg 2 of 5 pages gives " (3 of 5)".
            If view_nrpages < 2 Then
                ButtonPage.Enabled = False
                ButtonPageNext.Enabled = False
                ButtonPagePrevious.Enabled = False
            Else
                ButtonPage.Enabled = True
                If pg = view_nrpages - 1 Then
                    ButtonPageNext.Enabled = False
                    ButtonPagePrevious.Enabled = True
                ElseIf pg = 0 Then
                    ButtonPageNext.Enabled = True
                    ButtonPagePrevious.Enabled = False
                Else
                    ButtonPageNext.Enabled = True
                    ButtonPagePrevious.Enabled = True
                End If
                md = " (" + CStr(pg + 1) + " of " + CStr(view_nrpages) + ")"
            End If

            ' In preview mode the label is cleared instead of showing the path.
            If preview = False Then
                ' Keeps the last 80 characters, then cuts at the first backslash so the label
                ' begins on a folder boundary. Without one the 80 characters are kept.
                If filename.Length > 80 Then
                    Dim m As String
                    m = filename.Substring(Math.Max(filename.Length - 80, 0))
                    ' For example, a 100-character path keeps its last 80 characters, and the
                    ' label then starts at the first separator found within them.
                    m = m.Substring(Math.Max(m.IndexOf(IO.Path.DirectorySeparatorChar), 0))
                    LabelFile.Text = m + md
                Else
                    LabelFile.Text = filename + md
                End If
            Else
                LabelFile.Text = ""
            End If
            ' The info button is enabled only after a page has been shown, and it is disabled
            ' again on any later failure.
            ButtonFileInfo.Enabled = True
            Return True
        Catch ex As Exception
            ButtonFileInfo.Enabled = False
            MessageBox.Show("Cannot open the file.", "View file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

#End Region

#Region "Conversion menu items"

    ''' <summary>
    ''' Each conversion item only calls its conversion routine.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        conversionpreview()
    End Sub

    Private Sub ConvertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertToolStripMenuItem.Click
        conversionconvert()
    End Sub

    Private Sub SplitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SplitToolStripMenuItem.Click
        conversionsplit()
    End Sub

    Private Sub CombineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CombineToolStripMenuItem.Click
        conversioncombine()
    End Sub

#End Region

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

#Region "File info"
    ''' <summary>
    ''' Builds a text summary of the current page. The codec details use a page number counted from
    ''' 1 (hence infopage + 1), while the GDI+ frame index below counts from 0. In preview mode,
    ''' view_filename is overwritten with previewfile and page 0 is used, and that assignment
    ''' remains after the handler returns.
    ''' </summary>
    Private Sub ButtonFileInfo_Click(sender As Object, e As EventArgs) Handles ButtonFileInfo.Click
        RasterCodecs.Startup()
        Dim codec As New RasterCodecs
        Dim info As CodecsImageInfo
        Dim infopage As Integer = view_currentpage
        If preview = True Then
            view_filename = previewfile
            infopage = 0
        End If
        Try
            Dim inf As String
            inf = ""
            info = codec.GetInformation(view_filename, True, infopage + 1)
            inf = "Width:" + vbTab + CStr(info.Width) + ControlChars.CrLf
            inf = inf + "Height:" + vbTab + CStr(info.Height) + ControlChars.CrLf
            inf = inf + "Res X:" + vbTab + CStr(info.XResolution) + ControlChars.CrLf
            inf = inf + "Res Y:" + vbTab + CStr(info.YResolution) + ControlChars.CrLf
            inf = inf + "Colors:" + vbTab + CStr(info.BitsPerPixel) + ControlChars.CrLf
            inf = inf + "Format:" + vbTab + info.Format.ToString + ControlChars.CrLf
            ' If this GDI+ part fails, for example on a format GDI+ cannot open, only the fill and
            ' strip lines are lost; the codec details are still shown.
            Dim img As Bitmap = Nothing
            Try
                img = Image.FromFile(view_filename)
                Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                img.SelectActiveFrame(dimension, infopage)
                Dim items As PropertyItem() = img.PropertyItems
                Dim fillorder As Integer = 0
                Dim strip1 As Integer = 0
                Dim strip2 As Integer = 0

                ' Only property items of type 3, 4 or 5 are examined. For each matching tag, the
                ' first two bytes of the value are read as a 16-bit integer, and a tag that is
                ' absent leaves its variable at 0.
                For x As Integer = 0 To items.Length - 1
                    If items(x).Type = 3 Or items(x).Type = 4 Or items(x).Type = 5 Then
                        If items(x).Id = &H101 Then
                            strip2 = BitConverter.ToInt16(items(x).Value, 0)
                        End If
                        If items(x).Id = &H10A Then
                            fillorder = BitConverter.ToInt16(items(x).Value, 0)
                        End If
                        If items(x).Id = &H116 Then
                            strip1 = BitConverter.ToInt16(items(x).Value, 0)
                        End If
                    End If
                Next
                Dim striptype As String
                ' Equal tag values, including both missing (0 = 0), are reported as Single-strip.
                If strip2 = strip1 Then
                    striptype = "Single-strip"
                Else
                    striptype = "Multi-strip"
                End If
                inf = inf + "Fillorder" + vbTab + CStr(fillorder) + ControlChars.CrLf
                inf = inf + "Strips" + vbTab + striptype + ControlChars.CrLf
                If img Is Nothing = False Then
                    img.Dispose()
                    img = Nothing
                End If
            Catch ex As Exception
                If img Is Nothing = False Then
                    img.Dispose()
                    img = Nothing
                End If
            End Try
            ' The page count and disk size are added only outside preview mode.
            If preview = False Then
                inf = inf + "Pages" + vbTab + CStr(view_nrpages) + ControlChars.CrLf
                inf = inf + "Disk size" + vbTab + info.SizeDisk.ToString + ControlChars.CrLf
            End If
            MessageBox.Show(inf, "File information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Cannot open the file.", "File information", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Codec cleanup runs after both the success path and the message path, because neither
        ' Catch block returns early.
        codec.Dispose()
        RasterCodecs.Shutdown()
    End Sub
#End Region

#Region "Backup files"
    ''' <summary>
    ''' GetFiles with this overload counts only the top level of backupfolder. A missing or
    ''' unreadable folder raises an exception, which ends in a beep.
    ''' </summary>
    Private Sub BackupInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupInformationToolStripMenuItem.Click
        Try
            Dim mes As String
            mes = backupfolder + ControlChars.CrLf + "folder has " + CStr(IO.Directory.GetFiles(backupfolder).Count) + " files."
            MessageBox.Show(mes, "Delete backup files", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    ''' <summary>
    ''' Shows a browsing dialog that opens in backupfolder and lists all files.
    ''' </summary>
    Private Sub BackupOpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupOpenToolStripMenuItem.Click
        OpenFileDialogBackup.Filter = "All files (*.*)|*.*"
        OpenFileDialogBackup.FilterIndex = 1
        OpenFileDialogBackup.InitialDirectory = backupfolder
        OpenFileDialogBackup.ShowDialog()
    End Sub

    ''' <summary>
    ''' Two confirmations are required, and answering No to either ends the handler with nothing
    ''' deleted. Files are deleted one at a time, so an error partway, such as a locked file, leaves
    ''' the remaining files in place and shows the exception text. Subfolders are not touched.
    ''' </summary>
    Private Sub BackupClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupClearToolStripMenuItem.Click
        Try

            Dim mes As String
            mes = backupfolder + ControlChars.CrLf + "folder has " + CStr(IO.Directory.GetFiles(backupfolder).Count) + " files." + ControlChars.CrLf + ControlChars.CrLf + "Do you wish to delete all the backup files?"
            If MessageBox.Show(mes, "Delete backup files", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            If MessageBox.Show("Just to be sure.  You are deleteing all backup files.  There is no undo.", "Delete backup files", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            Dim i As String
            For Each i In IO.Directory.GetFiles(backupfolder, "*.*")
                File.Delete(i)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "View file pages"
    ''' <summary>
    ''' The button is disabled on the last page. An index past the end makes openview return False
    ''' without a message.
    ''' </summary>
    Private Sub ButtonPageNext_Click(sender As Object, e As EventArgs) Handles ButtonPageNext.Click
        openview(view_filename, view_currentpage + 1)
    End Sub

    Private Sub ButtonPagePrevious_Click(sender As Object, e As EventArgs) Handles ButtonPagePrevious.Click
        openview(view_filename, view_currentpage - 1)
    End Sub

    ''' <summary>
    ''' Asks for a page number counted from 1 and passes openview an index counted from 0. Val reads
    ''' the leading number and gives 0 for text that is not numeric, so "3a" gives page 3, while "x"
    ''' gives index -1, which openview fails to load, leaving the current page on screen. The
    ''' Boolean result of openview is not checked.
    ''' </summary>
    Private Sub ButtonPage_Click(sender As Object, e As EventArgs) Handles ButtonPage.Click
        Try
            Dim f As New FormFileLineup
            f.Text = "Select page"
            f.Label1.Text = "Enter page number" + ControlChars.CrLf + "(1 - " + CStr(view_nrpages) + ")"
            f.TextBox1.Text = ""
            f.Left = Me.Left + 200
            f.Top = Me.Top + 200
            f.ShowDialog()
            ' An empty box, including closing the dialog without typing, cancels without changing
            ' the page.
            If f.TextBox1.Text = "" Then
                Exit Sub
            End If
            Dim ps As Integer
            ps = Val(f.TextBox1.Text.Trim)
            openview(view_filename, ps - 1)
        Catch ex As Exception
            MessageBox.Show("Invalid entry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub HelpToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem2.Click
        Dim filename As String
        ' The guide is looked for in the application's startup folder.
        filename = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "CylaRix_user_guide.pdf")
        Try
            ' Opens the guide through the .pdf association, so this fails if the file is
            ' missing or no PDF viewer is registered.
            openassociated(filename)
        Catch ex As Exception
            MessageBox.Show("Cannot find " + filename + " file, or a PDF viewer is not available.  Please download the file from www.vendor.example/manuals.html. ", "Help", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#Region "View next page"
    Private Sub ToolStripMenuItemNextPage_Click(sender As Object, e As EventArgs)
        openview(view_filename, view_currentpage + 1)
    End Sub

    Private Sub OpenFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFilesToolStripMenuItem.Click
        open_initialfiles()
    End Sub

    ''' <summary>
    ''' On the last page this passes view_nrpages, which openview cannot load, so it returns False
    ''' and the view stays on the current page.
    ''' </summary>
    Private Sub NextPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextPageToolStripMenuItem.Click
        openview(view_filename, view_currentpage + 1)
    End Sub
#End Region

End Class
