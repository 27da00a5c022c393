Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Puts the class in the collection whose tests share the one MainWindow fixture; xUnit runs a
''' collection's tests one after another, so they can all drive the same form.
''' </summary>
<Collection("Main window")>
Public Class ConvertTests
    Private ReadOnly main As MainWindow
    Private ReadOnly form As CylaRix.Form1
    ''' <summary>
    ''' Evaluated once per test, since xUnit builds a new instance of the class for each test, so
    ''' each test takes its own TiffFiles.NewFolder value.
    ''' </summary>
    Private ReadOnly folder As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        Me.main = main
        form = main.Form
        ' The shared form keeps whatever the previous test set, so each test starts from Reset's
        ' settings.
        main.Reset()
    End Sub

    ''' <summary>A black bar on a white page, lower on each page, so pages can be told apart.</summary>
    Private Shared Function Bar(page As Integer, x As Integer, y As Integer) As Color
        ' Page p is dark only in rows 10+20p to 19+20p of the left 100 columns: page 0 at rows
        ' 10-19, page 1 at 30-39 and page 2 at 50-59, which the tests probe at rows 15, 35 and 55.
        Return If(y >= 10 + page * 20 And y < 20 + page * 20 And x < 100, Color.Black, Color.White)
    End Function

    ''' <summary>
    ''' Writes a 160 by 80 file of the given page count and bit depth, drawn by Bar, into this
    ''' test's folder and returns its path.
    ''' </summary>
    Private Function Source(name As String, pages As Integer, bits As Integer) As String
        Dim path = IO.Path.Combine(folder, name)
        TiffFiles.Write(path, pages, 160, 80, bits, AddressOf Bar)
        Return path
    End Function

    <Fact>
    Public Sub ConvertWritesEveryPageInTheChosenCompressionAndDepth()
        ' The indices are the ones whose results the assertions expect: compression 3 gives LZW
        ' and depth 1 gives 1-bit pages.
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        form.ComboBoxColorDepth.SelectedIndex = 1
        Dim output = IO.Path.Combine(folder, "out.tif")
        Assert.True(form.convert(Source("in.tif", 3, 24), output, "convert"))
        Dim pages = TiffFiles.Read(output)
        Assert.Equal(3, pages.Count)
        Assert.All(pages, Sub(p) Assert.True(p.Compression = Compression.LZW And p.Bits = 1))
        ' Page 2 keeps its own bar at rows 50-59 and not page 0's at 10-19, so page order and
        ' content survive the drop from 24 bits to 1.
        Assert.True(pages(2).IsDark(50, 55) And Not pages(2).IsDark(50, 15))
    End Sub

    <Fact>
    Public Sub DefaultKeepsTheSourceFormatAndCcittOnColourFallsBackToLzw()
        Dim output = IO.Path.Combine(folder, "kept.tif")
        ' With every list at Reset's index 0, a 1-bit source comes out as CCITT G4.
        Assert.True(form.convert(Source("fax.tif", 1, 1), output, "convert"))
        Assert.Equal(Compression.CCITTFAX4, TiffFiles.Read(output)(0).Compression)

        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        ' Compression index 1 is chosen for a 24-bit source, and the expected result is LZW
        ' instead.
        form.ComboBoxTiffCompression.SelectedIndex = 1
        output = IO.Path.Combine(folder, "g4.tif")
        Assert.True(form.convert(Source("colour.tif", 1, 24), output, "convert"))
        Assert.Equal(Compression.LZW, TiffFiles.Read(output)(0).Compression)
    End Sub

    <Fact>
    Public Sub PageRangeMultistripAndFillOrderAreWritten()
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 6
        ' The range counts from 1, so the output holds the source pages whose bars lie at rows
        ' 30-39 and 50-59, checked at rows 35 and 55.
        form.TextBoxPageRange.Text = "2-3"
        form.CheckBoxMultistrip.Checked = True
        form.CheckBoxFillorder.Checked = True
        Dim output = IO.Path.Combine(folder, "range.tif")
        Assert.True(form.convert(Source("four.tif", 4, 1), output, "convert"))
        Dim pages = TiffFiles.Read(output)
        Assert.Equal(2, pages.Count)
        Assert.True(pages(0).IsDark(50, 35) And pages(1).IsDark(50, 55))
        ' Multistrip shows as one row per strip, and the fill-order box shows as FillOrder 2.
        Assert.True(pages(0).RowsPerStrip = 1 And pages(0).FillOrder = 2)
    End Sub

    <Fact>
    Public Sub SplitWritesOneNumberedFilePerPage()
        ' The [+0001] part numbers the output files, so three pages become page_0001.tif to
        ' page_0003.tif, each holding one page.
        Dim pattern = IO.Path.Combine(folder, "page_[+0001].tif")
        Assert.True(form.convert(Source("split.tif", 3, 1), pattern, "split"))
        For page = 1 To 3
            Dim pages = TiffFiles.Read(IO.Path.Combine(folder, "page_000" & page & ".tif"))
            Assert.Single(pages)
            ' Split file k carries source page k-1's bar, for example file 2 at row 35.
            Assert.True(pages(0).IsDark(50, 15 + (page - 1) * 20))
        Next
    End Sub

    <Fact>
    Public Sub MultiPageSourceToSinglePageFormatIsRefused()
        form.ComboBoxGraphicsFormat.SelectedIndex = 3
        Dim output = IO.Path.Combine(folder, "out.png")
        ' This is armed before convert because the error box is modal, and convert does not return
        ' until the box is answered.
        Dim answered = MainWindow.Answer("Error", DialogResult.Yes)
        ' Index 3 writes one page per file, so a 3-page source is refused with an error box and no
        ' file is written.
        Assert.False(form.convert(Source("three.tif", 3, 24), output, "convert"))
        Assert.NotNull(answered())
        Assert.False(File.Exists(output))
    End Sub

    <Fact>
    Public Sub CombineIntoOneFileTakesEveryPageAndTifDefaultKeepsOnlyMultiPageCompressions()
        Dim png = IO.Path.Combine(folder, "b.png")
        ' A 24-bit PNG joins the run, so the combined file gets a colour page beside the 1-bit
        ' ones.
        Using colour As New Bitmap(160, 80, Imaging.PixelFormat.Format24bppRgb)
            colour.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim output = IO.Path.Combine(folder, "combined.tif")
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        main.Pick(Source("a.tif", 2, 1), png)
        ' These private fields choose Combine into one file, as the form's own controls set them;
        ' the output name is left in SaveFileDialog1 for run.
        main.SetField("meth", "combine")
        main.SetField("combomethod", "single")
        form.SaveFileDialog1.FileName = output
        form.run()
        Dim pages = TiffFiles.Read(output)
        ' a.tif gives 2 pages and the PNG 1.
        Assert.Equal(3, pages.Count)
        Assert.True(pages(0).IsDark(50, 15) And pages(1).IsDark(50, 35))
        ' Under the default format, a bilevel page keeps CCITT G4 and the colour page gets LZW.
        Assert.Equal(Compression.CCITTFAX4, pages(1).Compression)
        Assert.Equal(Compression.LZW, pages(2).Compression)
    End Sub

    <Fact>
    Public Sub AnExistingOutputIsAppendedToOverwrittenOrKept()
        ' The output starts with 2 pages; each round answers the file-exists dialog with one
        ' button, then checks convert's result and the page count left.
        Dim output = Source("out.tif", 2, 1), one = Source("one.tif", 1, 1)
        main.Pick(one)
        Dim answers As New List(Of Tuple(Of Func(Of CylaRix.FormDialog, Button), Integer, Boolean)) From {
            Tuple.Create(Of Func(Of CylaRix.FormDialog, Button), Integer, Boolean)(Function(dialog) dialog.ButtonAppend, 3, True),
            Tuple.Create(Of Func(Of CylaRix.FormDialog, Button), Integer, Boolean)(Function(dialog) dialog.ButtonOverwrite, 1, True),
            Tuple.Create(Of Func(Of CylaRix.FormDialog, Button), Integer, Boolean)(Function(dialog) dialog.ButtonStop, 1, False)}
        For Each answer In answers
            MainWindow.Answer(Of CylaRix.FormDialog)(Function(dialog) True, Sub(dialog) answer.Item1(dialog).PerformClick())
            ' Append gives 2+1=3 pages and Overwrite leaves two.tif's 1 page; for Stop the source
            ' has 2 pages, so the count stays 1 only if nothing was written.
            Assert.Equal(answer.Item3, form.convert(Source("two.tif", If(answer.Item3, 1, 2), 1), output, "convert"))
            Assert.Equal(answer.Item2, TiffFiles.Read(output).Count)
        Next
        ' Ticking do-not-display makes Append stick: the first call shows the dialog, the second
        ' uses the remembered choice, so the 1 page left by Stop grows to 3.
        MainWindow.Answer(Of CylaRix.FormDialog)(Function(dialog) True,
            Sub(dialog)
                dialog.CheckBoxDoNotDisplay.Checked = True
                dialog.ButtonAppend.PerformClick()
            End Sub)
        Dim remembered = {form.convert(Source("two.tif", 1, 1), output, "convert"), form.convert(Source("two.tif", 1, 1), output, "convert")}
        ' The remembered choice is a shared global, so it is cleared right after the two calls,
        ' before any assertion below can fail.
        CylaRix.file_exists_option = ""
        Assert.Equal({True, True}, remembered)
        Assert.Equal(3, TiffFiles.Read(output).Count)
    End Sub

    <Fact>
    Public Sub SinglePageFormatsKeepThePageResolution()
        For Each choice In {3, 4, 5}
            ' Reset runs for each format so settings from the previous round do not carry over.
            main.Reset()
            form.ComboBoxGraphicsFormat.SelectedIndex = choice
            ' newextension is read after the selection, so the name takes the extension the
            ' program holds for that format.
            Dim output = IO.Path.Combine(folder, "out" & choice & CylaRix.newextension)
            Assert.True(form.convert(Source("page.tif", 1, 24), output, "convert"))
            If choice = 4 Then
                ' For format 4 the resolution is checked as the raw 32-bit integer at byte 38 of
                ' the file; the other formats are checked through Bitmap's horizontal resolution,
                ' 100 dpi.
                Assert.Equal(3937, BitConverter.ToInt32(File.ReadAllBytes(output), 38))
            Else
                Using stream = File.OpenRead(output), page As New Bitmap(stream)
                    Assert.Equal(100, CInt(page.HorizontalResolution))
                End Using
            End If
        Next
    End Sub

    <Fact>
    Public Sub OtherFormatsDialogOffersTheRemainingCodes()
        ' Answers the dialog that index 6 opens; if the list lacks the item, the dialog is
        ' cancelled so the test fails on the assertion instead of hanging.
        MainWindow.Answer(Of CylaRix.FormGraphicsFormats)(Function(dialog) True,
            Sub(dialog)
                dialog.ListBoxFormats.SelectedItem = "25:   Ccitt"
                If dialog.ListBoxFormats.SelectedIndex < 0 Then dialog.Cancel.PerformClick() Else dialog.ButtonOK.PerformClick()
            End Sub)
        form.ComboBoxGraphicsFormat.SelectedIndex = 6
        Dim output = IO.Path.Combine(folder, "rle.tif")
        Assert.True(form.convert(Source("fax1.tif", 1, 1), output, "convert"))
        Assert.Equal(Compression.CCITTRLE, TiffFiles.Read(output)(0).Compression)
    End Sub

    <Fact>
    Public Sub AnUnusablePageRangeEndsInTheErrorBoxAndLog()
        ' A range from page 5 of a 3-page source leaves no page: the error box text holds Page: 0,
        ' the log names the output, and no file is written.
        form.TextBoxPageRange.Text = "5-"
        Dim output = IO.Path.Combine(folder, "beyond.tif")
        Dim answered = MainWindow.Answer("Error", DialogResult.OK)
        Assert.False(form.convert(Source("short.tif", 3, 1), output, "convert"))
        Assert.Contains("Page: 0", answered())
        Dim log = CStr(main.GetField("logfile"))
        Assert.Contains(output, File.ReadAllText(log))
        Assert.False(File.Exists(output))
    End Sub

    <Fact>
    Public Sub OtherFormatsBeyondSystemDrawingAreWrittenOrRefused()
        ' Each choice arms an answer for the formats dialog, then leaves index 6 and comes back to
        ' it, because setting an unchanged SelectedIndex raises no change event and the dialog
        ' would not open.
        Dim choose = Sub(code As String)
                         MainWindow.Answer(Of CylaRix.FormGraphicsFormats)(Function(dialog) True,
                             Sub(dialog)
                                 dialog.ListBoxFormats.SelectedItem = code
                                 dialog.ButtonOK.PerformClick()
                             End Sub)
                         form.ComboBoxGraphicsFormat.SelectedIndex = 0
                         form.ComboBoxGraphicsFormat.SelectedIndex = 6
                     End Sub
        choose("1:     Pcx")
        Dim output = IO.Path.Combine(folder, "out.pcx")
        Assert.True(form.convert(Source("pcx.tif", 1, 1), output, "convert"))
        Using written As New ImageMagick.MagickImage(output)
            Assert.Equal(ImageMagick.MagickFormat.Pcx, written.Format)
            ' ImageMagick checks the PCX: 100 pixels per inch, with page 0's bar dark at row 15
            ' but not at row 35.
            Assert.Equal(100, CInt(written.Density.ChangeUnits(ImageMagick.DensityUnit.PixelsPerInch).X))
            Assert.True(written.GetPixels().GetPixel(50, 15).ToColor().R < 128 And written.GetPixels().GetPixel(50, 35).ToColor().R > 128)
        End Using

        choose("5:     Cmp")
        output = IO.Path.Combine(folder, "out.cmp")
        Dim answered = MainWindow.Answer("Error", DialogResult.OK)
        ' Cmp is offered in the list but is not written: convert reports it in an error box and
        ' leaves no file.
        Assert.False(form.convert(Source("cmp.tif", 1, 1), output, "convert"))
        Assert.NotNull(answered())
        Assert.False(File.Exists(output))
    End Sub

    <Fact>
    Public Sub ARunPostsTheCorruptFileToTheErrorLogAndWritesTheGoodOne()
        Dim corrupt = IO.Path.Combine(folder, "corrupt.tif"), output = TiffFiles.NewFolder
        ' These bytes cannot be read as an image by the run; the test expects this file to appear
        ' in the error log.
        File.WriteAllBytes(corrupt, {&H49, &H49, 42, 0, 8, 0, 0, 0, 255, 255})
        main.Pick(corrupt, Source("good.tif", 1, 1))
        ' The destination is given with a trailing separator, and the output lands directly in
        ' that folder.
        main.SetField("destfolder_orig", output & IO.Path.DirectorySeparatorChar)
        Dim posted = MainWindow.Answer("Error Log", DialogResult.OK)
        form.run()
        Assert.NotNull(posted())
        Dim log = CStr(main.GetField("logfile"))
        Assert.Contains(corrupt, File.ReadAllText(log))
        ' Only the readable file is written; the unreadable one is posted in the Error Log box and
        ' named in the log, and the run still goes on.
        Assert.Equal({"good.tif"}, Directory.GetFiles(output).Select(AddressOf IO.Path.GetFileName))
    End Sub
End Class
