''' <summary>
''' Checks the conversion option rows one by one. Each test sets values directly in the shared
''' CylaRix.specs table, turns rows on with Options.Choose, converts a generated TIFF through
''' form.convert, and measures the output with TiffFiles instead of the program. xUnit makes a new
''' instance per test, so main.Reset runs and a fresh temporary folder is made before every test.
''' Convert is the common path: it rewrites in.tif, selects format index 1 and compression index 3,
''' and reads back page one of a uniquely named output. Positions assume the test pages' 100 dpi,
''' and Units turns pixel lengths into the options' measure.
''' </summary>
<Collection("Main window")>
Public Class OptionTests
    Private ReadOnly main As MainWindow
    Private ReadOnly form As CylaRix.Form1
    Private ReadOnly folder As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        Me.main = main
        form = main.Form
        main.Reset()
    End Sub

    Private Function Convert(bits As Integer, draw As Func(Of Integer, Integer, Integer, Color)) As TiffFiles.Page
        ' A new GUID name per call keeps repeated conversions in one test from meeting an existing
        ' output, which would raise the overwrite dialog handled in BlankPagesAreLeftOut.
        Dim source = IO.Path.Combine(folder, "in.tif"), output = IO.Path.Combine(folder, Guid.NewGuid.ToString & ".tif")
        TiffFiles.Write(source, 1, 400, 300, bits, draw)
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        Assert.True(form.convert(source, output, "convert"))
        Return TiffFiles.Read(output)(0)
    End Function

    ''' <summary>The dark pixels in each row of a page.</summary>
    Private Shared Function DarkRows(page As TiffFiles.Page) As Integer()
        ' Counts run from the top row down, so Take(n).Sum gives the ink in the top n rows, and
        ' Skip with Take picks any band.
        Return Enumerable.Range(0, page.Height).Select(Function(y) Enumerable.Range(0, page.Width).Count(Function(x) page.IsDark(x, y))).ToArray
    End Function

    ''' <summary>Annotation row settings: the text at the top centre in DejaVu Sans 20, regular and opaque.</summary>
    Private Shared Sub Annotation(colour As Color, text As String)
        CylaRix.specs(9, 0) = "3"
        CylaRix.specs(9, 3) = "DejaVu Sans" : CylaRix.specs(9, 4) = "20" : CylaRix.specs(9, 5) = "0"
        ' The colour is stored as the decimal text of its ARGB integer, so Color.Black becomes
        ' "-16777216" and Color.Red "-65536".
        CylaRix.specs(9, 6) = CStr(colour.ToArgb) : CylaRix.specs(9, 7) = "0"
        CylaRix.specs(9, 9) = text
    End Sub

    <Fact>
    Public Sub CropKeepsTheChosenAreaOfAOneBitPage()
        ' Dividing pixel lengths by PerUnit(100) asks for a crop from (100, 50) that is 200 by 100
        ' pixels on the 100 dpi page.
        Dim unit = Options.PerUnit(100)
        CylaRix.specs(4, 0) = CStr(100 / unit) : CylaRix.specs(4, 1) = CStr(50 / unit)
        CylaRix.specs(4, 2) = CStr(200 / unit) : CylaRix.specs(4, 3) = CStr(100 / unit)
        CylaRix.specs(4, 4) = "False"
        Options.Choose(form, 4)
        ' The black band at x 100 to 109 lies on the crop's left edge, so it should land at x 0 to
        ' 9: (5, 50) dark and (50, 50) white.
        Dim page = Convert(1, Function(p, x, y) If(x >= 100 And x < 110, Color.Black, Color.White))
        ' One pixel of slack allows for rounding when the measures are turned back into pixels.
        Assert.True(Math.Abs(page.Width - 200) <= 1 And Math.Abs(page.Height - 100) <= 1, page.Width & "x" & page.Height)
        Assert.True(page.IsDark(5, 50) And Not page.IsDark(50, 50))
    End Sub

    <Fact>
    Public Sub BlackAnnotationIsDrawnThroughTextOutWithItsPlaceholders()
        Annotation(Color.Black, "Page [p] of [pp]")
        Options.Choose(form, 9)
        Dim page = Convert(1, Function(p, x, y) Color.White)
        ' Only rows 0 to 100 are counted, so the ink must be near the top, and (200, 250) staying
        ' white shows the lower page was left alone.
        Dim dark = DarkRows(page).Take(101).Sum
        Assert.True(dark > 100, "text drawn at the top centre")
        Assert.False(page.IsDark(200, 250))

        ' Only the style value changes before the second conversion, so the extra ink, more than
        ' 10 %, comes from bold alone.
        CylaRix.specs(9, 5) = "1"
        Dim bold = Convert(1, Function(p, x, y) Color.White)
        Assert.True(DarkRows(bold).Take(101).Sum > dark * 1.1, "bold alone is bold")
        Dim white As New Bitmap(400, 300)
        white.SetResolution(100, 100)
        ' convert_annotationAPI is called directly here, so image2 is first given a white 400 by
        ' 300 page at 100 dpi. The text ends in a carriage return, and the call must return an
        ' empty string.
        main.SetField("image2", New Leadtools.RasterImage(white))
        CylaRix.specs(9, 9) = "Page [p]" & vbCr
        Assert.Equal("", form.convert_annotationAPI("out.tif", 1, 1))
    End Sub

    <Fact>
    Public Sub QuarterTurnSwapsTheSidesOfThePage()
        CylaRix.specs(1, 0) = "1"
        Options.Choose(form, 1)
        Dim page = Convert(1, Function(p, x, y) If(x < 20, Color.Black, Color.White))
        ' A quarter turn of a 400 by 300 page gives 300 by 400.
        Assert.True(page.Width = 300 And page.Height = 400, page.Width & "x" & page.Height)
        ' The left band becomes a strip along the top or the bottom, depending on the direction of
        ' the turn; Xor accepts either one but not both or neither.
        Assert.True(page.IsDark(150, 390) Xor page.IsDark(150, 5))
    End Sub
    ''' <summary>A measure in the options' unit for a length in pixels at 100 dpi.</summary>
    Private Shared Function Units(pixels As Integer) As String
        Return CStr(pixels / Options.PerUnit(100))
    End Function

    Private Shared Function Square(p As Integer, x As Integer, y As Integer) As Color
        ' A 50 by 50 black square at x 100 to 149 and y 50 to 99 serves as a mark whose place is
        ' checked after each option.
        Return If(x >= 100 And x < 150 And y >= 50 And y < 100, Color.Black, Color.White)
    End Function

    <Fact>
    Public Sub InvertTurnsAOneBitPageOver()
        CylaRix.specs(0, 0) = "False" : CylaRix.specs(0, 1) = "True" : CylaRix.specs(0, 2) = "False"
        CylaRix.specs(0, 3) = "False" : CylaRix.specs(0, 4) = "False" : CylaRix.specs(0, 5) = "0" : CylaRix.specs(0, 6) = "0"
        Options.Choose(form, 0)
        Dim page = Convert(1, AddressOf Square)
        ' After inversion the square's centre (120, 70) is light and the background at (300, 200)
        ' is dark, and the page must stay one bit deep.
        Assert.True(page.Bits = 1 And Not page.IsDark(120, 70) And page.IsDark(300, 200))
    End Sub

    <Fact>
    Public Sub ResolutionResamplesOrOnlyRetagsThePage()
        For Each resample In {True, False}
            CylaRix.specs(2, 0) = "200" : CylaRix.specs(2, 1) = "200" : CylaRix.specs(2, 2) = "False" : CylaRix.specs(2, 3) = If(resample, "0", "1")
            Options.Choose(form, 2)
            Dim page = Convert(1, AddressOf Square)
            Assert.Equal(200.0F, page.XResolution)
            ' Resampling 400 pixels from 100 to 200 dpi gives 800, and the square's centre moves
            ' from (120, 70) to (240, 140). Retagging keeps 400 pixels and the old position but
            ' still reports 200 dpi.
            Assert.Equal(If(resample, 800, 400), page.Width)
            Assert.True(page.IsDark(If(resample, 240, 120), If(resample, 140, 70)))
        Next
    End Sub

    <Fact>
    Public Sub CanvasCentresThePageOnTheLargerSize()
        ' Centring a 400 by 300 page on a 600 by 400 canvas leaves offsets of 100 and 50, so the
        ' square moves to x 200 to 249 and y 100 to 149.
        CylaRix.specs(7, 0) = Units(600) : CylaRix.specs(7, 1) = Units(400) : CylaRix.specs(7, 2) = "0" : CylaRix.specs(7, 3) = "4"
        Options.Choose(form, 7)
        Dim page = Convert(1, AddressOf Square)
        Assert.True(Math.Abs(page.Width - 600) <= 1 And Math.Abs(page.Height - 400) <= 1, page.Width & "x" & page.Height)
        ' (225, 125) is inside the moved square, and (125, 75), its old place, must now be white.
        Assert.True(page.IsDark(225, 125) And Not page.IsDark(125, 75))
    End Sub

    <Fact>
    Public Sub ImagingBoxIsBlittedIntoAOneBitPageUnlessItIsColoured()
        For Each box In {"b", "r"}
            ' The box is 50 by 50 at (200, 150), below and to the right of the square, so (225,
            ' 175) is inside it and (260, 175) is just past its right edge.
            CylaRix.specs(8, 0) = Units(200) : CylaRix.specs(8, 1) = Units(150) : CylaRix.specs(8, 2) = Units(50) : CylaRix.specs(8, 3) = Units(50)
            CylaRix.specs(8, 4) = "False" : CylaRix.specs(8, 5) = "0" : CylaRix.specs(8, 6) = "False" : CylaRix.specs(8, 7) = box
            Options.Choose(form, 8)
            Dim page = Convert(1, AddressOf Square)
            Dim inside = page.GetColor(225, 175)
            ' A "b" box may be blitted into the one-bit page, while an "r" box needs more bits per
            ' pixel to come out red.
            If box = "b" Then
                Assert.True(page.Bits = 1 And page.IsDark(225, 175))
            Else
                Assert.True(page.Bits > 1 And inside.R > 200 And inside.G < 60, inside.ToString)
            End If
            ' In both cases the square outside the box keeps its ink, and the area past the box
            ' stays light.
            Assert.True(page.IsDark(120, 70) And Not page.IsDark(260, 175))
        Next
    End Sub

    <Fact>
    Public Sub ColourAnnotationOnAOneBitPageIsDrawnInColourAtTheSameResolution()
        Annotation(Color.Red, "Draft")
        Options.Choose(form, 9)
        Dim page = Convert(1, AddressOf Square)
        ' The red text needs a colour page, yet the resolution must stay at 100 dpi.
        Assert.Equal(100.0F, page.XResolution)
        Dim red = 0
        ' The top 60 rows are scanned across the full width for clearly red pixels, with R over
        ' 200 and G under 80.
        For y = 0 To 59
            For x = 0 To page.Width - 1
                If page.GetColor(x, y).R > 200 And page.GetColor(x, y).G < 80 Then red += 1
            Next
        Next
        Assert.True(red > 30, red & " red pixels")
    End Sub

    <Fact>
    Public Sub WatermarkIsStretchedIntoTheMiddleOfAOneBitPage()
        CylaRix.specs(10, 0) = "0" : CylaRix.specs(10, 1) = "0" : CylaRix.specs(10, 2) = "False" : CylaRix.specs(10, 3) = "DRAFT"
        Options.Choose(form, 10)
        Dim page = Convert(1, Function(p, x, y) Color.White)
        Assert.Equal(1, page.Bits)
        Dim rows = DarkRows(page)
        ' On the 300-row page the ink must lie in rows 100 to 199, with none in the top 60 rows or
        ' below row 239, which places the text in the middle band.
        Assert.True(rows.Skip(100).Take(100).Sum > 500 And rows.Take(60).Sum = 0 And rows.Skip(240).Sum = 0)

        CylaRix.specs(10, 1) = "2"
        Dim large = Convert(1, Function(p, x, y) Color.White)
        ' Ink height counts the rows that hold any dark pixel, so it measures how tall the text is
        ' rather than how heavy.
        Dim inkHeight = Function(marked As TiffFiles.Page) DarkRows(marked).Count(Function(n) n > 0)
        Assert.True(inkHeight(large) > inkHeight(page) * 1.3, inkHeight(large) & " rows at 120 %, " & inkHeight(page) & " at 80 %")
    End Sub

    <Fact>
    Public Sub WatermarkTooWideForThePageIsShrunkToItsWidth()
        ' Thirty spaces between two letters make the text too wide for the page at the chosen
        ' size. The test passes only if both letters end up within 40 pixels of the page's side
        ' edges.
        CylaRix.specs(10, 0) = "0" : CylaRix.specs(10, 1) = "0" : CylaRix.specs(10, 2) = "False" : CylaRix.specs(10, 3) = "I" & Space(30) & "I"
        Options.Choose(form, 10)
        Dim page = Convert(24, Function(p, x, y) Color.White)
        ' On this 24-bit page a column counts as marked when any pixel in it has red below 200.
        Dim marked = Function(x As Integer) Enumerable.Range(0, page.Height).Any(Function(y) page.GetColor(x, y).R < 200)
        Assert.True(Enumerable.Range(0, 40).Any(marked) And Enumerable.Range(page.Width - 40, 40).Any(marked), "both ends on the page")
    End Sub

    <Fact>
    Public Sub ResizeAfterCropAdjustsTheResolutionByTheResizeAlone()
        Dim unit = Options.PerUnit(100)
        CylaRix.specs(4, 0) = "0" : CylaRix.specs(4, 1) = "0"
        CylaRix.specs(4, 2) = CStr(200 / unit) : CylaRix.specs(4, 3) = CStr(100 / unit) : CylaRix.specs(4, 4) = "False"
        ' The crop gives 200 by 100 pixels, and the resize must halve it to 100 pixels and 50 dpi.
        ' That shows the resolution follows the resize alone and not the crop.
        CylaRix.specs(6, 0) = "50" : CylaRix.specs(6, 1) = "50" : CylaRix.specs(6, 2) = "2" : CylaRix.specs(6, 3) = "True"
        CylaRix.specs(6, 4) = "False" : CylaRix.specs(6, 5) = "False" : CylaRix.specs(6, 6) = "False"
        Options.Choose(form, 4, 6)
        Dim page = Convert(1, Function(p, x, y) Color.White)
        Assert.True(Math.Abs(page.Width - 100) <= 1, page.Width & " px")
        Assert.Equal(50.0F, page.XResolution)
    End Sub

    <Fact>
    Public Sub AutomaticTurnsOnlyTurnPagesOfTheirShape()
        CylaRix.specs(1, 0) = "4"
        Options.Choose(form, 1)
        For Each wide In {True, False}
            Dim source = IO.Path.Combine(folder, "shape.tif"), output = IO.Path.Combine(folder, Guid.NewGuid.ToString & ".tif")
            ' A wide 400 by 300 page and a tall 300 by 400 page must both come out 300 wide, so
            ' only the wide one is turned.
            TiffFiles.Write(source, 1, If(wide, 400, 300), If(wide, 300, 400), 1, Function(p, x, y) Color.White)
            Assert.True(form.convert(source, output, "convert"))
            Assert.Equal(300, TiffFiles.Read(output)(0).Width)
        Next
    End Sub

    Private Shared Sub PreProcess(invert As Boolean, deskew As Boolean, despeckle As Boolean, blank As Boolean)
        CylaRix.specs(0, 0) = "False" : CylaRix.specs(0, 1) = CStr(invert) : CylaRix.specs(0, 2) = CStr(deskew)
        ' Row 0 holds the pre-processing flags, written with CStr as "True" or "False", the same
        ' form the tests above use.
        CylaRix.specs(0, 3) = CStr(despeckle) : CylaRix.specs(0, 4) = CStr(blank) : CylaRix.specs(0, 5) = "1" : CylaRix.specs(0, 6) = "0"
    End Sub

    <Fact>
    Public Sub DeskewStraightensAPageTurnedByThreeDegreesAlsoAfterInvert()
        For Each invert In {False, True}
            PreProcess(invert, True, False, False)
            Options.Choose(form, 0)
            ' Lines at a slope of tan 3°, about 0.0524, rise about 12.6 pixels over the 240
            ' columns from x 80 to x 320, so a gap of at most 3 means the page was straightened.
            Dim slope = Math.Tan(3 * Math.PI / 180)
            ' The lines are 3 pixels thick and repeat every 60 rows inside a 40-pixel margin; the
            ' second Mod keeps the remainder positive for offsets below zero.
            Dim page = Convert(1, Function(p, x, y) If((((y - 150) - slope * (x - 200)) Mod 60 + 60) Mod 60 < 3 And y > 40 And y < 260 And x > 40 And x < 360, Color.Black, Color.White))
            ' The Xor with invert finds the light line on an inverted page. The 80-row window
            ' starting at row 100 is longer than the 60-row period, so it holds one line.
            Dim firstLine = Function(x As Integer) Enumerable.Range(100, 80).First(Function(y) page.IsDark(x, y) Xor invert)
            Assert.True(Math.Abs(firstLine(80) - firstLine(320)) <= 3, invert & ": " & firstLine(80) & " " & firstLine(320))
            Assert.Equal(100.0F, page.XResolution)
        Next
    End Sub

    <Fact>
    Public Sub DespeckleRemovesIsolatedSpecksOnly()
        PreProcess(False, False, True, False)
        Options.Choose(form, 0)
        ' Single-pixel specks sit where x and y are both 25 modulo 50 and x is over 200, such as
        ' (275, 175) and (325, 225). The square must survive despeckling while those specks go.
        Dim page = Convert(1, Function(p, x, y) If(Square(p, x, y) = Color.Black Or (x Mod 50 = 25 And y Mod 50 = 25 And x > 200), Color.Black, Color.White))
        Assert.True(page.IsDark(120, 70))
        Assert.False(page.IsDark(275, 175) Or page.IsDark(325, 225))
    End Sub

    <Fact>
    Public Sub BlankPagesAreLeftOut()
        PreProcess(False, False, False, True)
        Options.Choose(form, 0)
        Dim source = IO.Path.Combine(folder, "three.tif"), output = IO.Path.Combine(folder, "kept.tif")
        ' Only page 1 of the three has no bar, so dropping it leaves two pages.
        TiffFiles.Write(source, 3, 400, 300, 1, Function(p, x, y) If(p <> 1 And x > 100 And x < 300 And y > 100 And y < 120, Color.Black, Color.White))
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        Assert.True(form.convert(source, output, "convert"))
        Assert.Equal(2, TiffFiles.Read(output).Count)

        TiffFiles.Write(source, 3, 400, 300, 1, Function(p, x, y) If(p <> 0 And x > 100 And x < 300 And y > 100 And y < 120, Color.Black, Color.White))
        ' kept.tif exists from the first run, so the overwrite dialog is answered before
        ' converting; this time page 0 is the blank one.
        MainWindow.Answer(Of CylaRix.FormDialog)(Function(dialog) True, Sub(dialog) dialog.ButtonOverwrite.PerformClick())
        Assert.True(form.convert(source, output, "convert"))
        Assert.Equal(2, TiffFiles.Read(output).Count)
    End Sub

    <Fact>
    Public Sub StripsThatShiftUncoversOrBordersClearAreWhiteOnOneBitPages()
        CylaRix.specs(1, 0) = "1"
        ' Row 5's shift of 50 units follows the quarter turn, and the strip it uncovers at x 20
        ' must be white, not black, on the one-bit page.
        CylaRix.specs(5, 0) = Units(50) : CylaRix.specs(5, 1) = "0"
        Options.Choose(form, 1, 5)
        Assert.False(Convert(1, Function(p, x, y) Color.White).IsDark(20, 200), "strip uncovered after Rotation")

        ' Choose is called with no rows so that the plain conversions below run without the turn
        ' and shift chosen above.
        Options.Choose(form)
        Dim lzw = IO.Path.Combine(folder, "lzw.tif"), output = IO.Path.Combine(folder, "borders.tif")
        ' Convert writes in.tif and selects the format and compression lists; its returned page is
        ' not needed.
        Convert(1, Function(p, x, y) Color.White)
        Assert.True(form.convert(IO.Path.Combine(folder, "in.tif"), lzw, "convert"))
        For i = 0 To 3
            ' All four border values are 20 pixels, so (5, 5) lies in a cleared border.
            CylaRix.specs(3, i) = Units(20)
        Next
        Options.Choose(form, 3)
        Assert.True(form.convert(lzw, output, "convert"))
        Dim page = TiffFiles.Read(output)(0)
        Assert.True(page.Compression = BitMiracle.LibTiff.Classic.Compression.LZW And Not page.IsDark(5, 5), "cleared border of an LZW page")
    End Sub

    <Fact>
    Public Sub WatermarkAfterResamplingSurvivesTheReductionToOneBitAtTheExactResolution()
        ' Resampling to 200 dpi doubles the 400-pixel page to 800 pixels, and the watermark is
        ' added on top.
        CylaRix.specs(2, 0) = "200" : CylaRix.specs(2, 1) = "200" : CylaRix.specs(2, 2) = "False" : CylaRix.specs(2, 3) = "0"
        CylaRix.specs(10, 0) = "0" : CylaRix.specs(10, 1) = "0" : CylaRix.specs(10, 2) = "False" : CylaRix.specs(10, 3) = "DRAFT"
        Options.Choose(form, 2, 10)
        Dim source = IO.Path.Combine(folder, "g4.tif"), output = IO.Path.Combine(folder, "marked.tif")
        TiffFiles.Write(source, 1, 400, 300, 1, Function(p, x, y) Color.White)
        Assert.True(form.convert(source, output, "convert"))
        Dim page = TiffFiles.Read(output)(0)
        ' The output must come back as one-bit G4, 800 pixels wide, and more than 1000 dark pixels
        ' show that the watermark is still there.
        Assert.True(page.Compression = BitMiracle.LibTiff.Classic.Compression.CCITTFAX4 And page.Bits = 1 And page.Width = 800)
        Assert.Equal(200.0F, page.XResolution)
        Dim dark = DarkRows(page).Sum
        Assert.True(dark > 1000, dark & " dark pixels")
    End Sub
End Class
