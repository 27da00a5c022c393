' Checks the chosen image operations and then applies them to one image per call. convert_analyse
' must run before convert_execute, because it fills the conv_type array and the useAPI and
' editoptions flags that convert_execute reads. It also rejects settings in specs that conflict,
' and asks the user to confirm a summary of notable options. convert_execute walks conv_type in a
' fixed order: the pre-processing group, then rotation, resolution, clean, crop, shift, resize,
' canvas, inserted image, annotation and watermark. Along the way it moves the page between the
' LEADTOOLS image image2 and the GDI+ bitmap bmp. Each step returns an empty string on success,
' and any other string ends the page and is passed back to the caller.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ' Function to analyse which options are checked for conversion, and proceed in convert_execute
    Function convert_analyse() As Boolean
        ' Returns True only when no warning text was built or the user answers Yes. Returns False
        ' on the first settings conflict found, after showing an error box.
        Dim reply As Boolean
        Dim mystring As String = ""
        ' Both flags are reset on every call, so only the options checked in this run can set
        ' editoptions or clear useAPI.
        editoptions = False
        useAPI = True
        ' Cached insert and watermark bitmaps from an earlier run are dropped here, so
        ' convert_execute rebuilds them from the current specs the first time it needs them.
        If Not watermarkbmp Is Nothing Then
            watermarkbmp.Dispose()
            watermarkbmp = Nothing
        End If
        If Not insertbmp Is Nothing Then
            insertbmp.Dispose()
            insertbmp = Nothing
        End If
        ' Clears indices 0 to 10, which are exactly the eleven conv_type entries set below from
        ' f_status(0) to f_status(10).
        Array.Clear(conv_type, 0, 11)
        ' The JPEG quality is mentioned only while its combo box is enabled and any entry other
        ' than index 1 is selected.
        If ComboBoxJPEGQ.Enabled = True Then
            If ComboBoxJPEGQ.SelectedIndex <> 1 Then mystring = mystring & ControlChars.NewLine & "The JPEG quality factor is set to " & ComboBoxJPEGQ.SelectedItem & "."
        End If
        If CheckBoxFillorder.Checked = True Then
            mystring &= ControlChars.NewLine & "The FillOrder-2 is selected."
        End If
        If CheckBoxMultistrip.Checked = True Then
            mystring &= ControlChars.NewLine & "The Multistrip option is selected."
        End If
        ' Overwrite notes are skipped in preview. A plain "convert" run adds no note, a multi-file
        ' combine always gets the first-file warning, and any other run warns only when
        ' overwriting is checked.
        If preview = False Then
            If meth = "convert" Then
            ElseIf meth = "combine" And combomethod = "multi" Then
                mystring &= ControlChars.NewLine & ControlChars.NewLine & "An overwrite check is done only for the first file. If output files already exist, you should manually delete them first.  Make sure that all affected files are backed up. " & ControlChars.NewLine
            ElseIf CheckBoxOverwriteFiles.Checked = True Then
                mystring &= ControlChars.NewLine & ControlChars.NewLine & "Existing files may be overwritten without warning." & ControlChars.NewLine & "Please ensure that all affected files are safely backed up."
            End If
        End If
        ' File and folder counts are listed only for batches of two or more files.
        If nrFiles > 1 Then
            mystring &= ControlChars.NewLine & "Number of files: " & nrFiles
            If nrFolders > 0 Then mystring &= ControlChars.NewLine & "Number of folders: " & nrFolders
        End If
        ' Each checked f_status entry enables the matching conv_type step and sets editoptions.
        ' Entries 0, 4, 6, 7, 8 and 9 also clear useAPI.
        If f_status(0) = True Then
            conv_type(0) = True
            editoptions = True
            useAPI = False
        End If
        If f_status(1) = True Then
            conv_type(1) = True
            editoptions = True
        End If
        If f_status(2) = True Then
            conv_type(2) = True
            editoptions = True
            ' The resolution option is refused when Resize or Resize canvas is also checked, under
            ' either of the two conditions below.
            If f_status(6) = True Or f_status(7) = True Then
                Try
                    ' Any exception while reading or comparing this specs entry is swallowed, so
                    ' the check is simply skipped. The same pattern guards the later specs checks.
                    If specs(6, 3) = True Then
                        MessageBox.Show("You cannot specify resolutions if the Resize option has the 'Adjust resolution' checked.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                Catch ex As Exception
                End Try
                ' Unlike the check above, this comparison has no Try block, so an exception here
                ' reaches the caller.
                If specs(2, 3) = 0 Then
                    MessageBox.Show("You cannot specify resolutions if the 'Resize' option or 'Resize canvas' option is selected.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
        End If
        If f_status(3) = True Then
            conv_type(3) = True
            editoptions = True
        End If
        If f_status(4) = True Then
            conv_type(4) = True
            editoptions = True
            useAPI = False
        End If
        If f_status(5) = True Then
            conv_type(5) = True
            editoptions = True
        End If
        If f_status(6) = True Then
            conv_type(6) = True
            editoptions = True
            useAPI = False
            Try
                ' Within the Resize options, entries 3 and 4 cannot both be True.
                If specs(6, 4) = True And specs(6, 3) = True Then
                    MessageBox.Show("'Adjust resolution' and 'Preserve canvas size' options cannot be selected together.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Catch ex As Exception
            End Try
        End If
        If f_status(7) = True Then
            conv_type(7) = True
            editoptions = True
            useAPI = False
        End If
        ' The Image, Annotation and Watermarks steps are each refused while specs(2, 3) equals 1.
        If f_status(8) = True Then
            Try
                If specs(2, 3) = 1 Then
                    MessageBox.Show("Resolution must be 'with resampling'", "Image", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Catch ex As Exception
            End Try
            ' An empty insert source passes unchecked. A non-empty one must be an existing file or
            ' one of the letters b, w, r or y, compared after trimming and ignoring case.
            If specs(8, 7).Trim <> "" Then
                If File.Exists(specs(8, 7).Trim) = False Then
                    If specs(8, 7).Trim.ToLower = "b" Or specs(8, 7).Trim.ToLower = "w" Or specs(8, 7).Trim.ToLower = "r" Or specs(8, 7).Trim.ToLower = "y" Then
                    Else
                        MessageBox.Show(specs(8, 7) & " image file does not exist.", "Incorrect input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            End If
            conv_type(8) = True
            editoptions = True
            useAPI = False
        End If
        If f_status(9) = True Then
            Try
                If specs(2, 3) = 1 Then
                    MessageBox.Show("Resolution must be 'with resampling'", "Annotation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Catch ex As Exception
            End Try
            conv_type(9) = True
            editoptions = True
            useAPI = False
        End If
        ' This Resize-independent setting can clear useAPI even when the watermark option itself
        ' is unchecked, which later sends the watermark down the GDI+ path.
        Try
            If specs(10, 2) = True Then useAPI = False
        Catch ex As Exception

        End Try
        ' The watermark option leaves useAPI as it is. convert_execute decides between the API
        ' path and the GDI+ path itself.
        If f_status(10) = True Then
            Try
                If specs(2, 3) = 1 Then
                    MessageBox.Show("Resolution must be 'with resampling'", "Watermarks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Catch ex As Exception
            End Try
            conv_type(10) = True
            editoptions = True
        End If
        ' The confirmation box appears only when at least one note was added above. Otherwise the
        ' run proceeds without asking.
        If mystring <> "" Then
            If MessageBox.Show(mystring, "OK to proceed?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                reply = True
            Else
                reply = False
            End If
        Else
            reply = True
        End If
        Return reply
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ' Carries out the conversions chosen in convert_analyse
    Function convert_execute(ByVal outputfile As String, ByVal nrpages As Integer, ByVal pagenumber As Integer) As String
        ' Width and height are taken before any step runs. They are taken again just before the
        ' resize, so the resolution ratio there ignores changes made by crop or canvas steps.
        Dim mytime As String = ""
        Dim originalwidth As Integer = image2.Width
        Dim originalheight As Integer = image2.Height
        Try
            ' Each call starts with no GDI+ bitmap. Later steps test bmp Is Nothing to decide
            ' whether they must export image2 themselves or can reuse a bitmap left by an earlier
            ' step.
            If Not bmp Is Nothing Then
                bmp.Dispose()
                bmp = Nothing
            End If
            If conv_type(0) = True Then
                If specs(0, 0) = True Then
                    ' Below 24 bits the image is saved as a 24-bit BMP and reloaded. GDI+ cannot
                    ' create a Graphics object on an indexed pixel format. Here and below the
                    ' stream stays open for the bitmap's lifetime, as GDI+ may read from it.
                    If image2.BitsPerPixel < 24 Then
                        ' convert to 24-bit
                        Dim rast As New Leadtools.Codecs.RasterCodecs
                        Dim mms As New MemoryStream
                        rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                        bmp = New Bitmap(mms)
                        rast.Dispose()
                    Else
                        bmp = image2.ConvertToGdiPlusImage
                    End If
                    ' A non-empty result from any step returns at once. The remaining steps are
                    ' then skipped and image2 keeps whatever state that step left it in.
                    Dim msg As String = convert_flood()
                    If msg <> "" Then Return msg
                End If
                If specs(0, 3) = True Then
                    ' Despeckle runs only on 1-bit images or after the flood step produced bmp.
                    ' Its working copy bmpdespeck is a fresh 24-bit export when bmp is Nothing,
                    ' otherwise a copy of bmp.
                    Dim bitdepth As Integer = image2.BitsPerPixel
                    If bitdepth = 1 Or specs(0, 0) = True Then
                        If bmp Is Nothing Then
                            Dim rast As New Leadtools.Codecs.RasterCodecs
                            Dim mms As New MemoryStream
                            rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                            bmpdespeck = New Bitmap(mms)
                            rast.Dispose()
                        Else
                            bmpdespeck = New Bitmap(bmp)
                        End If
                        Dim msg As String = convert_despeckle()
                        If msg <> "" Then Return msg
                    End If
                End If
                ' Blank detection needs a bitmap. If none exists, a temporary one is made, used
                ' and disposed whatever the outcome. If one exists, it is disposed only when the
                ' page is blank, so that bitmap survives for the write-back below.
                If specs(0, 4) = True Then
                    If bmp Is Nothing Then
                        If image2.BitsPerPixel < 24 Then
                            bmp = image2.ConvertToGdiPlusImage
                            bmp.Dispose()
                            Dim rast As New Leadtools.Codecs.RasterCodecs
                            Dim mms As New MemoryStream
                            rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                            bmp = New Bitmap(mms)
                            rast.Dispose()
                        Else
                            bmp = image2.ConvertToGdiPlusImage
                        End If
                        Dim blankdetect As Boolean = convert_detectblank()
                        bmp.Dispose()
                        bmp = Nothing
                        ' "isblankpage" is a status rather than an error text, and it ends
                        ' processing of this page before any later step.
                        If blankdetect = True Then Return "isblankpage"
                    Else
                        Dim blankdetect As Boolean = convert_detectblank()
                        If blankdetect = True Then
                            bmp.Dispose()
                            bmp = Nothing
                            Return "isblankpage"
                        End If
                    End If

                End If
                ' A surviving bmp holds the flood and despeckle edits, so it replaces image2 here.
                ' Invert and deskew, which start from image2, then see those edits.
                If Not bmp Is Nothing Then
                    If Not image2 Is Nothing Then
                        image2.Dispose()
                        image2 = Nothing
                    End If
                    Application.DoEvents()
                    image2 = New Leadtools.RasterImage(bmp)
                    ' The resolution is copied over explicitly so the replacement image2 keeps the
                    ' bitmap's dpi values.
                    image2.XResolution = bmp.HorizontalResolution
                    image2.YResolution = bmp.VerticalResolution
                    bmp.Dispose()
                    bmp = Nothing
                End If
                If specs(0, 1) = True Then
                    Dim msg As String = convert_invert()
                    If msg <> "" Then Return msg
                End If
                ' With a border setting above zero, a white frame is drawn on a 24-bit copy before
                ' deskewing. The thickness is a fraction of the horizontal dpi: setting 1 gives hr
                ' / 8, setting 2 gives hr / 4, setting 3 gives hr / 2. For example, at 300 dpi
                ' setting 2 gives a 75 px pen.
                If specs(0, 2) = True Then
                    If specs(0, 6) > 0 Then
                        bmp = image2.ConvertToGdiPlusImage
                        bmp.Dispose()
                        Dim rast As New Leadtools.Codecs.RasterCodecs
                        Dim mms As New MemoryStream
                        rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                        bmp = New Bitmap(mms)
                        rast.Dispose()
                        Dim Thickness1 As Integer = 0
                        Dim hr As Integer = bmp.HorizontalResolution
                        Select Case specs(0, 6)
                            Case 0
                                Thickness1 = 0
                            Case 1
                                Thickness1 = hr / 8
                            Case 2
                                Thickness1 = hr / 4
                            Case 3
                                Thickness1 = hr / 2
                        End Select
                        Dim gr As System.Drawing.Graphics = Graphics.FromImage(bmp)
                        Dim pen1 As New Pen(Color.White, Thickness1)
                        Dim rec1 As New Rectangle(0, 0, bmp.Width, bmp.Height)
                        ' The pen is centred on the image outline, so only about half of its width
                        ' lands inside the bitmap.
                        gr.DrawRectangle(pen1, rec1)
                        gr.Dispose()
                        gr = Nothing

                        Dim msg As String = deskew_auto()
                        ' image2 is rebuilt from bmp only when deskew_auto returns "yes". In both
                        ' branches bmp is left set afterwards, which the annotation and watermark
                        ' steps treat as a GDI+ bitmap already present.
                        If msg = "yes" Then
                            image2.Dispose()
                            image2 = Nothing
                            image2 = New Leadtools.RasterImage(bmp)
                        End If
                    Else
                        bmp = image2.ConvertToGdiPlusImage
                        Dim msg As String = deskew_auto()
                        If msg = "yes" Then
                            image2.Dispose()
                            image2 = Nothing
                            image2 = New Leadtools.RasterImage(bmp)
                        End If
                    End If
                End If
                ' sometimes memory leak happens, so collect garbage after reset of bitmap, to avoid memory exception error
                GC.Collect()
            End If
            ' The remaining steps run in this fixed order, and each one works on the image2 left
            ' by the step before it.
            If conv_type(1) = True Then
                Dim msg As String = convert_Rotation()
                If msg <> "" Then Return msg
            End If
            If conv_type(2) = True Then
                Dim msg As String = convert_Resolution()
                If msg <> "" Then Return msg
            End If
            If conv_type(3) = True Then
                Dim msg As String = convert_clean()
                If msg <> "" Then Return msg
            End If
            If conv_type(4) = True Then
                Dim msg As String = convert_crop()
                If msg <> "" Then Return msg
            End If
            If conv_type(5) = True Then
                Dim msg As String = convert_shift()
                If msg <> "" Then Return msg
            End If
            If conv_type(6) = True Then
                ' The size is re-read here so that the resolution adjustment below reflects the
                ' resize alone and not the earlier crop, shift or rotation.
                originalwidth = image2.Width
                originalheight = image2.Height
                Dim msg As String = convert_Resize()
                If msg <> "" Then Return msg
                ' The ratio uses the size captured just before the resize, so it reflects the
                ' resize alone. Example: 300 dpi, 2400 px wide before, 1200 px after gives 300 /
                ' 2400 * 1200 = 150 dpi.
                If specs(6, 3) And conv_type(6) = True Then
                    ' Any failure while scaling the resolutions ends the page with "Error
                    ' adjusting resolution", after the resize itself has already been applied.
                    Try
                        image2.XResolution = image2.XResolution / originalwidth * image2.Width
                        image2.YResolution = image2.YResolution / originalheight * image2.Height
                    Catch ex As Exception
                        Return "Error adjusting resolution"
                    End Try
                End If
            End If
            If conv_type(7) = True Then
                Dim msg As String = convert_Canvas()
                If msg <> "" Then Return msg
            End If
            If conv_type(8) = True Then
                ' only post-rotate will insertbmp=nothing
                If insertbmp Is Nothing Then
                    ' create image to insert
                    Try
                        ' The letter codes make a 100 by 100 bitmap instead of loading a file. "b"
                        ' gives a 1-bit indexed bitmap, while "r", "y" and "w" give 24-bit bitmaps
                        ' cleared to red, yellow and white. Any other value is treated as a file
                        ' path.
                        Dim whatistheinsertfor As String = specs(8, 7).Trim.ToLower
                        If whatistheinsertfor = "b" Then
                            insertbmp = New Bitmap(100, 100, Imaging.PixelFormat.Format1bppIndexed)
                        ElseIf whatistheinsertfor = "r" Or whatistheinsertfor = "y" Or whatistheinsertfor = "w" Then
                            Dim gr As Graphics
                            insertbmp = New Bitmap(100, 100, Imaging.PixelFormat.Format24bppRgb)
                            If whatistheinsertfor = "r" Then
                                gr = Graphics.FromImage(insertbmp)
                                gr.Clear(Color.Red)
                                gr.Dispose()
                            ElseIf whatistheinsertfor = "w" Then
                                gr = Graphics.FromImage(insertbmp)
                                gr.Clear(Color.White)
                                gr.Dispose()
                            ElseIf whatistheinsertfor = "y" Then
                                gr = Graphics.FromImage(insertbmp)
                                gr.Clear(Color.Yellow)
                                gr.Dispose()
                            End If
                        Else
                            ' The loaded bitmap stays cached in insertbmp for later calls until
                            ' convert_analyse disposes it, so the file is read once per run.
                            insertbmp = New Bitmap(specs(8, 7).Trim)
                        End If
                        ' Under libgdiplus a new bitmap, or one read from a BMP file, has no resolution; GDI+ gives it 96 dpi.
                        If insertbmp.HorizontalResolution = 0 Then insertbmp.SetResolution(96, 96)
                        Application.DoEvents()
                    Catch ex As Exception
                        ' The leading asterisk is part of this returned text and sets it apart
                        ' from the other error strings in this method.
                        Return "*Error Inserting Image"
                    End Try
                End If
                Dim msg As String = convert_insertimage()
                If msg <> "" Then Return msg
            End If
            If conv_type(9) = True Then
                ' With no bitmap yet, the GDI+ path is chosen when the colour is anything other
                ' than opaque black or opaque white, or when any of the three other annotation
                ' settings exceeds its limit. Otherwise the LEADTOOLS path draws on image2
                ' directly.
                If bmp Is Nothing Then
                    Dim cola As Color = Color.FromArgb(specs(9, 6))
                    Dim tempnr As Integer = cola.ToArgb
                    If (tempnr <> -16777216 And tempnr <> -1) Or specs(9, 7) > 0 Or specs(9, 5) > 7 Or specs(9, 4) > 30 Then
                        ' keep with Gdi
                        If image2.BitsPerPixel < 24 Then
                            ' convert to 24-bit
                            Dim rast As New Leadtools.Codecs.RasterCodecs
                            Dim mms As New MemoryStream
                            rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                            bmp = New Bitmap(mms)
                            rast.Dispose()
                        Else
                            bmp = image2.ConvertToGdiPlusImage
                        End If
                        Dim outcome As String = convert_annotation(outputfile, nrpages, pagenumber)
                        If outcome <> "" Then
                            Return outcome
                        End If
                    Else
                        ' use LEADTools
                        result = convert_annotationAPI(outputfile, nrpages, pagenumber)
                        ' The API result is kept in the shared result field, not in a local
                        ' variable, before it is checked.
                        If result <> "" Then
                            Return result
                        End If
                    End If
                Else
                    ' bmp is already created
                    ' keep with Gdi
                    Dim outcome As String = convert_annotation(outputfile, nrpages, pagenumber)
                    If outcome <> "" Then
                        Return outcome
                    End If
                End If
            End If
            If conv_type(10) = True Then
                ' The API watermark path needs all four conditions: a 1-bit image, one of the
                ' first two colour-depth entries, no GDI+ bitmap in use, and useAPI still True.
                ' Its watermark bitmap is built once, as "solid" when Val of specs(10, 1) is 0 or
                ' 2 and as "outline" otherwise, and then reused.
                If image2.BitsPerPixel = 1 And ComboBoxColorDepth.SelectedIndex < 2 And bmp Is Nothing And useAPI = True Then
                    ' can only do this if outputing is lower color depth
                    ' and no annotations or other bmp required graphics
                    If watermarkbmp Is Nothing Then
                        ' create the watermark image (from specs)
                        If Val(specs(10, 1)) = 0 Or Val(specs(10, 1)) = 2 Then
                            createwatermarkbitmap(specs(10, 3), "solid")
                        Else
                            createwatermarkbitmap(specs(10, 3), "outline")
                        End If

                    End If
                    Dim msg As String = convert_insertwatermarkAPI()
                    If msg <> "" Then Return msg
                Else
                    ' The GDI+ path reuses any bitmap left by the deskew or annotation steps.
                    ' Otherwise it exports image2, going through a 24-bit BMP when the depth is
                    ' below 24 bits.
                    If bmp Is Nothing Then
                        If image2.BitsPerPixel < 24 Then
                            Dim rast As New Leadtools.Codecs.RasterCodecs
                            Dim mms As New MemoryStream
                            rast.Save(image2, mms, 0L, Leadtools.RasterImageFormat.Bmp, 24)
                            bmp = New Bitmap(mms)
                            rast.Dispose()
                        Else
                            bmp = image2.ConvertToGdiPlusImage
                        End If
                    End If
                    Dim msg As String = convert_watermark()
                    If msg <> "" Then Return msg
                End If
            End If
            ' An empty string tells the caller that every selected step succeeded.
            Return ""
        Catch ex As Exception
            ' Any exception not caught by a step is reduced to this generic message, so the
            ' original exception detail is not returned.
            Return "Error with conversions."
        End Try
    End Function
End Class
