' Stand-in for LEADTOOLS (not the real toolkit): loads, describes and saves images with
' System.Drawing, LibTiff.NET and Magick.NET, with only the members that the program calls.
Imports BitMiracle.LibTiff.Classic
Imports ImageMagick
Imports Leadtools

Namespace Leadtools.Codecs

    Public Enum CodecsSavePageMode
        Append
        Insert
        Replace
    End Enum

    Public Enum CodecsLoadByteOrder
        BgrOrGray = 3
    End Enum

    Public Class CodecsImageInfo
        Public Property TotalPages As Integer
        Public Property BitsPerPixel As Integer
        Public Property Format As RasterImageFormat
        Public Property Width As Integer
        Public Property Height As Integer
        Public Property XResolution As Integer
        Public Property YResolution As Integer
        Public Property SizeDisk As Long
    End Class

    Public Class CodecsJpegSaveOptions
        ''' <summary>2 to 255, lower is better.</summary>
        Public Property QualityFactor As Integer = 20
    End Class

    Public Class CodecsTiffSaveOptions
        Public Property UseTileSize As Boolean
        Public Property TileHeight As Integer
    End Class

    Public Class CodecsRawSaveOptions
        Public Property ReverseBits As Boolean
    End Class

    Public Class CodecsJpegOptions
        Public ReadOnly Property Save As New CodecsJpegSaveOptions
    End Class

    Public Class CodecsTiffOptions
        Public ReadOnly Property Save As New CodecsTiffSaveOptions
    End Class

    Public Class CodecsRawOptions
        Public ReadOnly Property Save As New CodecsRawSaveOptions
    End Class

    Public Class CodecsOptions
        Public ReadOnly Property Jpeg As New CodecsJpegOptions
        Public ReadOnly Property Tiff As New CodecsTiffOptions
        Public ReadOnly Property Raw As New CodecsRawOptions
    End Class

    Public Class RasterCodecs
        Implements IDisposable

        Public ReadOnly Property Options As New CodecsOptions

        ''' <summary>Also makes the GDI stand-in's functions reachable through gdi32.</summary>
        Public Shared Sub Startup()
            Gdi.Register()
        End Sub

        ''' <summary>
        ''' Shutdown and Dispose do nothing in this stub, whereas LEADTOOLS releases there what the
        ''' codecs set up and hold.
        ''' </summary>
        Public Shared Sub Shutdown()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Shared Function IsTiff(fileName As String) As Boolean
            Dim head(3) As Byte
            Using stream = File.OpenRead(fileName)
                stream.Read(head, 0, 4)
            End Using
            Return (head(0) = &H49 AndAlso head(1) = &H49 AndAlso head(2) = 42) OrElse (head(0) = &H4D AndAlso head(1) = &H4D AndAlso head(3) = 42)
        End Function

        Private Shared Function FormatOf(raw As ImageFormat) As RasterImageFormat
            If raw.Equals(ImageFormat.Png) Then Return RasterImageFormat.Png
            If raw.Equals(ImageFormat.Gif) Then Return RasterImageFormat.Gif
            If raw.Equals(ImageFormat.Jpeg) Then Return RasterImageFormat.Jpeg
            If raw.Equals(ImageFormat.Bmp) OrElse raw.Equals(ImageFormat.MemoryBmp) Then Return RasterImageFormat.Bmp
            If raw.Equals(ImageFormat.Icon) Then Return RasterImageFormat.WinIco
            Throw New NotSupportedException("Unknown image format")
        End Function

        Private Shared Function OpenTiff(fileName As String, mode As String) As Tiff
            Dim tif = Tiff.Open(fileName, mode)
            If tif Is Nothing Then Throw New IOException("Cannot open " & fileName)
            Return tif
        End Function

        Private Shared Function Field(tif As Tiff, tag As TiffTag, fallback As Integer) As Integer
            Dim value = tif.GetFieldDefaulted(tag)
            Return If(value Is Nothing, fallback, value(0).ToInt)
        End Function

        ''' <summary>The program's format code of the current TIFF page, from its compression and photometric tags.</summary>
        Private Shared Function TiffFormat(tif As Tiff) As RasterImageFormat
            Dim ycc = Field(tif, TiffTag.PHOTOMETRIC, 0) = Photometric.YCBCR
            Select Case CType(Field(tif, TiffTag.COMPRESSION, 1), Compression)
                Case Compression.LZW
                    Return If(ycc, RasterImageFormat.TifLzwYcc, RasterImageFormat.TifLzw)
                Case Compression.PACKBITS
                    Return If(ycc, RasterImageFormat.TifPackbitsYcc, RasterImageFormat.TifPackBits)
                Case Compression.CCITTRLE
                    Return RasterImageFormat.Ccitt
                Case Compression.CCITTFAX3
                    Return If((Field(tif, TiffTag.T4OPTIONS, 0) And Group3Opt.ENCODING2D) <> 0, RasterImageFormat.CcittGroup32Dim, RasterImageFormat.CcittGroup31Dim)
                Case Compression.CCITTFAX4
                    Return RasterImageFormat.CcittGroup4
                Case Compression.JPEG, Compression.OJPEG
                    If ycc Then
                        Dim sampling = tif.GetFieldDefaulted(TiffTag.YCBCRSUBSAMPLING)
                        Dim horizontal = sampling(0).ToInt, vertical = sampling(1).ToInt
                        If horizontal = 4 AndAlso vertical = 1 Then Return RasterImageFormat.TifJpeg411
                        If horizontal = 2 AndAlso vertical = 1 Then Return RasterImageFormat.TifJpeg422
                    End If
                    Return RasterImageFormat.TifJpeg
                Case Else
                    Return If(ycc, RasterImageFormat.TifYcc, RasterImageFormat.Tif)
            End Select
        End Function

        Private Shared Function Resolution(tif As Tiff, tag As TiffTag) As Single
            Dim value = tif.GetField(tag)
            If value Is Nothing Then Return 72
            Dim dpi = value(0).ToFloat
            If Field(tif, TiffTag.RESOLUTIONUNIT, 2) = ResUnit.CENTIMETER Then dpi *= 2.54F
            Return If(dpi > 0, dpi, 72)
        End Function

        ''' <summary>
        ''' Only a TIFF file reports its page count and the chosen page. Any other file gives one
        ''' page and its first image whatever pageNumber says, and it is decoded in full to read its
        ''' size and depth. LEADTOOLS counts an animated GIF's frames as pages.
        ''' </summary>
        Public Function GetInformation(fileName As String, totalPages As Boolean, Optional pageNumber As Integer = 1) As CodecsImageInfo
            Dim info As New CodecsImageInfo With {.SizeDisk = New FileInfo(fileName).Length, .TotalPages = 1}
            If IsTiff(fileName) Then
                Using tif = OpenTiff(fileName, "r")
                    If totalPages Then info.TotalPages = tif.NumberOfDirectories
                    If pageNumber < 1 OrElse Not tif.SetDirectory(CShort(pageNumber - 1)) Then Throw New ArgumentOutOfRangeException(NameOf(pageNumber))
                    info.Width = Field(tif, TiffTag.IMAGEWIDTH, 0)
                    info.Height = Field(tif, TiffTag.IMAGELENGTH, 0)
                    info.BitsPerPixel = Field(tif, TiffTag.BITSPERSAMPLE, 1) * Field(tif, TiffTag.SAMPLESPERPIXEL, 1)
                    info.XResolution = CInt(Math.Round(Resolution(tif, TiffTag.XRESOLUTION)))
                    info.YResolution = CInt(Math.Round(Resolution(tif, TiffTag.YRESOLUTION)))
                    info.Format = TiffFormat(tif)
                End Using
            Else
                Using image = Load(fileName)
                    info.Width = image.Width
                    info.Height = image.Height
                    info.BitsPerPixel = image.BitsPerPixel
                    info.XResolution = image.XResolution
                    info.YResolution = image.YResolution
                    info.Format = image.OriginalFormat
                End Using
            End If
            Return info
        End Function

        ''' <summary>Every page of the file.</summary>
        Public Function Load(fileName As String) As RasterImage
            Return Load(fileName, 0, CodecsLoadByteOrder.BgrOrGray, 1, -1)
        End Function

        ''' <summary>Pages firstPage to lastPage (1-based, -1 for the last); bitsPerPixel 0 keeps the stored depth.</summary>
        Public Function Load(fileName As String, bitsPerPixel As Integer, order As CodecsLoadByteOrder, firstPage As Integer, lastPage As Integer) As RasterImage
            Dim pages As New List(Of Bitmap)
            Dim format As RasterImageFormat
            If IsTiff(fileName) Then
                Using tif = OpenTiff(fileName, "r")
                    If lastPage = -1 Then lastPage = tif.NumberOfDirectories
                    For page = firstPage To lastPage
                        If page < 1 OrElse Not tif.SetDirectory(CShort(page - 1)) Then Throw New ArgumentOutOfRangeException(NameOf(lastPage))
                        If page = firstPage Then format = TiffFormat(tif)
                        pages.Add(ReadTiffPage(tif))
                    Next
                End Using
            Else
                Using stream As New MemoryStream(File.ReadAllBytes(fileName)), decoded As New Bitmap(stream)
                    format = FormatOf(decoded.RawFormat)
                    pages.Add(RasterImage.CopyOf(decoded))
                End Using
            End If
            ' Depth.Convert knows 1, 4, 8, 24 and 32 bits; any other request, 16 for example,
            ' yields 24 bits here, whereas LEADTOOLS keeps the requested depth.
            If bitsPerPixel > 0 Then pages = pages.ConvertAll(Function(page) Depth.Convert(page, bitsPerPixel))
            Return New RasterImage(pages, format)
        End Function

        Private Shared Function ReadTiffPage(tif As Tiff) As Bitmap
            Dim width = Field(tif, TiffTag.IMAGEWIDTH, 0), height = Field(tif, TiffTag.IMAGELENGTH, 0)
            Dim bits = Field(tif, TiffTag.BITSPERSAMPLE, 1), samples = Field(tif, TiffTag.SAMPLESPERPIXEL, 1)
            Dim photometric = CType(Field(tif, TiffTag.PHOTOMETRIC, 1), Photometric)
            Dim compression = CType(Field(tif, TiffTag.COMPRESSION, 1), Compression)
            Dim bmp As Bitmap
            Dim indexed = samples = 1 AndAlso (bits = 1 OrElse bits = 4 OrElse bits = 8) AndAlso
                (photometric = Photometric.MINISWHITE OrElse photometric = Photometric.MINISBLACK OrElse photometric = Photometric.PALETTE) AndAlso
                compression <> Compression.JPEG AndAlso compression <> Compression.OJPEG
            If indexed Then
                bmp = New Bitmap(width, height, If(bits = 1, PixelFormat.Format1bppIndexed, If(bits = 4, PixelFormat.Format4bppIndexed, PixelFormat.Format8bppIndexed)))
                Dim palette = bmp.Palette
                Dim count = 1 << bits
                If photometric = Photometric.PALETTE Then
                    Dim map = tif.GetField(TiffTag.COLORMAP)
                    Dim red = map(0).ToShortArray, green = map(1).ToShortArray, blue = map(2).ToShortArray
                    For i = 0 To count - 1
                        palette.Entries(i) = Color.FromArgb((red(i) >> 8) And &HFF, (green(i) >> 8) And &HFF, (blue(i) >> 8) And &HFF)
                    Next
                Else
                    For i = 0 To count - 1
                        Dim level = i * 255 \ (count - 1)
                        If photometric = Photometric.MINISWHITE Then level = 255 - level
                        palette.Entries(i) = Color.FromArgb(level, level, level)
                    Next
                End If
                bmp.Palette = palette
                Dim pixels As New PixelBuffer(bmp)
                Dim line(tif.ScanlineSize - 1) As Byte
                For y = 0 To height - 1
                    tif.ReadScanline(line, y)
                    Buffer.BlockCopy(line, 0, pixels.Data, y * pixels.Stride, Math.Min(line.Length, pixels.Stride))
                Next
                pixels.Commit()
            Else
                Dim raster(width * height - 1) As Integer
                If Not tif.ReadRGBAImageOriented(width, height, raster, BitMiracle.LibTiff.Classic.Orientation.TOPLEFT) Then Throw New IOException("Cannot read the TIFF page")
                bmp = New Bitmap(width, height, PixelFormat.Format24bppRgb)
                Dim pixels As New PixelBuffer(bmp)
                For y = 0 To height - 1
                    For x = 0 To width - 1
                        Dim abgr = raster(y * width + x)
                        pixels.SetValue(x, y, ((abgr And &HFF) << 16) Or (abgr And &HFF00) Or ((abgr >> 16) And &HFF))
                    Next
                Next
                pixels.Commit()
            End If
            bmp.SetResolution(Resolution(tif, TiffTag.XRESOLUTION), Resolution(tif, TiffTag.YRESOLUTION))
            Return bmp
        End Function

        ''' <summary>Writes into a stream at offset; the stream is left at offset for the reader that follows.</summary>
        Public Sub Save(image As RasterImage, stream As Stream, offset As Long, format As RasterImageFormat, bitsPerPixel As Integer)
            stream.Position = offset
            Using page = Depth.Convert(image.Bitmap, bitsPerPixel)
                ' A Bmp request is written as PNG bytes, not the BMP that LEADTOOLS writes, so a
                ' reader that expects a BMP header finds a PNG signature instead.
                SaveSinglePage(page, stream, If(format = RasterImageFormat.Bmp, RasterImageFormat.Png, format))
            End Using
            stream.Position = offset
        End Sub

        ''' <summary>
        ''' A PNG with the page's resolution in a pHYs chunk, which libgdiplus does not write but reads.
        ''' The program reads a Bmp stream straight back with New Bitmap, and libgdiplus reads no
        ''' resolution from a BMP, so such a stream is written this way too.
        ''' </summary>
        Private Shared Sub WritePngWithResolution(page As Bitmap, stream As Stream)
            Dim png As Byte()
            Using buffer As New MemoryStream
                page.Save(buffer, ImageFormat.Png)
                png = buffer.ToArray
            End Using
            If page.HorizontalResolution <= 0 Then
                stream.Write(png, 0, png.Length)
                Return
            End If
            Dim chunk As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("pHYs"))
            For Each dpi In {page.HorizontalResolution, page.VerticalResolution}
                chunk.AddRange(BigEndian(CUInt(Math.Round(dpi / 0.0254))))
            Next
            chunk.Add(1)
            Dim afterHeader = 33
            stream.Write(png, 0, afterHeader)
            stream.Write(BigEndian(9), 0, 4)
            stream.Write(chunk.ToArray, 0, chunk.Count)
            stream.Write(BigEndian(Crc32(chunk)), 0, 4)
            stream.Write(png, afterHeader, png.Length - afterHeader)
        End Sub

        Private Shared Function BigEndian(value As UInteger) As Byte()
            Return {CByte(value >> 24), CByte((value >> 16) And &HFF), CByte((value >> 8) And &HFF), CByte(value And &HFF)}
        End Function

        Private Shared Function Crc32(bytes As IEnumerable(Of Byte)) As UInteger
            Dim crc = &HFFFFFFFFUI
            For Each b In bytes
                crc = crc Xor b
                For k = 1 To 8
                    crc = If((crc And 1UI) = 1UI, &HEDB88320UI Xor (crc >> 1), crc >> 1)
                Next
            Next
            Return Not crc
        End Function

        ''' <summary>
        ''' Saves pages firstPage to lastPage (-1 for the last). TIFF codes hold several pages:
        ''' Append and Insert add pages at the end of the file, Replace starts a new file.
        ''' </summary>
        Public Sub Save(image As RasterImage, fileName As String, format As RasterImageFormat, bitsPerPixel As Integer, firstPage As Integer, lastPage As Integer, firstSavePageNumber As Integer, pageMode As CodecsSavePageMode)
            ' firstSavePageNumber is never read, so pages cannot be inserted before, or replaced
            ' at, a given page as LEADTOOLS does.
            Dim shownPage = image.Page
            Try
                If lastPage = -1 Then lastPage = Integer.MaxValue
                Dim page = firstPage
                Do
                    image.Page = page
                    If TiffCompression(format) >= 0 Then
                        Dim append = pageMode <> CodecsSavePageMode.Replace OrElse page > firstPage
                        SaveTiffPage(image.Bitmap, fileName, format, bitsPerPixel, append AndAlso File.Exists(fileName))
                    Else
                        If page > firstPage Then Throw New NotSupportedException(format.ToString & " holds one page only")
                        Using converted = Depth.Convert(image.Bitmap, bitsPerPixel), stream As New MemoryStream
                            SaveSinglePage(converted, stream, format)
                            File.WriteAllBytes(fileName, stream.ToArray)
                        End Using
                    End If
                    page += 1
                Loop While page <= lastPage AndAlso page <= image.PageCount
            Finally
                image.Page = shownPage
            End Try
        End Sub

        ''' <summary>libgdiplus writes no resolution into a PNG or JPEG and 96 dpi into a BMP: the page's own goes in.</summary>
        Private Sub SaveSinglePage(page As Bitmap, stream As Stream, format As RasterImageFormat)
            If format = RasterImageFormat.Png Then
                WritePngWithResolution(page, stream)
                Return
            End If
            Dim magick = MagickFormatOf(format)
            If magick <> MagickFormat.Unknown Then
                WriteWithMagick(page, stream, format, magick)
                Return
            End If
            Dim bytes As Byte()
            Using buffer As New MemoryStream
                Select Case format
                    Case RasterImageFormat.Bmp
                        page.Save(buffer, ImageFormat.Bmp)
                    Case RasterImageFormat.Gif
                        page.Save(buffer, ImageFormat.Gif)
                    ' Jpeg411 and Jpeg422 are written like Jpeg, with the encoder's own
                    ' subsampling, not the subsampling the code names.
                    Case RasterImageFormat.Jpeg, RasterImageFormat.Jpeg411, RasterImageFormat.Jpeg422
                        Dim encoder = Array.Find(ImageCodecInfo.GetImageEncoders, Function(codec) codec.FormatID = ImageFormat.Jpeg.Guid)
                        Using parameters As New EncoderParameters(1), colour = Depth.Convert(page, 24)
                            parameters.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(JpegQuality))
                            colour.Save(buffer, encoder, parameters)
                        End Using
                    Case Else
                        Throw New NotSupportedException("Cannot write format " & format.ToString)
                End Select
                bytes = buffer.ToArray
            End Using
            Dim x = CInt(Math.Round(page.HorizontalResolution)), y = CInt(Math.Round(page.VerticalResolution))
            If format = RasterImageFormat.Bmp AndAlso x > 0 Then
                ' BITMAPINFOHEADER pixels per metre, little-endian, at 38 and 42.
                BitConverter.GetBytes(CInt(Math.Round(x / 0.0254))).CopyTo(bytes, 38)
                BitConverter.GetBytes(CInt(Math.Round(y / 0.0254))).CopyTo(bytes, 42)
            ElseIf format <> RasterImageFormat.Gif AndAlso x > 0 AndAlso bytes(3) = &HE0 Then
                ' JFIF header: units 1 (dots per inch) at 13, then X and Y density, big-endian.
                bytes(13) = 1
                Array.Copy(BigEndian(CUInt(x)), 2, bytes, 14, 2)
                Array.Copy(BigEndian(CUInt(y)), 2, bytes, 16, 2)
            End If
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>The Magick.NET format of a code that libgdiplus cannot write, or Unknown.</summary>
        Private Shared Function MagickFormatOf(format As RasterImageFormat) As MagickFormat
            Select Case format
                Case RasterImageFormat.Pcx
                    Return MagickFormat.Pcx
                Case RasterImageFormat.Tga
                    Return MagickFormat.Tga
                Case RasterImageFormat.BmpRle
                    Return MagickFormat.Bmp3
                Case RasterImageFormat.Os2
                    Return MagickFormat.Bmp2
                Case RasterImageFormat.WinIco
                    Return MagickFormat.Ico
                Case RasterImageFormat.WinCur
                    Return MagickFormat.Cur
                Case RasterImageFormat.FaxG31Dim
                    Return MagickFormat.Fax
                Case RasterImageFormat.FaxG4
                    Return MagickFormat.Group4
                Case RasterImageFormat.Cals
                    Return MagickFormat.Cals
                ' The Exif codes come out as ordinary JPEG files, whatever subsampling the code
                ' names, whereas LEADTOOLS writes them as Exif files with that subsampling.
                Case RasterImageFormat.Exif, RasterImageFormat.ExifYcc, RasterImageFormat.ExifJpeg422, RasterImageFormat.ExifJpeg411
                    Return MagickFormat.Jpeg
                Case Else
                    Return MagickFormat.Unknown
            End Select
        End Function

        Private Declare Function dlopen Lib "libdl.so.2" (fileName As String, flags As Integer) As IntPtr

        ''' <summary>
        ''' Magick.NET's native library for Linux holds its own GLib, and libgdiplus has already put
        ''' the system's GLib in the process; loaded first with RTLD_NOW Or RTLD_DEEPBIND, it binds
        ''' to its own copy, and Magick.NET's later load of the same file gets this handle.
        ''' </summary>
        Private Shared ReadOnly MagickLoaded As Boolean = Environment.OSVersion.Platform <> PlatformID.Unix OrElse
            dlopen(Path.Combine(Path.GetDirectoryName(GetType(RasterCodecs).Assembly.Location), "libMagick.Native-Q8-" & If(RuntimeInformation.ProcessArchitecture = Architecture.Arm64, "arm64", "x64") & ".dll.so"), 2 Or 8) <> IntPtr.Zero

        ''' <summary>Hands the page's pixels and resolution to Magick.NET, which writes the format.</summary>
        Private Sub WriteWithMagick(page As Bitmap, stream As Stream, format As RasterImageFormat, magick As MagickFormat)
            If Not MagickLoaded Then Throw New NotSupportedException("Cannot load Magick.NET for format " & format.ToString)
            ' An icon's directory holds each side in one byte; Magick.NET writes larger pages with a wrong size.
            If (magick = MagickFormat.Ico OrElse magick = MagickFormat.Cur) AndAlso (page.Width > 256 OrElse page.Height > 256) Then Throw New NotSupportedException(format.ToString & " takes up to 256 x 256 pixels")
            Using png As New MemoryStream
                WritePngWithResolution(page, png)
                png.Position = 0
                Using image As New MagickImage(png)
                    ' CALS takes its density from the settings, the other formats from the image.
                    image.Density = New Density(page.HorizontalResolution, page.VerticalResolution, DensityUnit.PixelsPerInch)
                    image.Settings.Density = image.Density
                    If format = RasterImageFormat.BmpRle Then image.Settings.Compression = CompressionMethod.RLE
                    If magick = MagickFormat.Jpeg Then image.Quality = CUInt(JpegQuality)
                    Dim bytes = image.ToByteArray(magick)
                    If magick = MagickFormat.Cur Then
                        ' Magick.NET writes a cursor as an icon: resource type 2 and a hotspot at 0,0 in place of the planes and bit count.
                        bytes(2) = 2
                        Array.Clear(bytes, 10, 4)
                    End If
                    stream.Write(bytes, 0, bytes.Length)
                End Using
            End Using
        End Sub

        ''' <summary>QualityFactor 2 (best) to 255 as a quality of 100 down to 1.</summary>
        Private ReadOnly Property JpegQuality As Integer
            Get
                Return Math.Max(1, Math.Min(100, CInt((255 - Options.Jpeg.Save.QualityFactor) / 2.55)))
            End Get
        End Property

        ''' <summary>The TIFF compression of a multi-page code, or -1 for a single-page format.</summary>
        Private Shared Function TiffCompression(format As RasterImageFormat) As Compression
            Select Case format
                Case RasterImageFormat.Tif, RasterImageFormat.TifYcc
                    Return Compression.NONE
                Case RasterImageFormat.TifLzw, RasterImageFormat.TifLzwYcc
                    Return Compression.LZW
                Case RasterImageFormat.TifPackBits, RasterImageFormat.TifPackbitsYcc
                    Return Compression.PACKBITS
                Case RasterImageFormat.TifJpeg, RasterImageFormat.TifJpeg411, RasterImageFormat.TifJpeg422
                    Return Compression.JPEG
                Case RasterImageFormat.Ccitt
                    Return Compression.CCITTRLE
                Case RasterImageFormat.CcittGroup31Dim, RasterImageFormat.CcittGroup32Dim
                    Return Compression.CCITTFAX3
                Case RasterImageFormat.CcittGroup4
                    Return Compression.CCITTFAX4
                Case Else
                    Return CType(-1, Compression)
            End Select
        End Function

        ''' <summary>A colour level 0-255 as a TIFF colour map entry 0-65535.</summary>
        Private Shared Function Word(level As Byte) As Short
            Return BitConverter.ToInt16(BitConverter.GetBytes(CUShort(level * 257)), 0)
        End Function

        Private Sub SaveTiffPage(source As Bitmap, fileName As String, format As RasterImageFormat, bitsPerPixel As Integer, append As Boolean)
            Dim compression = TiffCompression(format)
            Dim ccitt = compression = Compression.CCITTRLE OrElse compression = Compression.CCITTFAX3 OrElse compression = Compression.CCITTFAX4
            Dim jpeg = compression = Compression.JPEG
            Dim ycc = format = RasterImageFormat.TifYcc OrElse format = RasterImageFormat.TifLzwYcc OrElse format = RasterImageFormat.TifPackbitsYcc
            If bitsPerPixel = 0 Then bitsPerPixel = Math.Min(Image.GetPixelFormatSize(source.PixelFormat), 24)
            If jpeg OrElse ycc Then bitsPerPixel = 24
            If ccitt AndAlso bitsPerPixel <> 1 Then Throw New NotSupportedException(format.ToString & " takes 1-bit images only")
            Using page = Depth.Convert(source, bitsPerPixel), tif = OpenTiff(fileName, If(append, "a", "w"))
                Dim pixels As New PixelBuffer(page)
                Dim width = page.Width, height = page.Height
                tif.SetField(TiffTag.IMAGEWIDTH, width)
                tif.SetField(TiffTag.IMAGELENGTH, height)
                tif.SetField(TiffTag.COMPRESSION, compression)
                tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                ' The toolkit's resolution is a whole number; the in-memory PNG's dots per metre are not.
                tif.SetField(TiffTag.XRESOLUTION, CSng(Math.Round(page.HorizontalResolution)))
                tif.SetField(TiffTag.YRESOLUTION, CSng(Math.Round(page.VerticalResolution)))
                tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                If format = RasterImageFormat.CcittGroup32Dim Then tif.SetField(TiffTag.T4OPTIONS, Group3Opt.ENCODING2D)
                If Options.Raw.Save.ReverseBits Then tif.SetField(TiffTag.FILLORDER, FillOrder.LSB2MSB)
                Dim rows = height
                ' UseTileSize gives strips of TileHeight rows here, not the tiled TIFF that
                ' LEADTOOLS writes.
                If Options.Tiff.Save.UseTileSize Then rows = Math.Max(1, Options.Tiff.Save.TileHeight)
                If jpeg Then rows = Math.Max(16, rows - rows Mod 16)
                tif.SetField(TiffTag.ROWSPERSTRIP, Math.Min(rows, height))

                Dim line As Byte()
                Dim invert = False
                If bitsPerPixel <= 8 Then
                    Dim grey = Depth.IsGrey(pixels.Palette)
                    Dim whiteFirst = pixels.Palette(0).GetBrightness > 0.5
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
                    tif.SetField(TiffTag.BITSPERSAMPLE, bitsPerPixel)
                    If bitsPerPixel = 1 Then
                        ' Fax codes are written white-is-zero, as fax readers expect.
                        invert = ccitt AndAlso Not whiteFirst
                        tif.SetField(TiffTag.PHOTOMETRIC, If(whiteFirst OrElse ccitt, Photometric.MINISWHITE, Photometric.MINISBLACK))
                    ElseIf grey AndAlso Not whiteFirst Then
                        tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISBLACK)
                    Else
                        Dim count = 1 << bitsPerPixel
                        Dim red(count - 1) As Short, green(count - 1) As Short, blue(count - 1) As Short
                        For i = 0 To Math.Min(count, pixels.Palette.Length) - 1
                            red(i) = Word(pixels.Palette(i).R)
                            green(i) = Word(pixels.Palette(i).G)
                            blue(i) = Word(pixels.Palette(i).B)
                        Next
                        tif.SetField(TiffTag.PHOTOMETRIC, Photometric.PALETTE)
                        tif.SetField(TiffTag.COLORMAP, red, green, blue)
                    End If
                    line = New Byte((width * bitsPerPixel + 7) \ 8 - 1) {}
                Else
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, 3)
                    tif.SetField(TiffTag.BITSPERSAMPLE, 8)
                    If jpeg Then
                        tif.SetField(TiffTag.JPEGQUALITY, JpegQuality)
                        If format = RasterImageFormat.TifJpeg Then
                            tif.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB)
                        Else
                            tif.SetField(TiffTag.PHOTOMETRIC, Photometric.YCBCR)
                            tif.SetField(TiffTag.YCBCRSUBSAMPLING, If(format = RasterImageFormat.TifJpeg411, 4, 2), 1)
                            tif.SetField(TiffTag.JPEGCOLORMODE, JpegColorMode.RGB)
                        End If
                    ElseIf ycc Then
                        tif.SetField(TiffTag.PHOTOMETRIC, Photometric.YCBCR)
                        tif.SetField(TiffTag.YCBCRSUBSAMPLING, 1, 1)
                        tif.SetField(TiffTag.REFERENCEBLACKWHITE, New Single() {0, 255, 128, 255, 128, 255})
                    Else
                        tif.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB)
                    End If
                    line = New Byte(width * 3 - 1) {}
                End If

                For y = 0 To height - 1
                    If bitsPerPixel <= 8 Then
                        Buffer.BlockCopy(pixels.Data, y * pixels.Stride, line, 0, line.Length)
                        If invert Then
                            For i = 0 To line.Length - 1
                                line(i) = Not line(i)
                            Next
                        End If
                    Else
                        For x = 0 To width - 1
                            Dim rgb = pixels.GetValue(x, y)
                            Dim r = (rgb >> 16) And &HFF, g = (rgb >> 8) And &HFF, b = rgb And &HFF
                            If ycc Then
                                Dim luma = 0.299 * r + 0.587 * g + 0.114 * b
                                line(x * 3) = CByte(Math.Round(luma))
                                line(x * 3 + 1) = CByte(Math.Max(0, Math.Min(255, Math.Round((b - luma) / 1.772 + 128))))
                                line(x * 3 + 2) = CByte(Math.Max(0, Math.Min(255, Math.Round((r - luma) / 1.402 + 128))))
                            Else
                                line(x * 3) = CByte(r) : line(x * 3 + 1) = CByte(g) : line(x * 3 + 2) = CByte(b)
                            End If
                        Next
                    End If
                    If Not tif.WriteScanline(line, y) Then Throw New IOException("Cannot write " & fileName)
                Next
                tif.WriteDirectory()
            End Using
        End Sub
    End Class

End Namespace
