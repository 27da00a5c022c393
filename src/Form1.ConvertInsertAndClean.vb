' Composites pictures onto the current page image2 and prepares it for blank-page checks. An
' insert picture is placed with sizes and offsets from specs(8,*), either drawn with GDI+ onto a
' copy held in bmp or blitted straight into image2. A watermark is sized and placed from
' specs(10,*), and convert_clean whites out everything outside the specs(3,*) margins.
' convert_detectblank samples bmp, so bmp must be filled first, and convert_despeckle replaces bmp
' with its cleaned bitmap when every check passes. The String functions return "" on success and a
' message on failure, and they share the form fields image2, bmp, g, specs, cm and arr.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Security.Permissions

Imports Leadtools
Imports Leadtools.Codecs

Imports O2S.Components.PDF4NET.PDFFile
Imports O2S.Components.PDF4NET.Graphics.Fonts
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.PDFDoc
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.Graphics.Shading
Imports O2S.Components.PDF4NET.Graphics.Patterns
Imports O2S.Components.PDF4NET.Actions
Imports System.Net.Mail

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region "private functions"

#Region "format"

    ''' <summary>
    ''' Picks one of two paths: a StretchBlt into image2 for 1-bit pages with no transparency
    ''' options, or GDI+ drawing onto bmp, a 24-bit copy of image2, with image2 itself left as it
    ''' was. Returns "" when there is no insertbmp.
    ''' </summary>
    Function convert_insertimage() As String

        Try

            If insertbmp Is Nothing Then Return ""

            Dim xres As Integer = image2.XResolution
            Dim yres As Integer = image2.YResolution

            Dim bits_pic As Integer = 0

            ' bits_pic is 1 for a 1bpp insert and 8 for a 4bpp or 8bpp indexed insert. It is also
            ' 8 when specs(8,4) is set, and 24 otherwise.
            If insertbmp.PixelFormat.Equals(Imaging.PixelFormat.Format1bppIndexed) Then bits_pic = 1 Else If insertbmp.PixelFormat.Equals(Imaging.PixelFormat.Format8bppIndexed) Then bits_pic = 8 Else If insertbmp.PixelFormat.Equals(PixelFormat.Format4bppIndexed) Then bits_pic = 8 Else _
            If specs(8, 4) Then bits_pic = 8 Else bits_pic = 24
            ' bits_min is a running maximum kept in a field; if it already holds 1 and this insert
            ' gives 24, it becomes 24 and the API path below is skipped.
            bits_min = Math.Max(bits_min, bits_pic)

            '1.3.18 API BW
            If image2.BitsPerPixel = 1 And Val(specs(8, 5)) = 0 And specs(8, 6) = False And bits_min = 1 Then
                ' The direct path runs only when the page is 1-bit, specs(8,5) is zero, specs(8,6)
                ' is off and bits_min is still 1. Both branches of the next line return result
                ' unchanged, so the GDI+ code never runs here and bmp is not rebuilt.
                result = convert_insertimageAPI(insertbmp)
                If result <> "" Then Return result Else Return ""
                '1.3.18 API BW
            End If


            ' The previous page copy is released before bmp is replaced, so each call leaves
            ' exactly one current bmp.
            If Not bmp Is Nothing Then
                bmp.Dispose()
                bmp = Nothing
            End If

            ' Graphics.FromImage cannot draw on indexed formats, so pages below 24 bits are saved
            ' as a 24-bit BMP and loaded into a GDI+ bitmap. The stream stays open for the
            ' bitmap's lifetime, as GDI+ may read from it later.
            If image2.BitsPerPixel < 24 Then

                Dim codecs As New RasterCodecs
                Dim ms As New MemoryStream
                codecs.Save(image2, ms, 0, RasterImageFormat.Bmp, 24)
                codecs.Dispose()
                bmp = New Bitmap(ms)
                ' Lets pending window messages be processed after the conversion.
                System.Windows.Forms.Application.DoEvents()
            Else
                ' Pages of 24 bits or more convert directly to a GDI+ image that Graphics can draw
                ' on.
                bmp = image2.ConvertToGdiPlusImage

            End If

            ' g is a form field; it is disposed both after drawing and in the Catch block.
            g = Graphics.FromImage(bmp)

            ' A below-24-bit insert is copied into a new non-indexed Bitmap. The resolution is
            ' saved and reapplied so the physical size computed below does not change.
            If Bitmap.GetPixelFormatSize(insertbmp.PixelFormat) < 24 Then

                Dim xres_bmp As Integer = insertbmp.HorizontalResolution
                Dim yres_bmp As Integer = insertbmp.VerticalResolution

                insertbmp = New Bitmap(insertbmp)

                insertbmp.SetResolution(xres_bmp, yres_bmp)

            End If

            ' With specs(8,6) set, white pixels of the insert become transparent so the page shows
            ' through. The resolution is restored again because the sizing below divides by it.
            If specs(8, 6) Then
                Dim xres_bmp As Integer = insertbmp.HorizontalResolution
                Dim yres_bmp As Integer = insertbmp.VerticalResolution

                insertbmp.MakeTransparent(Color.White)



                insertbmp.SetResolution(xres_bmp, yres_bmp)


            End If

            Dim newinsertwidth As Integer
            Dim newinsertheight As Integer

            ' Keeps the insert's physical size at the page resolution, for example 600 px at 300
            ' dpi placed on a 200 dpi page gives 600 / 300 * 200 = 400 px.
            newinsertwidth = (insertbmp.Width / insertbmp.HorizontalResolution) * xres
            newinsertheight = (insertbmp.Height / insertbmp.VerticalResolution) * yres

            ' specs(8,2) and specs(8,3) are width and height, divided by cm and multiplied by dpi.
            ' When both are set the aspect ratio is ignored; when only one is set the other
            ' follows from scale_image.
            If Val(specs(8, 2)) > 0 Or Val(specs(8, 3)) > 0 Then

                ' The ratio is taken before either size is overwritten, so it reflects the natural
                ' size. A 400×200 insert given a width of 600 px gets a height of 600 / 2 = 300
                ' px.
                Dim scale_image As Single = newinsertwidth / newinsertheight

                If Val(specs(8, 2)) > 0 And Val(specs(8, 3)) > 0 Then

                    newinsertwidth = Val(specs(8, 2)) * xres / cm
                    newinsertheight = Val(specs(8, 3)) * yres / cm

                ElseIf Val(specs(8, 2)) > 0 Then

                    newinsertwidth = Val(specs(8, 2)) * xres / cm
                    newinsertheight = newinsertwidth / scale_image

                ElseIf Val(specs(8, 3)) > 0 Then

                    newinsertheight = Val(specs(8, 3)) * yres / cm
                    newinsertwidth = newinsertheight * scale_image

                End If

            End If

            ' Offsets come from specs(8,0) and specs(8,1). A negative offset counts from the right
            ' or bottom edge: with a page width of 2480, an insert width of 400 and posx -100,
            ' posx becomes 2480 - 400 - 100 = 1980, leaving the insert 100 px from the right edge.
            Dim posx As Integer = Val(specs(8, 0)) * xres / cm
            Dim posy As Integer = Val(specs(8, 1)) * yres / cm

            If posx < 0 Then posx = bmp.Width - newinsertwidth + posx
            If posy < 0 Then posy = bmp.Height - newinsertheight + posy

            Dim destR As Rectangle = New Rectangle(posx, posy, newinsertwidth, newinsertheight)
            Dim srcR As Rectangle = New Rectangle(0, 0, insertbmp.Width, insertbmp.Height)

            '1.3.17
            If Val(specs(8, 5)) > 0 Then

                '1.3.8. Transparent insert picture in A4
                Dim factor As Single = 255.0F
                Dim factor_str As String = specs(8, 5)
                ' specs(8,5) values "1" to "6" map to alpha factors 0.8, 0.67, 0.5, 0.33, 0.2 and
                ' 0.1. Any other positive value keeps the initial factor.
                If factor_str = "1" Then factor = 0.8F Else If factor_str = "2" Then factor = 0.67F Else If factor_str = "3" Then factor = 0.5F _
                Else If factor_str = "4" Then factor = 0.33F Else If factor_str = "5" Then factor = 0.2F _
                Else If factor_str = "6" Then factor = 0.1F
                '1.3.8. Transparent insert picture in A4

                Dim matrixItems As Single()() = _
                  {New Single() {1, 0, 0, 0, 0}, _
                   New Single() {0, 1, 0, 0, 0}, _
                   New Single() {0, 0, 1, 0, 0}, _
                   New Single() {0, 0, 0, factor, 0}, _
                   New Single() {0, 0, 0, 0, 1}}

                'https://msdn.microsoft.com/en-us/library/system.drawing.imaging.colormatrix(v=vs.110).aspx

                Dim alphaMatrix As New ColorMatrix(matrixItems)

                ' The matrix is the identity except for the alpha row, so each source pixel's
                ' alpha is multiplied by factor while its RGB stays the same.
                Dim imageAtt As New ImageAttributes()
                imageAtt.SetColorMatrix(alphaMatrix, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

                ' This overload takes the source rectangle as separate values so the
                ' ImageAttributes can be passed with it.
                g.DrawImage(insertbmp, destR, srcR.X, srcR.Y, srcR.Width, srcR.Height, GraphicsUnit.Pixel, imageAtt)

            Else
                ' Scales the whole insert from srcR into destR with no alpha change.
                g.DrawImage(insertbmp, destR, srcR, GraphicsUnit.Pixel)

            End If

            ' Only the Graphics is released; bmp keeps the composited page for the later steps.
            If Not g Is Nothing Then
                g.Dispose()

            End If

            Return ""

        Catch ex As Exception

            If Not g Is Nothing Then
                g.Dispose()

            End If

            ' bmp may already have been replaced by the time this is returned.
            Return "Error with image insert"

        End Try

    End Function

    ''' <summary>
    ''' The parameter shadows the insertbmp field. Sizing and positioning follow
    ''' convert_insertimage, but the result is stretched straight into image2's pixels through
    ''' device contexts.
    ''' </summary>
    Function convert_insertimageAPI(ByVal insertbmp As Bitmap) As String

        Try

            If insertbmp Is Nothing Then Return ""

            Dim xres As Integer = image2.XResolution
            Dim yres As Integer = image2.YResolution

            Dim newinsertwidth As Integer
            Dim newinsertheight As Integer

            ' Converts pixels to page pixels through physical inches, as in convert_insertimage.
            newinsertwidth = (insertbmp.Width / insertbmp.HorizontalResolution) * xres
            newinsertheight = (insertbmp.Height / insertbmp.VerticalResolution) * yres

            '1.3.8. Format and options of inserted picture
            If Val(specs(8, 2)) > 0 Or Val(specs(8, 3)) > 0 Then

                Dim scale_image As Single = newinsertwidth / newinsertheight

                If Val(specs(8, 2)) > 0 And Val(specs(8, 3)) > 0 Then

                    newinsertwidth = Val(specs(8, 2)) * xres / cm
                    newinsertheight = Val(specs(8, 3)) * yres / cm

                ElseIf Val(specs(8, 2)) > 0 Then

                    newinsertwidth = Val(specs(8, 2)) * xres / cm
                    newinsertheight = newinsertwidth / scale_image

                ElseIf Val(specs(8, 3)) > 0 Then

                    newinsertheight = Val(specs(8, 3)) * yres / cm
                    newinsertwidth = newinsertheight * scale_image

                End If

            End If
            '1.3.8. Format and options of inserted picture

            Dim posx As Integer = Val(specs(8, 0)) * xres / cm
            Dim posy As Integer = Val(specs(8, 1)) * yres / cm

            ' Negative offsets count from image2's edges here, because image2 is the drawing
            ' target.
            If posx < 0 Then posx = image2.Width - newinsertwidth + posx
            If posy < 0 Then posy = image2.Height - newinsertheight + posy

            Leadtools.Codecs.RasterCodecs.Startup()
            Dim codecs1 As New RasterCodecs
            Dim image1 As RasterImage = codecs1.Load(dummyfile)
            image1.Dispose()

            ' The image loaded from dummyfile is disposed at once, and image1 is rebuilt from the
            ' insert so it can supply a source DC.
            image1 = New RasterImage(insertbmp)

            ' Both DCs are created only after image1 exists, and both are deleted after the blit.
            ' SRCCOPY overwrites the destination rectangle with the scaled insert, and the return
            ' code is not checked.
            Dim dc1 As IntPtr = image2.CreateLeadDC()
            Dim dc2 As IntPtr = image1.CreateLeadDC()

            'SRCCOPY
            Dim code As Integer = StretchBlt(dc1, posx, posy, newinsertwidth, newinsertheight, dc2, 0, 0, insertbmp.Width, insertbmp.Height, SRCCOPY)

            RasterImage.DeleteLeadDC(dc1)
            RasterImage.DeleteLeadDC(dc2)

            image1.Dispose()
            codecs1.Dispose()
            ' Shutdown pairs with the Startup call above.
            RasterCodecs.Shutdown()

            Return ""

        Catch ex As Exception

            Return "Error insert image"

        End Try

    End Function

    ''' <summary>
    ''' Centres the watermark horizontally and picks the vertical place from specs(10,0). SRCPAINT
    ''' ORs its pixel bits into image2. Unlike the insert functions, a missing bitmap is reported as
    ''' an error.
    ''' </summary>
    Function convert_insertwatermarkAPI() As String

        Try

            If watermarkbmp Is Nothing Then Return "Error Insert Watermark"

            Dim xres As Integer = image2.XResolution
            Dim yres As Integer = image2.YResolution

            Dim newinsertwidth As Integer
            Dim newinsertheight As Integer
            Dim dimms As Single

            ' The physical size is scaled by 0.72, for example 1000 px at 100 dpi on a 300 dpi
            ' page gives 10 * 300 * 0.72 = 2160 px before dimms is applied.
            newinsertwidth = (watermarkbmp.Width / watermarkbmp.HorizontalResolution) * xres * 0.72

            ' specs(10,1) above 1 enlarges the watermark by 1.2; otherwise it is shrunk by 0.8.
            If Val(specs(10, 1)) > 1 Then dimms = 1.2 Else dimms = 0.8

            ' A watermark wider than 95% of the page replaces that factor with one that fits it
            ' exactly. On a page 2480 wide, a width of 2400 exceeds 2356, so dimms becomes 2480 /
            ' 2400 and the width becomes 2480. The height uses the same dimms, which keeps the
            ' aspect ratio.
            If newinsertwidth > image2.Width * 0.95 Then dimms = image2.Width / newinsertwidth

            newinsertwidth *= dimms

            newinsertheight = (watermarkbmp.Height / watermarkbmp.VerticalResolution) * yres * 0.72 * dimms

            Dim posx As Integer = (image2.Width - newinsertwidth) / 2
            Dim posy As Integer

            ' With 3000 px of free height, case 0 gives 1500, case 1 gives 750 and case 2 gives
            ' 2000. Other values leave posy at 0, and a non-numeric value throws and is caught.
            Select Case CInt(specs(10, 0))

                Case 0
                    posy = (image2.Height - newinsertheight) / 2

                Case 1
                    posy = (image2.Height - newinsertheight) / 4

                Case 2
                    posy = (image2.Height - newinsertheight) / 1.5

            End Select

            Leadtools.Codecs.RasterCodecs.Startup()
            Dim codecs1 As New RasterCodecs
            Dim image1 As RasterImage = codecs1.Load(dummyfile)
            image1.Dispose()

            image1 = New RasterImage(watermarkbmp)

            Dim dc1 As IntPtr = image2.CreateLeadDC()
            Dim dc2 As IntPtr = image1.CreateLeadDC()

            'SRCPAINT
            Dim code As Integer = StretchBlt(dc1, posx, posy, newinsertwidth, newinsertheight, dc2, 0, 0, watermarkbmp.Width, watermarkbmp.Height, SRCPAINT)

            RasterImage.DeleteLeadDC(dc1)
            RasterImage.DeleteLeadDC(dc2)

            image1.Dispose()
            codecs1.Dispose()
            RasterCodecs.Shutdown()

            Return ""

        Catch ex As Exception

            Return "Error Insert Watermark"

        End Try

    End Function

#End Region 'format

#Region "ocr"

    ''' <summary>
    ''' Keeps only the rectangle inside the specs(3,*) margins (left, top, right, bottom) and whites
    ''' out the rest of image2. Pages with a depth other than 1, 4, 8 or 24 and above are left
    ''' unchanged and still return "".
    ''' </summary>
    Function convert_clean() As String

        Try

            Dim w As Integer = image2.Width
            Dim h As Integer = image2.Height
            Dim xres As Integer = image2.XResolution
            Dim yres As Integer = image2.YResolution

            Dim leftpos As Integer = (Val(specs(3, 0)) * xres / cm)
            Dim toppos As Integer = (Val(specs(3, 1)) * yres / cm)

            Dim rightpos As Integer = (Val(specs(3, 2)) * xres / cm)

            Dim bottompos As Integer = (Val(specs(3, 3)) * yres / cm)

            ' Right and bottom margins are measured inward from the edge: width 2480 with a 100 px
            ' right margin gives rightpos 2380.
            If rightpos = 0 Then rightpos = image2.Width Else rightpos = image2.Width - rightpos
            If bottompos = 0 Then bottompos = image2.Height Else bottompos = image2.Height - bottompos

            Dim bits_pic As Integer = image2.BitsPerPixel
            If bits_pic = 1 Or bits_pic >= 24 Then

                dc = image2.CreateLeadDC()

                ' The clone keeps the original pixels, because the first blit below wipes image2
                ' and the kept rectangle is then copied back from the clone.
                Dim detectimg As RasterImage = image2.Clone

                '1.3.20
                Dim forma As Integer = detectimg.OriginalFormat
                Dim dc_detect As IntPtr = detectimg.CreateLeadDC

                ' For 1-bit pages other than LZW TIFF, XOR with an identical copy sets every bit
                ' to zero; other pages are painted white. The SRCCOPY then restores the area from
                ' leftpos,toppos with size rightpos - leftpos by bottompos - toppos.
                If bits_pic = 1 And forma <> RasterImageFormat.TifLzw Then
                    'SRCINVERT
                    result = BitBlt(dc, 0, 0, detectimg.Width, detectimg.Height, dc_detect, 0, 0, SRCINVERT)
                Else
                    'WHITENESS
                    result = BitBlt(dc, 0, 0, detectimg.Width, detectimg.Height, dc_detect, 0, 0, WHITENESS)

                End If

                'SRCCOPY
                result = BitBlt(dc, leftpos, toppos, rightpos - leftpos, bottompos - toppos, dc_detect, leftpos, toppos, SRCCOPY)

                ' dc is a form field; both DCs must be deleted before the clone is disposed.
                RasterImage.DeleteLeadDC(dc)
                RasterImage.DeleteLeadDC(dc_detect)
                detectimg.Dispose()
                detectimg = Nothing

            ElseIf bits_pic = 4 Or bits_pic = 8 Then

                ' 4-bit and 8-bit pages are rebuilt as a blank 24-bit image, so after cleaning
                ' image2 has 24 bits per pixel.
                Dim bmp2 As Bitmap = Nothing
                bmp2 = New Bitmap(image2.Width, image2.Height, PixelFormat.Format24bppRgb)

                Dim image_to_convert As RasterImage = image2.Clone

                '1.3.20
                Dim dc_image_to_convert As IntPtr = image_to_convert.CreateLeadDC

                ' The source DC is taken from the clone before image2 is disposed, so the original
                ' pixels stay reachable.
                image2.Dispose()
                image2 = Nothing
                image2 = New RasterImage(bmp2)

                ' The new image is built from a bare bitmap, so the original resolution is set on
                ' it explicitly.
                image2.XResolution = xres
                image2.YResolution = yres

                ' WHITENESS ignores its source, so the page paints itself white, and then the
                ' margin rectangle is copied in from the clone.
                dc = image2.CreateLeadDC


                'WHITENESS
                result = BitBlt(dc, 0, 0, bmp2.Width, bmp2.Height, dc, 0, 0, WHITENESS)

                'SRCCOPY
                result = BitBlt(dc, leftpos, toppos, rightpos - leftpos, bottompos - toppos, dc_image_to_convert, leftpos, toppos, SRCCOPY)

                RasterImage.DeleteLeadDC(dc)
                RasterImage.DeleteLeadDC(dc_image_to_convert)

                image_to_convert.Dispose()
                image_to_convert = Nothing
                ' bmp2 is disposed only after image2 has been built from it.
                bmp2.Dispose()
                bmp2 = Nothing

            End If

            Return ""

        Catch ex As Exception

            Return "Error with image cleanup"

        End Try

    End Function 'convert_clean()

    ''' <summary>
    ''' Samples bmp on a grid inside a border and counts dark pixels. It returns False as soon as
    ''' the count passes the noise threshold, and True if the scan ends first. A failed LockBits or
    ''' any exception also gives False.
    ''' </summary>
    Function convert_detectblank() As Boolean

        ' Threshold from specs(0,5): 0 gives 50, 1 gives 100, 2 gives 200, 3 gives 300 and 4 gives
        ' 400; any other value keeps 100.
        Dim noise As Integer = 100

        'ORIGINAL USER SETTING IS OPTIMIZED FOR 300dpi
        Select Case specs(0, 5)

            Case 0 'disabled (do not use)
                noise = 50

            Case 1 'low = 1 dot at 300dpi (default setting)
                noise = 100

            Case 2 'medium = 2 dot at 300dpi
                noise = 200

            Case 3 'high = 3 dot at 300dpi
                noise = 300

            Case 4 'very high = 4 dot at 300dpi
                noise = 400

        End Select

        Dim blank As Boolean
        Dim quality As Integer = 3

        Dim bpp As Integer = Bitmap.GetPixelFormatSize(bmp.PixelFormat)

        Dim dttime As DateTime = DateTime.Now
        Dim brightness As Single = 0
        Dim noisecount As Integer = 0

        Dim bmpData As BitmapData

        Try
            ' The bits are locked read-only in their native format, and every exit after this
            ' point unlocks them.
            bmpData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.[ReadOnly], bmp.PixelFormat)

        Catch ex As Exception

            Return False

        End Try


        Dim p As Integer
        Dim bytesPerPixel As Integer = 4

        If bpp = 32 Then bytesPerPixel = 4 Else If bpp = 24 Then bytesPerPixel = 3

        Try

            Dim dch As Integer = bmp.HorizontalResolution
            Dim dcv As Integer = bmp.VerticalResolution

            ' Edge border = dpi / 10 * 3, so at 300 dpi the outer 90 px on each side are skipped.
            Dim stepx As Integer = dch / 10 * quality
            Dim stepy As Integer = dcv / 10 * quality

            ' Sampling step = (dpi - 49) / 100, rounded and at least 1, so 300 dpi samples every
            ' 3rd pixel and 200 dpi every 2nd.
            Dim stepx2 As Integer = Math.Max((dch - 49) / 100, 1)
            Dim stepy2 As Integer = Math.Max((dcv - 49) / 100, 1)

            Dim c As Color

            For y As Integer = stepy To bmp.Height - stepy Step stepy2
                For x As Integer = stepx To bmp.Width - stepx Step stepx2

                    ' Packed formats hold 8 / bpp pixels in a byte.
                    p = y * bmpData.Stride + If(bpp < 24, x * bpp \ 8, x * bytesPerPixel)

                    ' For 24-bit pixels the fourth byte read lands in the alpha position, which
                    ' GetBrightness ignores. 8-bit pixels are looked up in the palette, and 1-bit
                    ' pixels are tested bit by bit below.
                    c = Color.FromArgb(Marshal.ReadInt32(bmpData.Scan0, p + 0))
                    If bpp = 8 Then c = bmp.Palette.Entries(Marshal.ReadByte(bmpData.Scan0, p))

                    Dim coloralfa As Integer = c.ToArgb

                    If bpp = 1 Then

                        ' Bits are packed most significant first, so for x = 10 the mask is &H20;
                        ' a clear bit counts as noise.
                        If (Marshal.ReadByte(bmpData.Scan0, p) And (&H80 >> (x Mod 8))) = 0 Then
                            noisecount = noisecount + 1

                        End If

                    Else
                        brightness = c.GetBrightness

                        ' A sampled pixel darker than 0.9 HSL brightness counts as noise.
                        If brightness < 0.9 Then
                            noisecount = noisecount + 1

                        End If

                    End If

                    If noisecount > noise Then
                        bmp.UnlockBits(bmpData)
                        Return False

                    End If

                Next 'x
            Next 'y

            bmp.UnlockBits(bmpData)
            Return True

        Catch ex As Exception
            bmp.UnlockBits(bmpData)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Copies bmpdespeck into a fresh bitmap, marks its non-white pixels in arr and clears the
    ''' first row and column. It then runs up to four iterate passes at grid offsets; only if every
    ''' pass returns True is bmp replaced with a clone of the cleaned bitmap.
    ''' </summary>
    Function convert_despeckle() As String

        Dim res_x As Integer = (bmpdespeck.HorizontalResolution)
        Dim res_y As Integer = (bmpdespeck.VerticalResolution)

        ' The copy's resolution is reapplied because the step sizes below are derived from it.
        Dim bmp_new As Bitmap = bmpdespeck.Clone
        bmpdespeck = New Bitmap(bmp_new)
        bmpdespeck.SetResolution(res_x, res_y)

        bmp_new.Dispose()
        bmp_new = Nothing

        Dim bpp As Integer = Bitmap.GetPixelFormatSize(bmpdespeck.PixelFormat)

        Dim p As Integer

        Dim brightness As Single = 0

        Dim bmpData As BitmapData

        Try
            bmpData = bmpdespeck.LockBits(New Rectangle(0, 0, bmpdespeck.Width, bmpdespeck.Height), System.Drawing.Imaging.ImageLockMode.[ReadOnly], bmpdespeck.PixelFormat)

        Catch ex As Exception

            Return "error"

        End Try

        Dim bytesPerPixel As Integer = 4

        If bpp = 32 Then bytesPerPixel = 4 Else If bpp = 24 Then bytesPerPixel = 3

        Try

            ' The last rows are not scanned: at 300 dpi the loop stops at Height - 3. arr entries
            ' are only set to 1 here, so arr must cover Width by Height and must not hold stale
            ' 1s.
            For y As Integer = 0 To bmpdespeck.Height - res_y / 100 Step 1
                For x As Integer = 0 To bmpdespeck.Width - 1 Step 1

                    p = (y) * bmpData.Stride + x * bytesPerPixel

                    Dim c As Color = Color.FromArgb(Marshal.ReadInt32(bmpData.Scan0, p + 0))
                    Dim coloralfa As Integer = c.ToArgb

                    ' -1 is opaque white (&HFFFFFFFF); any other pixel is marked.
                    If coloralfa <> -1 Then arr(x, y) = 1

                Next 'x
            Next 'y

            System.Windows.Forms.Application.DoEvents()

            ' The bits are unlocked before the SetPixel calls below. Marked pixels in the first
            ' column and row are cleared in both arr and the bitmap.
            bmpdespeck.UnlockBits(bmpData)

            'First column and first row
            For y As Integer = 0 To bmpdespeck.Height - 1 Step 1

                If arr(0, y) = 1 Then

                    arr(0, y) = 0
                    bmpdespeck.SetPixel(0, y, Color.White)

                End If

            Next 'y

            For x As Integer = 0 To bmpdespeck.Width - 1 Step 1

                If arr(x, 0) = 1 Then

                    arr(x, 0) = 0
                    bmpdespeck.SetPixel(x, 0, Color.White)

                End If

            Next 'x

            Dim stepx As Integer = 1

            Dim stepy As Integer = 1
            Dim blank As Boolean = False

            ' quality is the dpi divided by 100 and rounded, so 300 dpi gives 3: an 18 px step and
            ' passes at offsets (0,0), (0,6), (6,0) and (6,6), each run only if the one before
            ' returned True. A quality outside 1 to 4 leaves blank False and bmp untouched.
            Dim quality As Integer = res_x / 100

            If quality = 1 Then ' 3/2.54 = 1.17052

                stepx = res_x * 3 / 100
                stepy = res_y * 3 / 100

                blank = iterate(stepx, stepy, 0, 0)

                If blank Then

                    blank = iterate(stepx, stepy, 0, 2)

                    If blank Then

                        blank = iterate(stepx, stepy, 2, 0)

                        If blank Then blank = iterate(stepx, stepy, 2, 2)

                    End If

                End If

            ElseIf quality = 2 Then ' 4/2.54 = 1.57480

                stepx = res_x * 4 / 100
                stepy = res_y * 4 / 100

                blank = iterate(stepx, stepy, 0, 0)

                If blank Then

                    blank = iterate(stepx, stepy, 0, 4)

                    If blank Then

                        blank = iterate(stepx, stepy, 4, 0)

                        If blank Then blank = iterate(stepx, stepy, 4, 4)

                    End If

                End If

            ElseIf quality = 3 Then ' 6/2.54 = 2.36220

                stepx = res_x * 6 / 100
                stepy = res_y * 6 / 100

                blank = iterate(stepx, stepy, 0, 0)

                If blank Then

                    blank = iterate(stepx, stepy, 0, 6)

                    If blank Then

                        blank = iterate(stepx, stepy, 6, 0)

                        If blank Then blank = iterate(stepx, stepy, 6, 6)

                    End If

                End If

            ElseIf quality = 4 Then ' 8/2.54 = 2.94878

                stepx = res_x * 8 / 100
                stepy = res_y * 8 / 100

                blank = iterate(stepx, stepy, 0, 0)

                If blank Then

                    blank = iterate(stepx, stepy, 0, 8)

                    If blank Then

                        blank = iterate(stepx, stepy, 8, 0)

                        If blank Then
                            blank = iterate(stepx, stepy, 8, 8)

                        End If

                    End If

                End If

            End If

            ' bmp is replaced only when every pass returned True.
            If blank Then

                If Not bmp Is Nothing Then
                    bmp.Dispose()
                    bmp = Nothing
                End If

                bmp = bmpdespeck.Clone

            End If

            bmpdespeck.Dispose()
            bmpdespeck = Nothing

            Return ""

        Catch ex As Exception

            ' The unlock may fail if the bits were already unlocked, so that failure is ignored.
            Try
                bmpdespeck.UnlockBits(bmpData)

            Catch ex2 As Exception

            End Try

            Return "error"

        End Try

    End Function

#End Region 'ocr

#End Region 'private functions

End Class
