' Shows a converted preview image in a viewer window, expands bracketed placeholders in annotation
' text, renders watermark text to a bitmap, and whitens small isolated clusters of black pixels in
' a despeckle bitmap. A preview starts in conversionpreview, which sets meth, destfolder_orig and
' preview before calling startprocess; openpreviewfile later reads preview to decide whether to
' show load errors. Both placeholder routines replace the first occurrence of each tag and share
' the form-level runningnumber_annotation counter and the resetnumbering flag, so every expanded
' "[+...]" tag advances the numbering for later calls. Each method that uses Leadtools codecs
' pairs RasterCodecs.Startup with Shutdown on both its success and failure paths.
Imports System.IO
Imports Leadtools
Imports Leadtools.Codecs

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''
    '   FORM Conversion   '

    Public Function iterate(ByVal stpsx As Integer, ByVal stpsy As Integer, ByVal startx As Integer, ByVal starty As Integer) As Boolean
        ' Half the cell area plus one; a 4x4 cell gives 4*4/2+1 = 9, so only cells with 1 to 8
        ' black pixels are cleared, and for 3x3 the value 5.5 is rounded by CInt to 6.
        Dim limit As Integer = CInt(stpsx * stpsy / 2 + 1)
        Dim x, y, total, i, j As Integer
        Dim valid As Boolean
        Dim ix, iy, countblack, cx, cy, rx, ry As Integer
        ' Any exception ends the scan and returns False, but cells already whitened stay changed
        ' in both bmpdespeck and arr.
        Try
            ' Cells are laid out from (startx, starty) in steps of the cell size; each cell's
            ' interior is x+1..x+stpsx by y+1..y+stpsy, with column x, column x+stpsx+1, row y and
            ' row y+stpsy+1 acting as its frame; arr holds 0 for white and 1 for black.
            For y = starty To bmpdespeck.Height Step stpsy
                For x = startx To bmpdespeck.Width Step stpsx
                    ' Cheap pre-check on the top-left corner: the frame column and the first
                    ' interior column must each have a white pixel in row y or y+1 before the full
                    ' cell is examined.
                    If arr(x, y) = 0 Or arr(x, y + 1) = 0 Then
                        If arr(x + 1, y) = 0 Or arr(x + 1, y + 1) = 0 Then
                            total = 0
                            ' A cell whose interior is entirely zero has nothing to remove and is
                            ' skipped.
                            For i = 1 To stpsx
                                For j = 1 To stpsy
                                    total = total + arr(x + i, y + j)
                                Next
                            Next
                            If total > 0 Then
                                valid = True
                                ' All four frame corners must be white for the cluster to count as
                                ' isolated.
                                If arr(x, y) = 0 And arr(x + stpsx + 1, y) = 0 And arr(x, y + stpsy + 1) = 0 And arr(x + stpsx + 1, y + stpsy + 1) = 0 Then
                                    ' For every interior column, the top frame row or the row just
                                    ' inside it must be white, and likewise at the bottom; this
                                    ' two-pixel band lets a speck touch the frame on one side and
                                    ' still be removed.
                                    For ix = 1 To stpsx
                                        If Not (arr(x + ix, y) = 0 Or arr(x + ix, y + 1) = 0) Then
                                            valid = False
                                            Exit For
                                        End If
                                        If Not (arr(x + ix, y + stpsy + 1) = 0 Or arr(x + ix, y + stpsy) = 0) Then
                                            valid = False
                                            Exit For
                                        End If
                                    Next
                                    If valid Then
                                        ' Same two-pixel band test for the left and right frame
                                        ' columns, run only if the top and bottom edges passed.
                                        For iy = 1 To stpsy
                                            If Not (arr(x, y + iy) = 0 Or arr(x + 1, y + iy) = 0) Then
                                                valid = False
                                                Exit For
                                            End If
                                            If Not (arr(x + stpsx + 1, y + iy) = 0 Or arr(x + stpsx, y + iy) = 0) Then
                                                valid = False
                                                Exit For
                                            End If
                                        Next
                                        If valid Then
                                            countblack = 0
                                            ' Only pixels equal to 1 are counted here, whereas the
                                            ' earlier total summed every interior value.
                                            For cx = 1 To stpsx
                                                For cy = 1 To stpsy
                                                    If arr(x + cx, y + cy) = 1 Then countblack = countblack + 1
                                                Next
                                            Next
                                            ' A 4x4 cell with 9 black pixels reaches the limit and
                                            ' is left alone as likely real content.
                                            If countblack > 0 And countblack < limit Then
                                                For rx = 1 To stpsx
                                                    For ry = 1 To stpsy
                                                        If arr(x + rx, y + ry) = 1 Then
                                                            ' The bitmap and arr are updated together because
                                                            ' the next cell's frame overlaps this cell's last
                                                            ' interior column and row, so later checks see the
                                                            ' cleared pixels.
                                                            bmpdespeck.SetPixel(x + rx, y + ry, Color.White)
                                                            arr(x + rx, y + ry) = 0
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub ButtonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreview.Click
        conversionpreview()
    End Sub
    Public Sub conversionpreview()
        ' Index -1 (nothing selected) or 0 both fall back to setformats(0).
        If ComboBoxGraphicsFormat.SelectedIndex < 1 Then setformats(0)
        meth = "convert"
        ' Preview output is written to the temp folder, not to the user's destination folder.
        destfolder_orig = tempfolder 'TextBoxLocDest.Text
        ' Read by openpreviewfile's error handler to suppress the message box during previews.
        preview = True
        startprocess()
    End Sub
    Public Sub openpreviewfile(ByVal filename As String, ByVal pg As Integer)
        Dim intXresolution As Integer
        Dim intYresolution As Integer
        Dim dummy As IntPtr
        Dim msg As String
        ' Startup is matched by Shutdown at the end of both the Try and the Catch branches.
        RasterCodecs.Startup()
        Dim myCodecs As New Leadtools.Codecs.RasterCodecs
        Try
            ' Releasing the previous bitmap and viewer form keeps at most one preview window
            ' alive.
            If Not bmpview Is Nothing Then
                bmpview.Dispose()
                bmpview = Nothing
            End If

            If Not frmView Is Nothing Then
                frmView.Dispose()
            End If

            ' Lets the disposed window finish closing before the new FormView is created.
            System.Windows.Forms.Application.DoEvents()
            frmView = New FormView

            ' Information is requested for page pg+1, treating pg as zero-based, while the image
            ' shown comes from Load without a page argument.
            Dim imageinfo = myCodecs.GetInformation(filename, True, pg + 1)
            Dim myRasterImage As RasterImage = myCodecs.Load(filename)
            bmpview = myRasterImage.ConvertToGdiPlusImage()
            ' The raster image is no longer needed once converted; bmpview stays alive until the
            ' next preview replaces it.
            myRasterImage.Dispose()

            intXresolution = bmpview.HorizontalResolution
            intYresolution = bmpview.VerticalResolution
            ' Size in inches times 100 divided by 1.25, i.e. 80 pixels per inch: 2480 px at 300
            ' dpi gives 8.27 in, 826.7, then about 661 px.
            frmView.PictureBox1.Width = bmpview.Width / intXresolution * 100 / 1.25
            frmView.PictureBox1.Height = bmpview.Height / intYresolution * 100 / 1.25
            ' The thumbnail scales the full image down to the computed box size.
            frmView.PictureBox1.Image = bmpview.GetThumbnailImage(frmView.PictureBox1.Width, frmView.PictureBox1.Height, Nothing, dummy)
            frmView.Left = Me.Left + 200
            frmView.Top = Me.Top
            frmView.BringToFront()
            ' This title is overwritten on the next line; the image details end up in the status
            ' label instead.
            frmView.Text = "Preview  Color BPP: " + CStr(imageinfo.BitsPerPixel) + " Resolution: " + CStr(imageinfo.XResolution) + "x" + CStr(imageinfo.YResolution) + "  " + CStr(imageinfo.Width) + "x" + CStr(imageinfo.Height) + " Pixels   Size: " + Format(imageinfo.SizeDisk / 1024, "0.0") + " KB   Format: " + imageinfo.Format.ToString + "  Bits: " + CStr(imageinfo.BitsPerPixel)
            frmView.Text = "Preview (see image information in status bar below)"
            frmView.ToolStripStatusLabel1.Text = "  Resolution: " + CStr(imageinfo.XResolution) + "x" + CStr(imageinfo.YResolution) + "  " + CStr(imageinfo.Width) + "x" + CStr(imageinfo.Height) + " Pixels   Size: " + Format(imageinfo.SizeDisk / 1024, "0.0") + " KB  Format: " + imageinfo.Format.ToString + "  Bits: " + CStr(imageinfo.BitsPerPixel)
            frmView.Show()
            myCodecs.Dispose()
            RasterCodecs.Shutdown()
        Catch ex As Exception
            ' During a preview, load failures are silent; otherwise the user sees the format
            ' notice plus the exception text.
            If Not preview Then
                msg = "Only the most common file formats are displayed."
                MessageBox.Show(msg & vbNewLine & vbNewLine & ex.Message, "Display", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            myCodecs.Dispose()
            RasterCodecs.Shutdown()
        End Try

    End Sub
    Public Function Placeholder(ByVal txt As String, ByVal destfile As String, ByVal nrpages As Integer, ByVal p As Integer) As String
        'default values are: [+1]

        Dim pos As Integer
        Dim before, after, pagestring, datestring As String
        Dim dummy As String
        Dim strFilename As String
        Dim strFilenamewoext As String
        Dim serial As Long
        Dim i, nr, n As Integer
        Dim digits As String
        Dim p2 As Integer

        ' A leading space puts every tag at index 1 or later, so the searches that start at index
        ' 1 and the pos > 0 tests also catch a tag at the very start.
        If txt.StartsWith("[") Then txt = " " + txt
        If txt.IndexOf("[", 1) = 0 Then
            Return txt
        End If

        ' With p = 2 and nrpages = 5, "[p]/[pp]" becomes " [p]/[pp]", then " 2/[pp]", then " 2/5";
        ' the lowercase comparison also matches "[P]" and "[PP]".
        pos = txt.ToLower.IndexOf("[p]", 1)
        If pos > 0 Then
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 3)
            txt = before + p.ToString + after
        End If

        pos = txt.ToLower.IndexOf("[pp]")
        If pos > 0 Then
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 4)
            txt = before + nrpages.ToString + after
        End If

        ' The date uses the current culture's short date pattern and is inserted with an extra
        ' leading space.
        pos = txt.ToLower.IndexOf("[d]", 1)
        If pos > 0 Then
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 3)
            dummy = Now.ToString("d") 'zum Beispiel 6.3.2015
            datestring = dummy
            txt = before + " " + datestring + after
        End If

        ' strFilename receives the name without extension and strFilenamewoext the name with
        ' extension; dummy keeps the full destfile for "[FFF]".
        pos = txt.ToUpper.IndexOf("[F", 1)
        If pos > 0 Then
            strFilename = System.IO.Path.GetFileNameWithoutExtension(destfile)
            dummy = Path.GetFileName(destfile)
            strFilenamewoext = dummy
            dummy = destfile
            pos = txt.ToUpper.IndexOf("[F]", 1)
            If pos > 0 Then
                before = txt.Substring(0, pos)
                after = txt.Substring(pos + 3)
                ' The case-sensitive search decides the casing: an uppercase "[F]" inserts the
                ' name in upper case, while a lowercase "[f]" keeps the original casing unless
                ' another uppercase "[F" tag remains in the text.
                If txt.IndexOf("[F", 1) > 0 Then
                    txt = before + " " + strFilename.ToUpper + after
                Else
                    txt = before + " " + strFilename + after
                End If
            End If
        End If

        ' "[F]" cannot match inside "[FF]" or "[FFF]" because the third character differs, so the
        ' three tags are replaced independently; "[FF]" inserts the name with extension.
        pos = txt.ToUpper.IndexOf("[FF]", 1)
        If pos > 0 Then
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 4)
            If txt.IndexOf("[F", 1) > 0 Then
                txt = before + " " + strFilenamewoext.ToUpper + after
            Else
                txt = before + " " + strFilenamewoext + after
            End If
        End If

        ' dummy still holds the full destfile path assigned in the "[F" block, so "[FFF]" inserts
        ' the complete path.
        pos = txt.ToUpper.IndexOf("[FFF]", 1)
        If pos > 0 Then
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 5)
            If txt.IndexOf("[F", 1) > 0 Then
                txt = before + " " + dummy.ToUpper + after
            Else
                txt = before + " " + dummy + after
            End If
        End If

        ' Running number tag: with runningnumber_annotation = 0, "[+001]" gives digits "001", Val
        ' = 1, serial = 0+1+1-1 = 1, padded to "001", and the counter becomes 1, so the next call
        ' yields "002".
        pos = txt.IndexOf("[+", 0)
        If pos > 0 Then
            'default values are: [+1]
            p2 = 1
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 2)
            nr = after.IndexOf("]", 1)
            digits = after.Substring(0, nr)
            ' A trailing "*" sets the form-level resetnumbering flag, which is not cleared here;
            ' while it is set, the width drops by one to leave out the "*", so "[+01*]" first
            ' gives "01".
            If digits.Trim.EndsWith("*") Then resetnumbering = True
            ' Val reads the leading digits of after and stops at the first non-numeric character,
            ' such as "]" or "*".
            serial = Val(after)
            after = after.Substring(nr + 1)
            n = digits.Length
            ' p2 is fixed at 1, so serial is simply the counter plus the start value written in
            ' the tag.
            serial = runningnumber_annotation + serial + p2 - 1 'runningnumber starts with 0 ==> the + 1
            runningnumber_annotation = runningnumber_annotation + p2
            dummy = serial.ToString
            nr = dummy.Length
            If resetnumbering Then n = n - 1
            ' Zero padding only; a serial longer than the field width is inserted in full and not
            ' truncated.
            For i = 1 To n - nr
                dummy = "0" + dummy
            Next
            txt = before + dummy + after
        End If

        Return txt
    End Function
    Public Function Placeholderxxxxxxxxxxx(ByVal txt As String, ByVal destfile As String, ByVal nrpages As Integer, ByVal p As Integer) As String
        'default values are: [+1]
        Dim ext As String
        Dim pos As Integer
        Dim before, after, temp0, pagestring, datestring As String
        Dim dummy As String
        Dim wordstring, s, strFilename, ext_reverse, strFilenamewoext As String
        Dim pos0 As Integer
        Dim pos1 As Integer
        Dim serial As Long
        Dim digits As String
        Dim i, nr, n As Integer
        Dim p2 As Integer
        Dim txt_orig As String = txt

        If txt.StartsWith("[") Then txt = " " + txt
        If txt.IndexOf("[", 1) = 0 Then
            Return txt
        End If

        pos = txt.ToLower.IndexOf("[p]", 1)
        If pos > 0 Then
            ' Mid is 1-based, so Mid(txt, 1, pos) takes the pos characters before the tag and
            ' Mid(txt, pos + 4) resumes right after a three-character tag.
            before = Mid(txt, 1, pos)
            after = Mid(txt, pos + 4)
            txt = before + CStr(p) + after
        End If

        pos = txt.ToLower.IndexOf("[pp]", 1)
        If pos > 0 Then
            before = Mid(txt, 1, pos)
            after = Mid(txt, pos + 5)
            txt = before + CStr(nrpages) + after
        End If

        pos = txt.ToLower.IndexOf("[d]", 1)
        If pos > 0 Then
            before = Mid(txt, 1, pos)
            after = Mid(txt, pos + 4)
            dummy = Now.ToString("d") 'zum Beispiel 6.3.2015
            datestring = dummy
            ' Unlike Placeholder, the date is inserted without a leading space.
            txt = before + datestring + after
        End If

        ' The path is split by reversing it: pos0 finds the last ".", and pos1 finds the last "\"
        ' of the original string.
        pos = txt.ToUpper.IndexOf("[F", 1)
        If pos > 0 Then
            strFilename = Trim(destfile)
            dummy = StrReverse(strFilename)
            pos0 = dummy.IndexOf(".", 1)
            pos1 = dummy.IndexOf("\", 1)
            ' For "C:\out\scan.tif" the reversed text is "fit.nacs\tuo\:C" with pos0 = 3 and pos1
            ' = 8, giving ext ".tif", name "scan" and folder "C:\out\".
            ext_reverse = StrReverse(Mid(dummy, 1, pos0 + 1))
            ext = ext_reverse
            strFilenamewoext = StrReverse(Mid(dummy, pos0 + 2, (pos1 - pos0 - 1)))
            dummy = StrReverse(Mid(dummy, pos1 + 1))
            pos = txt.ToUpper.IndexOf("[F]", 1)
            If pos > 0 Then
                before = Mid(txt, 1, pos)
                after = Mid(txt, pos + 4)
                ' Here "[F]" inserts the name without extension, "[FF]" the name plus extension
                ' and "[FFF]" the folder plus name plus extension, all without a leading space.
                If txt.IndexOf("[F", 1) > 0 Then
                    txt = before + strFilenamewoext.ToUpper + after
                Else
                    txt = before + strFilenamewoext + after
                End If
            End If

            pos = txt.ToUpper.IndexOf("[FF]", 1)
            If pos > 0 Then
                before = Mid(txt, 1, pos)
                after = Mid(txt, pos + 5)
                If txt.IndexOf("[F", 1) > 0 Then
                    txt = before + strFilenamewoext.ToUpper + ext.ToUpper + after
                Else
                    txt = before + strFilenamewoext + ext + after
                End If
            End If

            pos = txt.ToUpper.IndexOf("[FFF]", 1)
            If pos > 0 Then
                before = Mid(txt, 1, pos)
                after = Mid(txt, pos + 6)
                If txt.IndexOf("[F", 1) > 0 Then
                    txt = before + dummy.ToUpper + strFilenamewoext.ToUpper + ext.ToUpper + after
                Else
                    txt = before + dummy + strFilenamewoext + ext + after
                End If
            End If

        End If

        ' Same running-number expansion as in Placeholder, sharing runningnumber_annotation, so
        ' calls to either routine advance the same counter.
        pos = txt.IndexOf("[+", 0)
        If pos > 0 Then
            'default values are: [+1]
            p2 = 1
            before = txt.Substring(0, pos)
            after = txt.Substring(pos + 2)
            nr = after.IndexOf("]", 1)
            digits = after.Substring(0, nr)
            If digits.Trim.EndsWith("*") Then resetnumbering = True
            serial = Val(after)
            after = after.Substring(nr + 1)
            n = digits.Length

            serial = runningnumber_annotation + serial + p2 - 1 'runningnumber starts with 0 ==> the + 1
            runningnumber_annotation = runningnumber_annotation + p2

            dummy = serial.ToString
            nr = dummy.Length

            If resetnumbering Then n = n - 1

            For i = 1 To n - nr
                dummy = "0" + dummy
            Next

            txt = before + dummy + after
        End If

        Return txt


    End Function
    Private Sub ButtonResetEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MessageBox.Show("OK to clear this window?  All entries except Color, Fonts, Text Placement, will be cleared.", "Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return

    End Sub
    Private Sub ResetMetrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MessageBox.Show("OK to clear this window?  All entries except 'Keep Ratio' checkbox, will be cleared.", "Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return

    End Sub
    Public Sub createwatermarkbitmap(ByVal watermarktext As String, ByVal type As String)
        Dim dummy As String
        Dim g As Graphics = Nothing
        Try
            RasterCodecs.Startup()
            ' The form's Graphics is used only to measure the text at Arial 96 so the bitmap fits
            ' it; it is then disposed and replaced by a Graphics drawing on the bitmap.
            g = Me.CreateGraphics()

            Dim bmp As Bitmap = Nothing
            Dim font As Font = New Font("Arial", 96)
            Dim sizeF As SizeF = g.MeasureString(watermarktext, font)

            bmp = New Bitmap(sizeF.Width, sizeF.Height, Imaging.PixelFormat.Format24bppRgb)

            g.Dispose()
            g = Graphics.FromImage(bmp)

            g.Clear(Color.White)
            ' The path size of 128 is in pixels, which equals 96 points on a 96 dpi display.
            If type = "outline" Then
                Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
                Dim rectF As New PointF(0, 0)

                gp.AddString(watermarktext, font.FontFamily, font.Style, 128, rectF, New StringFormat())
                ' The outline is stroked 3 px wide in black, then the interior is filled white,
                ' leaving hollow lettering.
                g.DrawPath(New Pen(System.Drawing.Color.Black, 3), gp)
                g.FillPath(New SolidBrush(System.Drawing.Color.White), gp)
            Else
                ' A 30 percent black-on-white hatch renders the text as a light gray pattern.
                Dim hatchbrush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent30, Color.Black, Color.White)
                g.DrawString(watermarktext, font, hatchbrush, 0, 0)
            End If

            Dim myCodecs As New Leadtools.Codecs.RasterCodecs
            Dim myRasterImage As RasterImage = myCodecs.Load(dummyfile)
            myRasterImage.Dispose()

            myRasterImage = New RasterImage(bmp)
            dummy = IO.Path.Combine(tempfolder, "Watermark.png")
            ' Saved as a one-page PNG named Watermark.png in tempfolder, then read back into
            ' watermarkbmp below.
            myCodecs.Save(myRasterImage, dummy, RasterImageFormat.Png, 1, 1, 1, 0, CodecsSavePageMode.Insert)

            bmp.Dispose()
            g.Dispose()
            myRasterImage.Dispose()
            myCodecs.Dispose()
            RasterCodecs.Shutdown()
            System.Windows.Forms.Application.DoEvents()
            ' The previous watermark bitmap is released before the file is loaded again.
            If Not watermarkbmp Is Nothing Then
                watermarkbmp.Dispose()
                watermarkbmp = Nothing
            End If
            watermarkbmp = New Bitmap(dummy)
        Catch ex As Exception
            If Not g Is Nothing Then g.Dispose()
        End Try


    End Sub
    Private Sub ToolStripStatusLabelSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        openreviewfiles()


    End Sub
    Private Sub ComboBoxFilter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBoxFilter.MouseDown
        ' The list is rebuilt on every mouse down, so a custom filter entered earlier is replaced
        ' again by "[other]".
        ComboBoxFilter.Items.Clear()
        ComboBoxFilter.Items.Add("*.*")
        ComboBoxFilter.Items.Add("*.tif")
        ComboBoxFilter.Items.Add("*.gif")
        ComboBoxFilter.Items.Add("*.png")
        ComboBoxFilter.Items.Add("*.bmp")
        ComboBoxFilter.Items.Add("*.jpg")
        ComboBoxFilter.Items.Add("[other]")
    End Sub
    Private Sub ComboBoxFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFilter.SelectedIndexChanged
        Dim txt As String
        ' Choosing "[other]" prompts for a pattern; an empty entry or one without "*" falls back
        ' to index 0, which fires this handler again with "*.*".
        If ComboBoxFilter.SelectedItem = "[other]" Then
            txt = InputBox("Please enter the filter.", "Filter")
            If txt.Trim = "" Then
                ComboBoxFilter.SelectedIndex = 0
                Exit Sub
            End If
            If txt.IndexOf("*") = -1 Then
                MessageBox.Show("Invalid filter.  Filter must include an asterisk.", "Filter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ComboBoxFilter.SelectedIndex = 0
                Exit Sub
            End If
            ' The custom pattern takes the place of "[other]" at index 6 before populatefiles
            ' reloads the file list.
            ComboBoxFilter.Items(6) = txt
            System.Windows.Forms.Application.DoEvents()
        End If
        populatefiles()
    End Sub
    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    Private Sub CombineHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombineHelpToolStripMenuItem.Click
        Dim msg As String
        msg = "There are two methods for combining files:"
        msg += vbNewLine + vbNewLine
        msg += "Single output file:" + vbNewLine
        msg += "Save all the files into one new file.  A prompt will ask you for the file name."
        msg += vbNewLine + vbNewLine
        msg += "Batch – multiple output files:" + vbNewLine
        msg += "Combine the files by batch into more than one file.  The files will be grouped by matching leading characters of the source files.  A prompt will ask you for the matching file name pattern.  An overwrite alert is given only for the first file."

        MessageBox.Show(msg, "Combine Files", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Returns True only when the loaded image's OriginalFormat is in tiffformats. A load failure
    ''' returns False.
    ''' </summary>
    Public Function getfileinfo(ByVal filename As String) As Boolean
        Dim _image As RasterImage = Nothing
        RasterCodecs.Startup()
        Dim myCodecs As New Leadtools.Codecs.RasterCodecs
        Try
            _image = myCodecs.Load(filename)

            ' Covers the TIFF variants and the CCITT fax formats.
            Dim tiffformats() As Integer = {RasterImageFormat.Tif, RasterImageFormat.TifJpeg, RasterImageFormat.TifLzw, RasterImageFormat.TifJpeg411, RasterImageFormat.TifJpeg422, RasterImageFormat.Ccitt, RasterImageFormat.CcittGroup31Dim, RasterImageFormat.CcittGroup32Dim, RasterImageFormat.CcittGroup4, RasterImageFormat.TifPackBits, RasterImageFormat.TifYcc, RasterImageFormat.TifLzwYcc, RasterImageFormat.TifPackbitsYcc}
            Dim f As Integer = _image.OriginalFormat
            Dim i As Integer = Array.BinarySearch(tiffformats, f, System.Collections.CaseInsensitiveComparer.Default)

            ' The image and codecs are released before the result is returned, so the early return
            ' leaves nothing open.
            If Not _image Is Nothing Then
                _image.Dispose()
                _image = Nothing
            End If

            myCodecs.Dispose()
            RasterCodecs.Shutdown()

            ' A non-negative BinarySearch result means the format was found in the list.
            If i >= 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            myCodecs.Dispose()
            RasterCodecs.Shutdown()
            If Not _image Is Nothing Then
                _image.Dispose()
                _image = Nothing
            End If
            Return False
        End Try

    End Function
    Private Sub LastSavedFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lastsavedfile = "" Then Exit Sub
        Try
            ' The document opens in the program associated with its extension.
            ' Failures are ignored.
            openassociated(lastsavedfile)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AppendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both append menu items lead to the same informational message.
        appendoptions()

    End Sub
    Private Sub AppendTIFFFilToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        appendoptions()
    End Sub
    Public Sub appendoptions()
        Dim msg As String
        ' Only informs the user; no append or pagination is performed.
        msg = "Separate utilities are available for PDF functions.  Please check out the Daldanor PDF Complete program.  Download trial from www.pdf-tools.example.  "
        MessageBox.Show(msg, "Append, pagination", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub ConversionsToPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click creates a new FormPDF and assigns it to FrmTIFF2PDF without closing any
        ' earlier instance.
        FrmTIFF2PDF = New FormPDF
        FrmTIFF2PDF.Show()

    End Sub
End Class
