Imports BitMiracle.LibTiff.Classic

''' <summary>Writes test TIFFs and reads output pages with LibTiff, independently of the program.</summary>
Public Module TiffFiles
    ''' <summary>A TIFF of the given pages (24-bit RGB, or 1-bit white-is-zero), each width x height at 100 dpi, drawn by draw(page, x, y).</summary>
    Public Sub Write(path As String, pages As Integer, width As Integer, height As Integer, bits As Integer, draw As Func(Of Integer, Integer, Integer, Color))
        Using tif = Tiff.Open(path, "w")
            For page = 0 To pages - 1
                tif.SetField(TiffTag.IMAGEWIDTH, width)
                tif.SetField(TiffTag.IMAGELENGTH, height)
                ' One-bit pages use a single 1-bit sample with white as zero and G4 compression;
                ' any other bits value writes three 8-bit RGB samples uncompressed.
                tif.SetField(TiffTag.SAMPLESPERPIXEL, If(bits = 1, 1, 3))
                tif.SetField(TiffTag.BITSPERSAMPLE, If(bits = 1, 1, 8))
                tif.SetField(TiffTag.PHOTOMETRIC, If(bits = 1, Photometric.MINISWHITE, Photometric.RGB))
                tif.SetField(TiffTag.COMPRESSION, If(bits = 1, Compression.CCITTFAX4, Compression.NONE))
                tif.SetField(TiffTag.XRESOLUTION, 100.0F)
                tif.SetField(TiffTag.YRESOLUTION, 100.0F)
                tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                ' One strip holds the whole page, so each page is written as a single block of
                ' rows.
                tif.SetField(TiffTag.ROWSPERSTRIP, height)
                tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                For y = 0 To height - 1
                    ' A one-bit row packs eight pixels per byte, rounded up, so 400 pixels take 50
                    ' bytes and 401 take 51; an RGB row takes three bytes per pixel.
                    Dim line(If(bits = 1, (width + 7) \ 8, width * 3) - 1) As Byte
                    For x = 0 To width - 1
                        Dim c = draw(page, x, y)
                        If bits = 1 Then
                            ' Dark colours set their bit, most significant bit first: x 10 sets
                            ' mask &H20 in byte 1, which MINISWHITE shows as black.
                            If c.GetBrightness < 0.5 Then line(x \ 8) = line(x \ 8) Or CByte(&H80 >> (x Mod 8))
                        Else
                            line(x * 3) = c.R : line(x * 3 + 1) = c.G : line(x * 3 + 2) = c.B
                        End If
                    Next
                    tif.WriteScanline(line, y)
                Next
                ' WriteDirectory closes the current page, so the tags set on the next pass start a
                ' new page.
                tif.WriteDirectory()
            Next
        End Using
    End Sub

    Public Class Page
        ''' <summary>
        ''' Bits multiplies bits per sample by samples per pixel, giving 1 for one-bit pages and 24
        ''' for RGB pages.
        ''' </summary>
        Public Width, Height, Bits As Integer
        Public Compression As Compression
        Public FillOrder, RowsPerStrip As Integer
        Public XResolution As Single
        Public Pixels As Integer()

        Public Function GetColor(x As Integer, y As Integer) As Color
            ' Pixels hold packed RGBA values with red in the low byte, then green and blue; alpha
            ' is not used.
            Dim abgr = Pixels(y * Width + x)
            Return Color.FromArgb(abgr And &HFF, (abgr >> 8) And &HFF, (abgr >> 16) And &HFF)
        End Function

        Public Function IsDark(x As Integer, y As Integer) As Boolean
            ' The 0.5 brightness cut matches Write, so a pixel written dark reads back dark.
            Return GetColor(x, y).GetBrightness < 0.5
        End Function
    End Class

    Public Function Read(path As String) As List(Of Page)
        Dim pages As New List(Of Page)
        Using tif = Tiff.Open(path, "r")
            ' Each page is read before ReadDirectory moves to the next, so every page in the file
            ' is read once.
            Do
                Dim p As New Page With {
                    .Width = tif.GetField(TiffTag.IMAGEWIDTH)(0).ToInt, .Height = tif.GetField(TiffTag.IMAGELENGTH)(0).ToInt,
                    .Bits = tif.GetFieldDefaulted(TiffTag.BITSPERSAMPLE)(0).ToInt * tif.GetFieldDefaulted(TiffTag.SAMPLESPERPIXEL)(0).ToInt,
                    .Compression = CType(tif.GetField(TiffTag.COMPRESSION)(0).ToInt, Compression),
                    .FillOrder = tif.GetFieldDefaulted(TiffTag.FILLORDER)(0).ToInt, .RowsPerStrip = tif.GetFieldDefaulted(TiffTag.ROWSPERSTRIP)(0).ToInt,
                    .XResolution = tif.GetField(TiffTag.XRESOLUTION)(0).ToFloat}
                ' TOPLEFT orientation makes index y * Width + x count from the top row down, as
                ' GetColor expects.
                ReDim p.Pixels(p.Width * p.Height - 1)
                tif.ReadRGBAImageOriented(p.Width, p.Height, p.Pixels, Orientation.TOPLEFT)
                pages.Add(p)
            Loop While tif.ReadDirectory
        End Using
        Return pages
    End Function

    Public Function NewFolder() As String
        ' A GUID in N format gives each call its own folder under the temp path.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath, "cylarix-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
