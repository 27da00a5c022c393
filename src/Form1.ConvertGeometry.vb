' Applies geometric and pixel conversions to the shared working image image2: resolution change,
' resize, canvas enlargement, inversion, shift, crop, and rotation or mirroring. Numeric settings
' come from rows of the specs table. Most methods follow one pattern: clone image2, dispose it,
' and wrap a new blank Bitmap of the target size in a fresh RasterImage assigned back to image2.
' Pixels are then copied from the clone with BitBlt or StretchBlt through LEAD device contexts, or
' with GDI+ DrawImage. Each method returns an empty string on success and a fixed message when an
' exception is caught, and resolution values are set again on the new image by hand.
Imports Leadtools
Imports Leadtools.Codecs


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Convert functions"
    ''' <summary>
    ''' Changes the image's dpi from specs row 2 and, depending on flags, resamples the pixels so
    ''' the physical size stays the same, or rounds the size down to a multiple of 8.
    ''' </summary>
    Public Function convert_Resolution() As String
        '*******************************************************************************************
        Try
            Dim H_org, W_org, dpi_x_org, dpi_y_org As Integer
            dpi_x_org = image2.XResolution
            dpi_y_org = image2.YResolution

            Dim dpi_x As Integer = dpi_x_org
            Dim dpi_y As Integer = dpi_y_org

            ' Val gives 0 for empty or non-numeric text, so only a positive entry overrides the
            ' current dpi; otherwise the original value is kept.
            If Val(specs(2, 0)) > 0 Then dpi_x = CInt(Val(specs(2, 0)))
            If Val(specs(2, 1)) > 0 Then dpi_y = CInt(Val(specs(2, 1)))

            ' Nothing to do when neither dpi changes and the multiple-of-8 flag in specs(2, 2) is
            ' off, so the image is left untouched.
            If dpi_x = dpi_x_org And dpi_y = dpi_y_org And specs(2, 2) = False Then Return ""

            W_org = image2.Width
            H_org = image2.Height

            ' Pixels are rebuilt when specs(2, 3) is 0 (resample with the dpi change) or rounding
            ' to 8 is requested; in any other case only the stored resolution changes, in the Else
            ' branch.
            If specs(2, 3) = 0 Or CBool(specs(2, 2)) Then

                'neue breite
                If specs(2, 3) = 0 Then
                    ' Scales the pixel count by the dpi ratio, e.g. width 1000 at 300 dpi changed
                    ' to 200 dpi gives CInt(1000 * 200 / 300) = 667.
                    If dpi_x <> dpi_x_org Then W_org = CInt((W_org * dpi_x) / dpi_x_org)

                    'neue Höhe
                    If dpi_y <> dpi_y_org Then H_org = CInt((H_org * dpi_y) / dpi_y_org)
                End If

                If CBool(specs(2, 2)) Then
                    ' Drops the remainder so both sides are multiples of 8, e.g. 667 becomes 667 -
                    ' 3 = 664; this runs after resampling and works on the resampled size.
                    W_org = W_org - (W_org Mod 8)
                    H_org = H_org - (H_org Mod 8)
                End If

                ' The clone must exist before image2 is disposed, because its device context is
                ' the source for the stretch below.
                Dim h1 As RasterImage = image2.Clone
                Dim dc1 As IntPtr = h1.CreateLeadDC

                ' The target here is always 24 bpp, so a 1 bpp or palette image comes out as RGB
                ' after this path.
                Dim resizedBitmap As New Bitmap(W_org, H_org, Imaging.PixelFormat.Format24bppRgb)

                image2.Dispose()
                image2 = Nothing
                image2 = New RasterImage(resizedBitmap)

                Application.DoEvents()

                resizedBitmap.Dispose()
                resizedBitmap = Nothing

                image2.XResolution = dpi_x
                image2.YResolution = dpi_y
                dc = image2.CreateLeadDC

                result = BitBlt(dc, 0, 0, h1.Width, h1.Height, dc1, 0, 0, SRCINVERT)
                ' Scales the whole clone into the new W_org x H_org area; the size change happens
                ' in this step, not in the RasterImage.
                result = StretchBlt(dc, 0, 0, W_org, H_org, dc1, 0, 0, h1.Width, h1.Height, SRCCOPY)

                ' Both device contexts are released before the clone is disposed, because dc1
                ' belongs to h1.
                RasterImage.DeleteLeadDC(dc)
                RasterImage.DeleteLeadDC(dc1)

                image2.XResolution = dpi_x
                image2.YResolution = dpi_y
                h1.Dispose()
                h1 = Nothing
            Else
                image2.XResolution = dpi_x
                image2.YResolution = dpi_y
            End If
            Return ""
        Catch ex As Exception
            Return "Error with resolution"
        End Try
    End Function
    ''' <summary>
    ''' Resizes image2 from specs row 6, with a unit type, optional aspect lock, optional rounding
    ''' to 8, and an optional mode that keeps the canvas size and draws the scaled image inside it.
    ''' </summary>
    Public Function convert_Resize() As String
        '*******************************************************************************************
        Try
            Dim W, H, dpi_x_org, dpi_y_org As Integer
            W = image2.Width
            H = image2.Height
            dpi_x_org = image2.XResolution
            dpi_y_org = image2.YResolution

            Dim W_neu As Integer = W
            Dim H_neu As Integer = H

            Dim w_cm, h_cm As Single
            ' specs(6, 2) picks how the two entered values are read: 0 absolute via dpi, 1 pixels,
            ' 2 percent, 3 added to the current size; any other value leaves the size unchanged.
            Dim typ As Integer = specs(6, 2)
            w_cm = Val(specs(6, 0))
            h_cm = Val(specs(6, 1))

            'neue breite
            Select Case typ
                Case 0 'cm 
                    ' A positive value is turned into pixels with the image's current dpi divided
                    ' by cm; zero or negative keeps that side as it is.
                    If w_cm > 0 Then W_neu = CInt(w_cm * dpi_x_org / cm)
                    If h_cm > 0 Then H_neu = CInt(h_cm * dpi_y_org / cm)
                Case 1 'pixel
                    If w_cm > 0 Then W_neu = CInt(w_cm)
                    If h_cm > 0 Then H_neu = CInt(h_cm)
                Case 2 '%
                    ' Percent of the current size, e.g. 50 on a width of 1000 gives 500.
                    If w_cm > 0 Then W_neu = CInt(w_cm * W / 100)
                    If h_cm > 0 Then H_neu = CInt(h_cm * H / 100)
                Case 3 'additional cm
                    ' Adds the converted amount to the existing width or height instead of
                    ' replacing it.
                    If w_cm > 0 Then W_neu = CInt(W + w_cm * dpi_x_org / cm)
                    If h_cm > 0 Then H_neu = CInt(H + h_cm * dpi_y_org / cm)
            End Select

            ' With the aspect flag on and only one side entered, the other side follows the
            ' original ratio, e.g. 1000 x 600 with new width 500 gives height CInt(600 / 1000 *
            ' 500) = 300. If both or neither are entered, nothing changes here.
            If CBool(specs(6, 6)) Then
                If w_cm <> 0 And h_cm = 0 Then
                    H_neu = CInt(H / W * W_neu)
                ElseIf h_cm <> 0 And w_cm = 0 Then
                    W_neu = CInt(W / H * H_neu)
                End If
            End If

            ' Rounding to a multiple of 8 applies only when f_status(2) is set as well as the
            ' rounding flag in specs(2, 2).
            If f_status(2) Then
                If CBool(specs(2, 2)) Then
                    W_neu = W_neu - (W_neu Mod 8)
                    H_neu = H_neu - (H_neu Mod 8)
                End If
            End If

            Dim bpp As Integer
            ' In canvas mode the output keeps the image's current size (rounded to 8 if requested)
            ' and the scaled picture is drawn into it on white; otherwise the output is exactly
            ' W_neu x H_neu.
            If CBool(specs(6, 4)) Then

                bpp = image2.BitsPerPixel
                Dim Wcanvas_total, Hcanvas_total As Integer
                Wcanvas_total = image2.Width
                Hcanvas_total = image2.Height

                If CBool(specs(2, 2)) Then
                    Wcanvas_total = Wcanvas_total - (Wcanvas_total Mod 8)
                    Hcanvas_total = Hcanvas_total - (Hcanvas_total Mod 8)
                End If

                Dim resizedBitmap As Bitmap
                ' 1 bpp images stay 1 bpp indexed; every other depth becomes 24 bpp RGB.
                If bpp = 1 Then
                    resizedBitmap = New Bitmap(Wcanvas_total, Hcanvas_total, Imaging.PixelFormat.Format1bppIndexed)
                Else
                    resizedBitmap = New Bitmap(Wcanvas_total, Hcanvas_total, Imaging.PixelFormat.Format24bppRgb)
                End If

                Dim Xpos_w As Integer = 0
                Dim Ypos_h As Integer = 0

                ' Centers the scaled picture, e.g. width 1000 scaled to 500 gives an offset of
                ' 250. When the scaled picture is larger, the offset is negative and the edges are
                ' clipped.
                If CBool(specs(6, 5)) Then
                    Xpos_w = CInt((image2.Width - W_neu) / 2)
                    Ypos_h = CInt((image2.Height - H_neu) / 2)
                End If

                ' GDI+ cannot create a Graphics on an indexed pixel format, so the 1 bpp path uses
                ' GDI blits on LEAD device contexts instead of DrawImage.
                If bpp = 1 Then
                    Dim h1 As RasterImage = image2.Clone
                    Dim dc1 As IntPtr = h1.CreateLeadDC

                    image2.Dispose()
                    image2 = Nothing
                    image2 = New RasterImage(resizedBitmap)

                    Application.DoEvents()

                    resizedBitmap.Dispose()
                    resizedBitmap = Nothing

                    image2.XResolution = dpi_x_org
                    image2.YResolution = dpi_y_org
                    dc = image2.CreateLeadDC

                    ' WHITENESS fills the new canvas white before the scaled copy is stretched
                    ' onto it at the centering offset.
                    result = BitBlt(dc, 0, 0, h1.Width, h1.Height, dc, 0, 0, WHITENESS)
                    result = StretchBlt(dc, Xpos_w, Ypos_h, W_neu, H_neu, dc1, 0, 0, h1.Width, h1.Height, SRCCOPY)

                    RasterImage.DeleteLeadDC(dc)
                    RasterImage.DeleteLeadDC(dc1)

                    h1.Dispose()
                    h1 = Nothing
                Else
                    ' Non-1 bpp images are converted to a GDI+ bitmap and drawn scaled into the
                    ' white-cleared canvas; the source rectangle covers the whole image.
                    Dim bmp1 As Bitmap = image2.ConvertToGdiPlusImage
                    Dim gr As Graphics = Graphics.FromImage(resizedBitmap)
                    gr.Clear(Color.White)
                    Dim r1 As Rectangle = New Rectangle(Xpos_w, Ypos_h, W_neu, H_neu)
                    Dim r2 As Rectangle = New Rectangle(0, 0, bmp1.Width, bmp1.Height)
                    gr.DrawImage(bmp1, r1, r2, GraphicsUnit.Pixel)

                    image2.Dispose()
                    image2 = Nothing
                    image2 = New RasterImage(resizedBitmap)

                    Application.DoEvents()

                    ' The new image gets the original dpi back, so only the pixel size changes,
                    ' not the stated resolution.
                    image2.XResolution = dpi_x_org
                    image2.YResolution = dpi_y_org
                    resizedBitmap.Dispose()
                    resizedBitmap = Nothing
                    bmp1.Dispose()
                    bmp1 = Nothing
                    gr.Dispose()
                End If

            Else
                ' Plain resize: the new bitmap is exactly the target size and the whole source is
                ' scaled to fill it.
                bpp = image2.BitsPerPixel
                Dim resizedBitmap As Bitmap
                If bpp = 1 Then
                    resizedBitmap = New Bitmap(W_neu, H_neu, Imaging.PixelFormat.Format1bppIndexed)
                Else
                    resizedBitmap = New Bitmap(W_neu, H_neu, Imaging.PixelFormat.Format24bppRgb)
                End If

                If bpp = 1 Then
                    Dim h1 As RasterImage = image2.Clone
                    Dim dc1 As IntPtr = h1.CreateLeadDC

                    image2.Dispose()
                    image2 = Nothing
                    image2 = New RasterImage(resizedBitmap)

                    Application.DoEvents()

                    resizedBitmap.Dispose()
                    resizedBitmap = Nothing

                    image2.XResolution = dpi_x_org
                    image2.YResolution = dpi_y_org
                    dc = image2.CreateLeadDC

                    result = BitBlt(dc, 0, 0, h1.Width, h1.Height, dc1, 0, 0, SRCINVERT)
                    result = StretchBlt(dc, 0, 0, W_neu, H_neu, dc1, 0, 0, h1.Width, h1.Height, SRCCOPY)

                    RasterImage.DeleteLeadDC(dc)
                    RasterImage.DeleteLeadDC(dc1)

                    h1.Dispose()
                    h1 = Nothing
                Else
                    Dim bmp1 As Bitmap = image2.ConvertToGdiPlusImage
                    Dim gr As Graphics = Graphics.FromImage(resizedBitmap)
                    gr.Clear(Color.White)
                    ' Destination covers the entire new bitmap, so the picture is stretched to
                    ' W_neu x H_neu without keeping proportions unless the aspect lock above
                    ' adjusted them.
                    Dim r1 As Rectangle = New Rectangle(0, 0, W_neu, H_neu)
                    Dim r2 As Rectangle = New Rectangle(0, 0, bmp1.Width, bmp1.Height)
                    gr.DrawImage(bmp1, r1, r2, GraphicsUnit.Pixel)

                    image2.Dispose()
                    image2 = Nothing
                    image2 = New RasterImage(resizedBitmap)

                    Application.DoEvents()

                    image2.XResolution = dpi_x_org
                    image2.YResolution = dpi_y_org
                    resizedBitmap.Dispose()
                    resizedBitmap = Nothing
                    bmp1.Dispose()
                    bmp1 = Nothing
                    gr.Dispose()
                End If
            End If
            Return ""
        Catch ex As Exception
            Return "Error with image resize"
        End Try
    End Function
    ''' <summary>
    ''' Changes the canvas size from specs row 7 while keeping the image at its pixel size, placing
    ''' it at an anchor point on a white background.
    ''' </summary>
    Public Function convert_Canvas() As String
        '*******************************************************************************************
        Try
            Dim W_img, H_img, dpi_x, dpi_y, bpp As Integer
            W_img = image2.Width
            H_img = image2.Height
            Dim W_canvas As Integer = W_img
            Dim H_canvas As Integer = H_img
            dpi_x = image2.XResolution
            dpi_y = image2.YResolution

            Dim w_cm, h_cm As Single

            w_cm = Val(specs(7, 0))
            h_cm = Val(specs(7, 1))

            ' specs(7, 2) = 0 sets the canvas size absolutely; any other value adds the entered
            ' amount to the current size. Zero or negative entries leave that side unchanged.
            If specs(7, 2) = 0 Then
                'neue breite
                If w_cm > 0 Then W_canvas = CInt(w_cm * dpi_x / cm)

                'neue Höhe
                If h_cm > 0 Then H_canvas = CInt(h_cm * dpi_y / cm)
            Else
                'additional sizes
                If w_cm > 0 Then W_canvas = CInt(W_canvas + (w_cm * dpi_x / cm))
                If h_cm > 0 Then H_canvas = CInt(H_canvas + (h_cm * dpi_y / cm))

            End If

            ' Same rounding to a multiple of 8 as in resize, applied to the canvas size only when
            ' f_status(2) and specs(2, 2) are both set.
            If f_status(2) Then
                If CBool(specs(2, 2)) Then
                    W_canvas = W_canvas - (W_canvas Mod 8)
                    H_canvas = H_canvas - (H_canvas Mod 8)
                End If
            End If

            bpp = image2.BitsPerPixel
            Dim resizedBitmap As Bitmap
            If bpp = 1 Then
                resizedBitmap = New Bitmap(W_canvas, H_canvas, Imaging.PixelFormat.Format1bppIndexed)
            Else
                resizedBitmap = New Bitmap(W_canvas, H_canvas, Imaging.PixelFormat.Format24bppRgb)
            End If

            ' The clone keeps the original pixels as blit source after image2 is replaced by the
            ' blank canvas.
            Dim h2 As RasterImage = image2.Clone
            Dim dc2 As IntPtr = h2.CreateLeadDC

            image2.Dispose()
            image2 = Nothing

            image2 = New RasterImage(resizedBitmap)

            image2.XResolution = dpi_x
            image2.YResolution = dpi_y

            dc = image2.CreateLeadDC

            'anchorpoint
            Dim Xpos_w As Integer = 0
            Dim Ypos_h As Integer = 0

            ' The anchor code chooses where the image sits. If the canvas is smaller than the
            ' image, the offsets become negative and the image is clipped on the opposite side.
            Dim AP As String = specs(7, 3)
            Select Case AP
                Case 0 'topleft
                    Xpos_w = 0
                    Ypos_h = 0
                Case 1 'bottomleft
                    Xpos_w = 0
                    Ypos_h = H_canvas - H_img
                Case 2 'topright
                    Xpos_w = W_canvas - W_img
                    Ypos_h = 0
                Case 3 'bottomright
                    Xpos_w = W_canvas - W_img
                    Ypos_h = H_canvas - H_img
                ' Any code other than 0 to 3 centers the image, e.g. 1000 x 600 on a 1200 x 800
                ' canvas gives offset (100, 100), while bottom right gives (200, 200).
                Case Else 'center
                    Xpos_w = CInt((W_canvas - W_img) / 2)
                    Ypos_h = CInt((H_canvas - H_img) / 2)
            End Select

            'Set to White
            result = BitBlt(dc, 0, 0, resizedBitmap.Width, resizedBitmap.Height, dc, 0, 0, WHITENESS)

            'Draw image to canvas
            result = BitBlt(dc, Xpos_w, Ypos_h, resizedBitmap.Width, resizedBitmap.Height, dc2, 0, 0, SRCCOPY)

            ' The Bitmap can be disposed here because the device context belongs to image2, whose
            ' canvas has already been built from it.
            resizedBitmap.Dispose()

            RasterImage.DeleteLeadDC(dc)
            RasterImage.DeleteLeadDC(dc2)

            h2.Dispose()

            Return ""
        Catch ex As Exception
            Return "Error with canvas resize"
        End Try
    End Function
    ''' <summary>
    ''' Inverts every pixel of image2 in place: a clone supplies the unchanged source and NOTSRCCOPY
    ''' writes its inverse back onto image2, keeping size and format.
    ''' </summary>
    Public Function convert_invert() As String
        '*******************************************************************************************
        Try
            dc = image2.CreateLeadDC

            Dim h1 As RasterImage = image2.Clone
            Dim dc1 As IntPtr = h1.CreateLeadDC

            result = BitBlt(dc, 0, 0, h1.Width, h1.Height, dc1, 0, 0, NOTSRCCOPY)

            h1.Dispose()

            RasterImage.DeleteLeadDC(dc)
            RasterImage.DeleteLeadDC(dc1)

            Return ""
        Catch ex As Exception
            Return "Error with image inversion"
        End Try
    End Function
    ''' <summary>
    ''' Moves the image content by distances from specs row 5, filling the vacated area with a
    ''' background, without changing the image size.
    ''' </summary>
    Public Function convert_shift() As String
        '*******************************************************************************************
        Try

            Dim W_img, H_img, shiftHorizontal, shiftVertical, bpp As Integer
            Dim dpi_x, dpi_y As Integer

            W_img = image2.Width
            H_img = image2.Height
            shiftHorizontal = 0
            shiftVertical = 0

            dpi_x = image2.XResolution
            dpi_y = image2.YResolution


            Dim w_cm, h_cm As Single
            ' Entries are only checked for being non-zero, so negative values shift left or up and
            ' the content slides off the other edge.
            w_cm = Val(specs(5, 0))
            h_cm = Val(specs(5, 1))

            'new width
            If w_cm <> 0 Then
                shiftHorizontal = CInt((w_cm * dpi_x / cm))
            End If

            'new height
            If h_cm <> 0 Then
                shiftVertical = CInt((h_cm * dpi_y / cm))
            End If

            bpp = image2.BitsPerPixel
            ' 1 bpp and 24 bpp or deeper images are shifted in place. 4 and 8 bpp images are first
            ' rebuilt as 24 bpp, and any other depth is left unchanged while still returning
            ' success.
            If bpp = 1 Or bpp >= 24 Then

                dc = image2.CreateLeadDC

                Dim h3 As RasterImage = image2.Clone
                Dim org As Integer = h3.OriginalFormat
                Dim dc3 As IntPtr = h3.CreateLeadDC

                If bpp = 1 Then
                    ' For 1 bpp the background is filled with WHITENESS when one of conv_type(0),
                    ' (1) or (3) is set, or when the original format was LZW TIFF; otherwise the
                    ' clone is combined with SRCINVERT.
                    If conv_type(0) Or conv_type(1) Or conv_type(3) Or org = RasterImageFormat.TifLzw Then
                        result = BitBlt(dc, 0, 0, h3.Width, h3.Height, dc3, 0, 0, WHITENESS)
                    Else
                        result = BitBlt(dc, 0, 0, h3.Width, h3.Height, dc3, 0, 0, SRCINVERT)
                    End If
                Else
                    result = BitBlt(dc, 0, 0, h3.Width, h3.Height, dc3, 0, 0, WHITENESS)
                End If
                ' Copies the clone at the offset; the strip the shift uncovers keeps the
                ' background from the previous step, and anything moved past the edge is clipped.
                result = BitBlt(dc, shiftHorizontal, shiftVertical, h3.Width, h3.Height, dc3, 0, 0, SRCCOPY)
                RasterImage.DeleteLeadDC(dc)
                RasterImage.DeleteLeadDC(dc3)

                h3.Dispose()
                h3 = Nothing
            ElseIf bpp = 4 Or bpp = 8 Then
                'weil der shift zu einer farbe von cyan (grün) umwandelt! warum auch immer
                Dim resizedBitmap As Bitmap = Nothing
                ' A 24 bpp canvas of the same size replaces the palette image, so these depths
                ' come out as RGB.
                resizedBitmap = New Bitmap(image2.Width, image2.Height, Imaging.PixelFormat.Format24bppRgb)

                Dim h2 As RasterImage = image2.Clone
                Dim dc2 As IntPtr = h2.CreateLeadDC

                image2.Dispose()
                image2 = Nothing
                image2 = New RasterImage(resizedBitmap)

                image2.XResolution = dpi_x
                image2.YResolution = dpi_y

                dc = image2.CreateLeadDC

                result = BitBlt(dc, 0, 0, resizedBitmap.Width, resizedBitmap.Height, dc, 0, 0, WHITENESS)
                result = BitBlt(dc, shiftHorizontal, shiftVertical, h2.Width, h2.Height, dc2, 0, 0, SRCCOPY)

                RasterImage.DeleteLeadDC(dc)
                RasterImage.DeleteLeadDC(dc2)

                h2.Dispose()
                h2 = Nothing

                resizedBitmap.Dispose()
                resizedBitmap = Nothing
            End If

            Return ""
        Catch ex As Exception
            Return "Error with image shift"
        End Try
    End Function
    ''' <summary>
    ''' Crops image2 to a rectangle given in physical units in specs row 4, either producing an
    ''' image of the rectangle's size or keeping the full size and centering the crop on white.
    ''' </summary>
    Public Function convert_crop() As String
        '*******************************************************************************************
        Try
            Dim W_img, H_img, xpos, ypos, width, height As Integer
            Dim dpi_x, dpi_y As Integer
            W_img = image2.Width
            H_img = image2.Height
            xpos = 0
            ypos = 0
            width = 0
            height = 0

            dpi_x = image2.XResolution
            dpi_y = image2.YResolution

            Dim w_cm, h_cm, w_cm_neu, h_cm_neu As Single
            ' The first two entries give the top-left corner and the next two the width and
            ' height, each converted to pixels with the image's dpi divided by cm.
            w_cm = Val(specs(4, 0))
            h_cm = Val(specs(4, 1))
            w_cm_neu = Val(specs(4, 2))
            h_cm_neu = Val(specs(4, 3))

            'new left top coordinate x
            If w_cm <> 0 Then
                xpos = CInt((w_cm * dpi_x / cm))
            End If

            'new left top coordinate y
            If h_cm <> 0 Then
                ypos = CInt((h_cm * dpi_y / cm))
            End If

            'new width
            If w_cm_neu <> 0 Then
                width = CInt((w_cm_neu * dpi_x / cm))
            End If

            'new height
            If h_cm_neu <> 0 Then
                height = CInt((h_cm_neu * dpi_y / cm))
            End If

            ' A width or height of zero means the rest of the image from the corner to the right
            ' or bottom edge.
            If width = 0 Then width = W_img - xpos
            If height = 0 Then height = H_img - ypos

            ' A corner outside the image makes the crop empty, so the image is left as it is and
            ' success is returned.
            If xpos >= image2.Width Then Return ""
            If ypos >= image2.Height Then Return ""
            ' Clamps the size to what lies inside the image, e.g. width 1000 with xpos 800 and
            ' requested width 400 gives 200.
            If width > image2.Width - xpos Then width = image2.Width - xpos
            If height > image2.Height - ypos Then height = image2.Height - ypos


            Dim bpp As Integer
            bpp = image2.BitsPerPixel

            Dim h2 As RasterImage = image2.Clone
            Dim dc2 As IntPtr = h2.CreateLeadDC

            ' With specs(4, 4) set, the image keeps its original size, is filled white and gets
            ' the cropped region centered, e.g. a 400 x 200 region in 1000 x 600 lands at (300,
            ' 200).
            If CBool(specs(4, 4)) Then
                Dim resizedBitmap1 As Bitmap
                If bpp = 1 Then
                    resizedBitmap1 = New Bitmap(image2.Width, image2.Height, Imaging.PixelFormat.Format1bppIndexed)
                Else
                    resizedBitmap1 = New Bitmap(image2.Width, image2.Height, Imaging.PixelFormat.Format24bppRgb)
                End If
                image2.Dispose()
                image2 = Nothing
                image2 = New RasterImage(resizedBitmap1)

                image2.XResolution = dpi_x
                image2.YResolution = dpi_y

                dc = image2.CreateLeadDC

                result = BitBlt(dc, 0, 0, resizedBitmap1.Width, resizedBitmap1.Height, dc, 0, 0, WHITENESS)
                result = BitBlt(dc, CInt((W_img - width) / 2), CInt((H_img - height) / 2), width, height, dc2, xpos, ypos, SRCCOPY)
                resizedBitmap1.Dispose()
                resizedBitmap1 = Nothing
            Else
                ' Otherwise the new image is exactly the cropped width x height, keeping 1 bpp as
                ' 1 bpp and turning other depths into 24 bpp.
                Dim resizedBitmap As Bitmap
                If bpp = 1 Then
                    resizedBitmap = New Bitmap(width, height, Imaging.PixelFormat.Format1bppIndexed)
                Else
                    resizedBitmap = New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
                End If
                image2.Dispose()
                image2 = Nothing

                image2 = New RasterImage(resizedBitmap)
                Application.DoEvents()

                resizedBitmap.Dispose()
                resizedBitmap = Nothing

                image2.XResolution = dpi_x
                image2.YResolution = dpi_y

                dc = image2.CreateLeadDC

                result = BitBlt(dc, 0, 0, h2.Width, h2.Height, dc2, 0, 0, SRCINVERT)
                ' Copies the region starting at (xpos, ypos) of the clone to the top-left of the
                ' new image.
                result = BitBlt(dc, 0, 0, width, height, dc2, xpos, ypos, SRCCOPY)
            End If
            RasterImage.DeleteLeadDC(dc)
            RasterImage.DeleteLeadDC(dc2)

            h2.Dispose()
            h2 = Nothing

            Return ""
        Catch ex As Exception
            Return "Error with cropping"
        End Try
    End Function
    Public Function convert_Rotation() As String
        '*******************************************************************************************
        Dim resizedBitmap As Bitmap = Nothing
        ' resizedBitmap is declared outside the Try so the Catch block can dispose it if a step
        ' fails.
        Try

            Dim anzahl As Integer
            anzahl = specs(1, 0)
            Dim pa As Integer = 0

            ' Codes 1 to 3 always rotate, 4 to 7 rotate only for the stated orientation (landscape
            ' or portrait), 8 and 9 mirror; any other code leaves pa at 0 and the image unchanged.
            Select Case anzahl

                Case 1 'links 90
                    pa = 90
                Case 2 'links 180
                    pa = 180
                Case 3 'links 270
                    pa = 270
                Case 4 'autom. detec LH form
                    ' Code 4 turns a landscape image by 90; square or portrait images are not
                    ' rotated.
                    If image2.Width > image2.Height Then pa = 90
                Case 5 'autom. detec HL form
                    If image2.Width < image2.Height Then pa = 90
                Case 6 'autom. detec HL form
                    If image2.Width > image2.Height Then pa = 270
                Case 7 'autom. detec HL form
                    If image2.Width < image2.Height Then pa = 270
                Case 8 'mirror horizontal
                    ' 400 and 500 are markers for the two flips, not angles; they select the
                    ' RotateFlip mode below.
                    pa = 400
                Case 9 'mirror vertikal
                    pa = 500
            End Select

            If Not pa = 0 Then

                Dim dpi_x, dpi_y As Integer
                dpi_x = image2.XResolution
                dpi_y = image2.YResolution

                ' The rotation is done on a GDI+ copy with RotateFlip, which also swaps width and
                ' height for quarter turns.
                resizedBitmap = image2.ConvertToGdiPlusImage

                Select Case pa
                    Case 90
                        resizedBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 180
                        resizedBitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 270
                        resizedBitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
                    Case 400
                        resizedBitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                    Case 500
                        resizedBitmap.RotateFlip(RotateFlipType.RotateNoneFlipY)
                End Select

                Application.DoEvents()

                If Not image2 Is Nothing Then
                    image2.Dispose()
                    image2 = Nothing
                End If

                Dim rasOrg As New RasterImage(resizedBitmap)
                image2 = rasOrg

                ' After a quarter turn the axes swap, so the horizontal and vertical dpi are
                ' swapped too; for 180 degrees and mirroring, the new image's resolution is not
                ' set here.
                If pa = 90 Or pa = 270 Then
                    image2.XResolution = dpi_y
                    image2.YResolution = dpi_x
                End If

                resizedBitmap.Dispose()
                resizedBitmap = Nothing

            End If

            Return ""
        Catch ex As Exception
            ' Releases the GDI+ copy on failure; image2 may already be disposed or replaced at
            ' this point, depending on where the error occurred.
            If Not resizedBitmap Is Nothing Then
                resizedBitmap.Dispose()
                resizedBitmap = Nothing
            End If
            Return "Error with rotation"
        End Try
    End Function
#End Region
End Class
