<Collection("Main window")>
Public Class OptionTests
    Private ReadOnly form As CylaRix.Form1
    Private ReadOnly folder As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        form = main.Form
        main.Reset()
    End Sub

    Private Function Convert(bits As Integer, draw As Func(Of Integer, Integer, Integer, Color)) As TiffFiles.Page
        Dim source = IO.Path.Combine(folder, "in.tif"), output = IO.Path.Combine(folder, "out.tif")
        TiffFiles.Write(source, 1, 400, 300, bits, draw)
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        Assert.True(form.convert(source, output, "convert"))
        Return TiffFiles.Read(output)(0)
    End Function

    <Fact>
    Public Sub CropKeepsTheChosenAreaOfAOneBitPage()
        Dim unit = Options.PerUnit(100)
        CylaRix.specs(4, 0) = CStr(100 / unit) : CylaRix.specs(4, 1) = CStr(50 / unit)
        CylaRix.specs(4, 2) = CStr(200 / unit) : CylaRix.specs(4, 3) = CStr(100 / unit)
        CylaRix.specs(4, 4) = "False"
        Options.Choose(form, 4)
        Dim page = Convert(1, Function(p, x, y) If(x >= 100 And x < 110, Color.Black, Color.White))
        Assert.True(Math.Abs(page.Width - 200) <= 1 And Math.Abs(page.Height - 100) <= 1, page.Width & "x" & page.Height)
        Assert.True(page.IsDark(5, 50) And Not page.IsDark(50, 50))
    End Sub

    <Fact>
    Public Sub BlackAnnotationIsDrawnThroughTextOutWithItsPlaceholders()
        CylaRix.specs(9, 0) = "3"
        CylaRix.specs(9, 3) = "DejaVu Sans" : CylaRix.specs(9, 4) = "20" : CylaRix.specs(9, 5) = "0"
        CylaRix.specs(9, 6) = CStr(Color.Black.ToArgb) : CylaRix.specs(9, 7) = "0"
        CylaRix.specs(9, 9) = "Page [p] of [pp]"
        Options.Choose(form, 9)
        Dim page = Convert(1, Function(p, x, y) Color.White)
        Dim dark = 0
        For y = 0 To 100
            For x = 0 To page.Width - 1
                If page.IsDark(x, y) Then dark += 1
            Next
        Next
        Assert.True(dark > 100, "text drawn at the top centre")
        Assert.False(page.IsDark(200, 250))
    End Sub

    <Fact>
    Public Sub QuarterTurnSwapsTheSidesOfThePage()
        CylaRix.specs(1, 0) = "1"
        Options.Choose(form, 1)
        Dim page = Convert(1, Function(p, x, y) If(x < 20, Color.Black, Color.White))
        Assert.True(page.Width = 300 And page.Height = 400, page.Width & "x" & page.Height)
        Assert.True(page.IsDark(150, 390) Xor page.IsDark(150, 5))
    End Sub
End Class
