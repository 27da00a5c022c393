' Converts one source image file into an output file with the LEADTOOLS codecs, page by page, in
' one of three modes: "convert" keeps all pages in one file, "split" writes each page to its own
' file, and "combine" appends pages to a shared file across calls. The method first checks the
' page count against the chosen format and picks the page range. It then loads, optionally edits
' and saves each page, choosing the bit depth, format and replace or append mode for that page.
' Form fields such as abort, preview, combinefirstround, image2, image3 and bmp carry state
' between the loop, the dialogs and the helper methods. Errors and skipped files are written to
' the log file through logfileposting.
Imports Leadtools
Imports Leadtools.Codecs

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when every page was saved, and False on cancel, abort, error or a skipped
    ''' file. sourcefile may be swapped for a temporary copy, so sourcefilefull keeps the path the
    ''' caller passed in. That path is used for the label, the log and the final delete check.
    ''' </summary>
    Public Function convert(ByVal sourcefile As String, ByVal outputfile As String, ByVal meth As String) As Boolean

        Dim format As Integer

        Dim codecs As RasterCodecs
        Dim origext As String
        Dim outputfileoriginal As String
        Dim page_no As Integer
        Dim info As CodecsImageInfo
        Dim totalpage As Integer
        Dim pageMode As CodecsSavePageMode
        Dim errormsg As String
        Dim formatO As String = ""
        Dim created_preview As String

        Dim sourcefilefull As String
        Dim selbitindex As Integer
        Dim sourceformat As Integer

        Dim textpagerange As String
        Dim textpagerange2 As String
        Dim loopstartpage As Integer
        Dim loopendpage As Integer
        Dim pagerangepresent As Boolean
        Dim pagerange2present As Boolean
        Dim combinecount As Integer
        Dim typemsg As String
        Dim answer As DialogResult
        Dim bit As Integer
        Dim filexists As Boolean
        Dim jpegq As Integer
        Dim showmessage As String
        Dim filer As String
        Dim array_single_options As Integer()
        Dim scounter As Integer
        Dim savefailed As Boolean = False

        ' Replace is the default, so a first page with no overwrite or append choice starts a new
        ' file.
        pageMode = CodecsSavePageMode.Replace
        ' Split builds each page's name from this unchanged base, because outputfile itself is
        ' reassigned for every page.
        outputfileoriginal = outputfile
        created_preview = ""
        origext = ""
        page_no = 0
        sourcefilefull = sourcefile

        ' Must stay sorted ascending, because it is searched with Array.BinarySearch. A format
        ' code found here is one this method lets receive several pages. Any other code is treated
        ' as single-page and is replaced by CcittGroup4 or TifLzw when pages are appended.
        array_single_options = New Integer(12) {RasterImageFormat.Tif, RasterImageFormat.TifJpeg, RasterImageFormat.TifLzw, RasterImageFormat.TifJpeg411, RasterImageFormat.TifJpeg422, RasterImageFormat.Ccitt, RasterImageFormat.CcittGroup31Dim, RasterImageFormat.CcittGroup32Dim, RasterImageFormat.CcittGroup4, RasterImageFormat.TifPackBits, RasterImageFormat.TifYcc, RasterImageFormat.TifLzwYcc, RasterImageFormat.TifPackbitsYcc}
        ' -1 means no search has been made yet. A real search result of zero or more marks a
        ' format found in array_single_options.
        selbitindex = -1
        ' Both fields are reset at the start of each call, so values left from a previous source
        ' file do not carry over.
        bits_min = 0

        runningnumber_serialize = 0

        ' create RasterCodecs instance
        RasterCodecs.Startup()

        codecs = New RasterCodecs()

        Try

            ' Passing True reads information for all pages, so TotalPages reflects the whole file.
            info = codecs.GetInformation(sourcefile, True)
            totalpage = info.TotalPages


            ' In VB this reads as (meth = "split") = False, so the check runs only for multi-page
            ' sources outside split mode.
            If totalpage >= 2 And meth = "split" = False Then
                ' A non-combine run with a selected format code of 2 or more and no TIFF
                ' compression chosen in the combo is rejected outside preview. In preview the
                ' check is passed over and processing goes on.
                If selectedformatcode >= 2 And meth = "combine" = False Then
                    If ComboBoxTiffCompression.SelectedIndex < 1 Then
                        If preview = False Then
                            typemsg = "Only Tiff files can be multipage.  Please select the 'Split' option."
                            MessageBox.Show(typemsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            codecs.Dispose()
                            RasterCodecs.Shutdown()
                            Return False
                        Else
                            'in preview mode
                        End If
                    End If
                End If

                If selectedformatcode > 0 Then
                    ' A selected format code not in the multi-page list gives a negative index, so
                    ' the page cannot be written as part of a multi-page file.
                    selbitindex = Array.BinarySearch(array_single_options, selectedformatcode, CaseInsensitiveComparer.Default)
                    If selbitindex < 0 Then
                        'selected format is single-page format
                        If preview = False Then
                            ' Both answers skip this file and log it. No stops the whole run and
                            ' restores the buttons, while Yes returns False for this file only, so
                            ' the caller can move on.
                            answer = MessageBox.Show("Selected output graphics format of file " + sourcefile + " cannot be multi-page.  " + outputfile + " is not saved.  Do you wish to continue?", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            logfileposting("Multipage file.  File is not posted. " + outputfile)
                            logfileposted = True


                            If answer = Windows.Forms.DialogResult.No Then
                                abort = True
                                Me.Cursor = Cursors.Default
                                ButtonAbort.Visible = False
                                ButtonOKConvert.Enabled = True
                                ConvertToolStripMenuItem.Enabled = True
                                ButtonOKSplit.Enabled = True
                                SplitToolStripMenuItem.Enabled = True
                                ButtonOKCombine.Enabled = True
                                CombineToolStripMenuItem.Enabled = True
                                ButtonPreview.Enabled = True
                                PreviewToolStripMenuItem.Enabled = True
                                ToolStripProgressBar1.Visible = False
                                ToolStripProgressBar2.Visible = False
                                Me.LabelFile.Text = ""
                                Application.DoEvents()
                                codecs.Dispose()
                                RasterCodecs.Shutdown()

                                Return False

                            Else

                                codecs.Dispose()
                                RasterCodecs.Shutdown()
                                ToolStripProgressBar1.Visible = False
                                ToolStripProgressBar2.Visible = False
                                Me.LabelFile.Text = ""
                                ' Exit Try jumps past the Catch to the final Return False at the
                                ' end of the method, after the codecs have already been released
                                ' here.
                                Exit Try

                            End If
                        End If
                    End If

                End If
            End If

            If meth = "convert" Then
                If totalpage > 1 Then
                    ' When a multi-page file is converted onto itself, the pages are read from a
                    ' temporary copy. Without it, the first Replace save would overwrite the file
                    ' while later pages still have to be loaded from it.
                    If sourcefile.ToLower = outputfile.ToLower Then
                        If IO.File.Exists(tempsourcefile) Then
                            IO.File.Delete(tempsourcefile)
                            Application.DoEvents()
                        End If
                        ' Any earlier copy at tempsourcefile is deleted first, because File.Copy
                        ' without an overwrite flag fails if the target exists.
                        IO.File.Copy(sourcefile, tempsourcefile)
                        sourcefile = tempsourcefile
                    End If
                End If
            End If


            ' The second progress bar counts pages and is shown only for sources with more than
            ' two pages. Maximum is totalpage + 1 because Value is set to the one-based page_no.
            If totalpage > 2 Then
                ToolStripProgressBar2.Maximum = totalpage + 1
                ToolStripProgressBar2.Visible = True
            Else
                ToolStripProgressBar2.Visible = False
            End If

            loopstartpage = 0
            ' By default the loop index runs from 0 to totalpage - 1 and maps to one-based page
            ' numbers. For example, a 3-page file gives indices 0..2 and pages 1..3.
            loopendpage = totalpage - 1
            pagerangepresent = False
            textpagerange = TextBoxPageRange.Text.Trim
            If textpagerange <> "" Then
                'get pagesarray and set startendpage
                createpagearray(textpagerange, totalpage)
                pagerangepresent = True
                ' With a page range, the loop walks the indices of pagesarray from 0 to its upper
                ' bound, and page_no is read from that array instead of being computed.
                loopendpage = pagesarray.GetUpperBound(0)
            End If

            pagerange2present = False
            textpagerange2 = TextBoxPageRange2.Text.Trim
            If textpagerange2 <> "" Then
                'get pagesarray and set startendpage
                createpagearray_options(textpagerange2, totalpage)
                ' The second range does not limit which pages are loaded. It only limits which
                ' pages go through convert_execute, and in preview it picks the page to show.
                pagerange2present = True
            End If

            ' Preview runs the loop once. It uses index 0, or the first entry of the second range
            ' minus one when that range is set.
            If preview = True Then
                If pagerange2present = False Then
                    loopstartpage = 0
                    loopendpage = 0
                Else
                    loopstartpage = pagesarray_options(0) - 1
                    loopendpage = pagesarray_options(0) - 1
                End If
            End If

            ' formatO and filer start empty. filer stays empty until an overwrite or append choice
            ' is made, and later pages then reuse that choice.
            formatO = IO.Path.GetExtension(outputfile).ToLower
            filer = ""
            combinecount = 0
            For scounter = loopstartpage To loopendpage
                If pagerangepresent Then
                    page_no = pagesarray(scounter)
                Else
                    page_no = scounter + 1
                End If

                ' abort is a form field that can be set outside this loop, so it is checked before
                ' each page. The confirmation is shown only while the abort button is visible.
                ' Answering No clears the flag and the run goes on.
                If abort = True Then
                    If ButtonAbort.Visible Then
                        Me.Cursor = Cursors.Default
                        If MessageBox.Show("OK to abort the process?", "Stop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ButtonAbort.Visible = False
                            ButtonOKConvert.Enabled = True
                            ConvertToolStripMenuItem.Enabled = True
                            ButtonOKSplit.Enabled = True
                            SplitToolStripMenuItem.Enabled = True
                            ButtonOKCombine.Enabled = True
                            CombineToolStripMenuItem.Enabled = True
                            ButtonPreview.Enabled = True
                            PreviewToolStripMenuItem.Enabled = True
                            ToolStripProgressBar1.Visible = False
                            ToolStripProgressBar2.Visible = False
                            Me.LabelFile.Text = ""
                            ' The page image may still be held here, so it is released before
                            ' returning.
                            If Not image2 Is Nothing Then image2.Dispose() : image2 = Nothing
                            codecs.Dispose()
                            RasterCodecs.Shutdown()

                            Return False
                        Else
                            abort = False
                            Me.Cursor = Cursors.WaitCursor
                        End If
                    End If
                End If
                ' combinecount counts pages actually processed in this call. A value of 1 marks
                ' the page whose save uses pageMode, and every later page is appended.
                combinecount += 1
                ' Only the last 60 characters of the path are shown. For example, a 100-character
                ' path is cut with Substring(40), and the page number is added after it.
                LabelFile.Text = ".." + sourcefilefull.Substring(Math.Max(sourcefilefull.Length - 60, 0)) + "  " & page_no
                Application.DoEvents()
                ToolStripProgressBar2.Value = page_no


                If meth = "split" Then
                    ' Each split page gets its own name from Increment, based on the original
                    ' output name.
                    outputfile = Increment(outputfileoriginal)
                End If


                ' When saveoptions is set or a remembered file_exists_option exists, no dialog is
                ' shown, and filer is resolved further down.
                If saveoptions = False Then
                    If file_exists_option = "" Then
                        ' The overwrite question is asked for the first page of a convert (once,
                        ' also when that page is dropped as blank), for every page of a split
                        ' (each page has its own file) and for the first page of the first file
                        ' in a combine. Preview never asks.
                        If ((combinecount = 1) And meth = "convert" And filer = "") Or meth = "split" Or (meth = "combine" And combinefirstround = True) Then
                            If preview = False Then
                                If IO.File.Exists(outputfile) Then
                                    frmDialog = New FormDialog
                                    ' The Append button is enabled only when getfileinfo returns
                                    ' True for the existing file.
                                    filexists = getfileinfo(outputfile)
                                    If filexists Then
                                        frmDialog.ButtonAppend.Enabled = True
                                    Else
                                        frmDialog.ButtonAppend.Enabled = False
                                    End If

                                    ' In a multi-file combine, Overwrite is disabled, so only
                                    ' Append or Cancel can be chosen.
                                    If meth = "combine" And combomethod = "multi" Then
                                        frmDialog.ButtonOverwrite.Enabled = False
                                    Else
                                        frmDialog.ButtonOverwrite.Enabled = True
                                    End If

                                    frmDialog.Label1.Text = outputfile + vbCrLf + "file already exists.  Please select an option."
                                    frmDialog.Tag = ""
                                    frmDialog.ShowDialog()
                                    ' The dialog reports its choice through its Tag. Cancel skips
                                    ' this file, Overwrite and Append set filer, and any other Tag
                                    ' leaves filer empty so the default below applies.
                                    Select Case frmDialog.Tag
                                        Case "Cancel"
                                            Me.Cursor = Cursors.Default
                                            ' With fewer than two files in the run, Cancel ends
                                            ' the whole process. With more, the user chooses
                                            ' between stopping and skipping only this file.
                                            If nrFiles < 2 Then
                                                abort = True
                                                ButtonAbort.Visible = False
                                                ButtonOKConvert.Enabled = True
                                                ConvertToolStripMenuItem.Enabled = True
                                                ButtonOKSplit.Enabled = True
                                                SplitToolStripMenuItem.Enabled = True
                                                ButtonOKCombine.Enabled = True
                                                CombineToolStripMenuItem.Enabled = True
                                                ButtonPreview.Enabled = True
                                                PreviewToolStripMenuItem.Enabled = True
                                                ToolStripProgressBar1.Visible = False
                                                codecs.Dispose()
                                                RasterCodecs.Shutdown()
                                                ToolStripProgressBar2.Visible = False
                                                LabelFile.Text = ""
                                                Return False
                                            Else
                                                If MessageBox.Show("The file will not be saved. Do you wish to continue processing the remaining files, or abort the process?  Press 'Yes' button to continue.", "Stop process?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                                    abort = True
                                                    ButtonAbort.Visible = False
                                                    ButtonOKConvert.Enabled = True
                                                    ConvertToolStripMenuItem.Enabled = True
                                                    ButtonOKSplit.Enabled = True
                                                    SplitToolStripMenuItem.Enabled = True
                                                    ButtonOKCombine.Enabled = True
                                                    CombineToolStripMenuItem.Enabled = True
                                                    ButtonPreview.Enabled = True
                                                    PreviewToolStripMenuItem.Enabled = True
                                                    ToolStripProgressBar1.Visible = False
                                                Else
                                                    Me.Cursor = Cursors.WaitCursor
                                                    MessageBox.Show(outputfile + " file has not been saved.", "File already exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                    logfileposting("Duplicate file.  File not posted. " + outputfile)
                                                    logfileposted = True
                                                End If

                                                codecs.Dispose()
                                                RasterCodecs.Shutdown()
                                                ToolStripProgressBar2.Visible = False
                                                LabelFile.Text = ""
                                                Return False
                                            End If
                                        Case "Overwrite"
                                            filer = "overwrite"
                                        Case "Append"
                                            filer = "append"
                                    End Select
                                    Application.DoEvents()

                                End If

                            End If
                        End If
                    End If

                End If

                ' filer is empty when no dialog was answered, for example because the file did not
                ' exist or in preview. Such a page defaults to overwrite unless a remembered
                ' append option applies.
                If filer = "" Then
                    filer = "overwrite"
                    ' A remembered Append answer adds to each later existing file, as the dialog's
                    ' Append does.
                    If file_exists_option = "append" AndAlso getfileinfo(outputfile) Then filer = "append"

                End If

                ' After the first page of the first combined file, every page is appended.
                ' combinefirstround is cleared below and is never set back to True in this method,
                ' so its value carries into later calls.
                If meth = "combine" Then
                    If combinefirstround = False Then
                        filer = "append"
                    End If
                End If


                If filer = "overwrite" Then
                    If meth = "split" Then
                        ' Setting combinecount back to 1 sends each split page down the first-page
                        ' save path with pageMode Replace, so each page starts its own file.
                        combinecount = 1
                    End If
                    pageMode = CodecsSavePageMode.Replace 'overwrite
                ElseIf filer = "append" Then
                    pageMode = CodecsSavePageMode.Append
                End If


                If meth = "combine" Then
                    combinefirstround = False
                End If

                ' The image left from the previous page, including one kept when a blank page was
                ' dropped, is released before the next load.
                If Not (image2 Is Nothing) Then
                    image2.Dispose()
                    image2 = Nothing
                End If


                ' Only page_no is loaded, as the first and last page of the range, with BGR or
                ' gray byte order.
                image2 = codecs.Load(sourcefile, 0, CodecsLoadByteOrder.BgrOrGray, page_no, page_no)

                ' Information for this page alone supplies BitsPerPixel and Format for the depth
                ' and format choices below.
                info = codecs.GetInformation(sourcefile, totalpage <> 0, page_no)
                origext = ""
                ' The result of convert_execute is read this way: empty means go on, "isblankpage"
                ' drops the page, and any other text is an error message. With a second range set,
                ' only pages listed in pagesarray_options are edited, and the rest are saved
                ' unchanged.
                If editoptions = True Then
                    If pagerange2present = False Then
                        origext = convert_execute(outputfile, totalpage, page_no)

                    Else
                        If pagerange2present = True Then
                            ' convert only if page_no in pagesarray_options
                            If Array.IndexOf(pagesarray_options, page_no) > -1 Then ' convert only if matches the range
                                origext = convert_execute(outputfile, totalpage, page_no)
                            End If
                        End If
                    End If
                End If

                If origext <> "" Then
                    If origext <> "isblankpage" Then
                        ' The error is logged with source, target and page, and the user can stop
                        ' the whole run or continue with the next step of this page.
                        showmessage = "Source File: " + sourcefilefull + "  " + "Save: " + outputfile + "  " + "Page: " & page_no & "  " + origext
                        logfileposting(showmessage)
                        logfileposted = True
                        origext = "Error encountered " & vbCrLf + showmessage + vbCrLf + vbCrLf + "Do you wish to continue?"
                        If MessageBox.Show(origext, "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            abort = True
                            Me.Cursor = Cursors.Default
                            ButtonAbort.Visible = False
                            ButtonOKConvert.Enabled = True
                            ConvertToolStripMenuItem.Enabled = True
                            ButtonOKSplit.Enabled = True
                            SplitToolStripMenuItem.Enabled = True
                            ButtonOKCombine.Enabled = True
                            CombineToolStripMenuItem.Enabled = True
                            ButtonPreview.Enabled = True
                            PreviewToolStripMenuItem.Enabled = True
                            ToolStripProgressBar1.Visible = False
                            ToolStripProgressBar2.Visible = False
                            LabelFile.Text = ""
                            codecs.Dispose()
                            RasterCodecs.Shutdown()
                            Return False
                        End If
                    Else
                        ' The image loaded for this page is not disposed here. It is released at
                        ' the top of the next iteration, or in the final cleanup. A dropped page is
                        ' not counted, so the first saved page still uses pageMode.
                        combinecount -= 1
                        Continue For
                    End If
                End If

                ' Setup variables
                bit = bits_sel

                format = selectedformatcode
                If bits_sel < 0 Then
                    bit = Math.Max(info.BitsPerPixel, bits_min)
                Else
                    bit = Math.Max(bits_sel, bits_min)
                End If
                ' CcittGroup31Dim and CcittGroup4 are given only 1-bit images. Deeper images go to
                ' TifLzw, and TifJpeg is never saved below 24 bits.
                If format = RasterImageFormat.CcittGroup31Dim Or format = RasterImageFormat.CcittGroup4 Then
                    If bit > 1 Then
                        format = RasterImageFormat.TifLzw
                    End If
                End If
                If format = RasterImageFormat.TifJpeg Then
                    If bit < 24 Then
                        bit = 24
                    End If
                End If
                ' A depth that is still zero or less, for example from a source reporting 0 bits
                ' with bits_sel -1, falls back to 24.
                If bit < 1 Then
                    bit = 24
                End If

                sourceformat = info.Format

                ' -1 keeps the source format. 0 keeps it only if it is in the multi-page list,
                ' else uses CcittGroup4 for 1-bit or TifLzw for deeper images.
                If format = -1 Then
                    format = sourceformat
                ElseIf format = 0 Then
                    ' Format 0 picks CcittGroup4 or TifLzw for a source format missing from the
                    ' list. For example, an 8-bit source with such a format becomes TifLzw.
                    selbitindex = Array.BinarySearch(array_single_options, sourceformat, CaseInsensitiveComparer.Default)
                    If selbitindex >= 0 Then
                        format = sourceformat
                    Else
                        If bit = 1 Then
                            format = RasterImageFormat.CcittGroup4
                        Else
                            format = RasterImageFormat.TifLzw
                        End If
                    End If
                End If
                ' This runs after the source format may have been kept, so a CCITT source saved
                ' deeper than 1 bit still ends up as TifLzw.
                If bit > 1 Then
                    If format = RasterImageFormat.Ccitt Or format = RasterImageFormat.CcittGroup31Dim Or format = RasterImageFormat.CcittGroup32Dim Or format = RasterImageFormat.CcittGroup4 Then
                        format = RasterImageFormat.TifLzw
                    End If
                End If

                ' When bmp holds an image, a new RasterImage built from it is saved instead of the
                ' loaded page. Otherwise image3 points to the same object as image2.
                If Not bmp Is Nothing Then
                    image3 = New RasterImage(bmp)
                Else
                    image3 = image2

                End If

                If ComboBoxJPEGQ.Enabled = True Then
                    ' The combo value, read as a percentage, is turned into a quality factor where
                    ' 100 gives 0 and 0 gives 255. For example, 50 gives 255 - 127.5, stored as
                    ' 128. Values below 2 are raised to 2.
                    jpegq = 255 - ComboBoxJPEGQ.SelectedItem * 2.55
                    If jpegq < 2 Then
                        jpegq = 2
                    End If
                    codecs.Options.Jpeg.Save.QualityFactor = jpegq
                End If

                If CheckBoxMultistrip.Checked = True Then
                    ' A tile height of 1 is set when the multistrip box is checked. These codec
                    ' options are set on this instance only and are never cleared inside the loop.
                    codecs.Options.Tiff.Save.UseTileSize = True
                    codecs.Options.Tiff.Save.TileHeight = 1
                End If

                If CheckBoxFillorder.Checked = True Then
                    ' Checking the fill-order box sets ReverseBits in the raw save options.
                    codecs.Options.Raw.Save.ReverseBits = True
                End If

                If meth <> "combine" Then
                Else
                    ' In combine mode, JPEG 4:1:1 and 4:2:2 variants become TifJpeg, which is in
                    ' the multi-page list, so the append check below keeps it.
                    If format = RasterImageFormat.Jpeg411 Or format = RasterImageFormat.TifJpeg411 Or format = RasterImageFormat.Jpeg422 Or format = RasterImageFormat.TifJpeg422 Or format = RasterImageFormat.ExifJpeg422 Or format = RasterImageFormat.ExifJpeg411 Then
                        format = RasterImageFormat.TifJpeg
                    End If
                End If

                ' Appending needs a format from the list. Any other format is swapped for
                ' CcittGroup4 (1-bit) or TifLzw.
                If pageMode = CodecsSavePageMode.Append Or meth = "combine" Then
                    ' This check runs after every other format choice, so the format actually
                    ' saved when appending is always one from the list.
                    selbitindex = Array.BinarySearch(array_single_options, format, CaseInsensitiveComparer.Default)
                    If selbitindex < 0 Then
                        If bit = 1 Then
                            format = RasterImageFormat.CcittGroup4
                        Else
                            format = RasterImageFormat.TifLzw
                        End If
                    End If
                End If


                ' An extension containing "[+" is removed from the output name before saving.
                If IO.Path.GetExtension(outputfile).IndexOf("[+") <> -1 Then
                    outputfile = IO.Path.ChangeExtension(outputfile, "")
                End If

                ' If the save fails at the chosen depth, it is retried with bits 0, which keeps
                ' the image's own depth. A second failure is logged and shown, the loop moves on
                ' to the next page, and the file is reported as not converted.
                If combinecount = 1 Then
                    Try
                        codecs.Save(image3, outputfile, format, bit, 1, 1, 0, pageMode)
                    Catch ex As Exception
                        Try
                            codecs.Save(image3, outputfile, format, 0, 1, 1, 0, pageMode)
                        Catch ex3 As Exception
                            errormsg = "Source: " + sourcefilefull + "  " + "Save: " + outputfile + "  " + "Page: " & page_no & "  " + "Error saving file"
                            logfileposting(errormsg)
                            logfileposted = True
                            MessageBox.Show("Error encountered saving file " + vbCrLf + "Source: " + sourcefilefull + vbCrLf + "Save: " + outputfile + "  " + "Page: " & page_no, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            savefailed = True

                        End Try
                    End Try


                Else
                    Try
                        ' Every page after the first is appended, whatever pageMode says, so all
                        ' pages of a convert end up in one file.
                        codecs.Save(image3, outputfile, format, bit, 1, 1, 0, CodecsSavePageMode.Append)
                    Catch ex As Exception
                        Try
                            codecs.Save(image3, outputfile, format, 0, 1, 1, 0, CodecsSavePageMode.Append)
                        Catch ex3 As Exception
                            errormsg = "Source: " + sourcefilefull + "  " + "Save: " + outputfile + "  " + "Page: " & page_no & "  " + "Error saving file"
                            logfileposting(errormsg)
                            logfileposted = True
                            MessageBox.Show("Error encountered saving file " + vbCrLf + "Source: " + sourcefilefull + vbCrLf + "Save: " + outputfile + "  " + "Page: " & page_no, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            savefailed = True

                        End Try
                    End Try
                End If


                ' All three page images are released after each save, so only one page is held in
                ' memory at a time. image3 may be the same object as image2, which was just
                ' released.
                If Not bmp Is Nothing Then
                    bmp.Dispose()
                    bmp = Nothing
                End If

                If Not (image2 Is Nothing) Then
                    image2.Dispose()
                    image2 = Nothing
                End If

                If Not (image3 Is Nothing) Then
                    image3.Dispose()
                    image3 = Nothing
                End If

                ' In preview, page_no is set past the last page once the single page has been
                ' saved.
                If preview = True Then
                    page_no = totalpage + 1
                End If
                ' lastsavedfile records the last target name, which for a split is the last page's
                ' file.
                lastsavedfile = outputfile

            Next

            codecs.Dispose()
            RasterCodecs.Shutdown()

            ToolStripProgressBar2.Visible = False
            LabelFile.Text = ""
            ' The original source is passed to deletefile only when the last output path differs
            ' from it, no save failed, and the run is not a preview. A convert onto the same path
            ' keeps its file.
            If sourcefilefull.ToLower <> outputfile.ToLower And Not savefailed Then
                If preview = False Then
                    deletefile(sourcefilefull)
                End If
            End If

            If preview = True Then
                ' Preview ends by opening previewfile at index 0.
                openview(previewfile, 0)
            End If

            GC.Collect()

            OpenLastProcessedFileToolStripMenuItem.Enabled = True
            ' A save that failed twice has already been logged and shown, and it makes the method
            ' return False even though the loop finished.
            Return Not savefailed

        Catch ex As Exception
            GC.Collect()
            If Not bmp Is Nothing Then
                bmp.Dispose()
                bmp = Nothing
            End If
            If Not (image2 Is Nothing) Then
                image2.Dispose()
                image2 = Nothing
            End If
            If Not (image3 Is Nothing) Then
                image3.Dispose()
                image3 = Nothing
            End If
            codecs.Dispose()
            RasterCodecs.Shutdown()
            ToolStripProgressBar2.Visible = False
            errormsg = "Source: " + sourcefilefull + "  " + "Save: " + outputfile + "  " + "Page: " & page_no & "  " + "Unspecified error"
            logfileposting(errormsg)
            logfileposted = True
            MessageBox.Show("Error encountered saving file " + vbCr + "Source: " + sourcefilefull + "Save: " + outputfile + "  " + "Page: " & page_no, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LabelFile.Text = ""
            Return False
        End Try
        ' This line is reached only through Exit Try, when a single-page format was accepted for a
        ' multi-page source.
        Return False
    End Function

    ''' <summary>
    ''' Appends txt to the log file on a new line and creates the file if it does not exist. Nothing
    ''' is written in preview mode, so previews leave no log entries.
    ''' </summary>
    Public Function logfileposting(ByVal txt As String) As Boolean
        Dim a_stream_logfile As System.IO.FileStream
        If preview = True Then
        Else
            If System.IO.File.Exists(logfile) Then
                a_stream_logfile = New System.IO.FileStream(logfile, IO.FileMode.Append)
            Else
                a_stream_logfile = New System.IO.FileStream(logfile, IO.FileMode.CreateNew)
            End If
            Dim a_stream_writer_logfile As System.IO.StreamWriter
            a_stream_writer_logfile = New System.IO.StreamWriter(a_stream_logfile)
            ' The line break is written before the text, so each entry starts on its own line
            ' after the previous content.
            a_stream_writer_logfile.Write(vbCrLf & txt)
            ' Closing the writer flushes the text. The stream is then closed as well.
            a_stream_writer_logfile.Close()
            a_stream_logfile.Close()
        End If
    End Function

End Class
