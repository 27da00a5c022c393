' Stand-in for Windows GDI (gdi32), which cannot be had here: device contexts on LEAD images,
' fonts and the blits and text calls that the program makes. libgdi32.so (stubs/gdi32) exports
' the gdi32 names and forwards each call to the functions registered here.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace Leadtools

    Friend Module Gdi

        Private Class DeviceContext
            Public Bitmap As Bitmap
            Public Font As Integer = StockFont
            Public TextColor As Integer = 0
            Public BackgroundMode As Integer = Opaque
            Public BackgroundColor As Integer = &HFFFFFF
        End Class

        Private Class LogicalFont
            Public Height, Width, Escapement, Weight As Integer
            Public Italic, Underline As Boolean
            Public Face As String
        End Class

        Private Const Transparent = 1, Opaque = 2
        Private Const StockFont = 1
        Private Const SRCCOPY = &HCC0020, SRCINVERT = &H660046, SRCPAINT = &HEE0086, NOTSRCCOPY = &H330008, WHITENESS = &HFF0062

        Private ReadOnly objects As New Dictionary(Of Integer, Object) From {{StockFont, New LogicalFont With {.Height = 16, .Weight = 400, .Face = "Arial"}}}
        Private nextHandle As Integer = 16

        Private Function AddObject(value As Object) As Integer
            SyncLock objects
                nextHandle += 1
                objects(nextHandle) = value
                Return nextHandle
            End SyncLock
        End Function

        Private Function Find(Of T As Class)(handle As Integer) As T
            Dim value As Object = Nothing
            SyncLock objects
                objects.TryGetValue(handle, value)
            End SyncLock
            Return TryCast(value, T)
        End Function

        Public Function CreateDeviceContext(bitmap As Bitmap) As Integer
            Return AddObject(New DeviceContext With {.Bitmap = bitmap})
        End Function

        Public Function DeleteDeviceContext(handle As Integer) As Boolean
            If Find(Of DeviceContext)(handle) Is Nothing Then Return False
            SyncLock objects
                objects.Remove(handle)
            End SyncLock
            Return True
        End Function

        Private Delegate Function BlitCall(hdc As Integer, x As Integer, y As Integer, width As Integer, height As Integer, source As Integer, xSource As Integer, ySource As Integer, rop As Integer) As Integer
        Private Delegate Function StretchCall(hdc As Integer, x As Integer, y As Integer, width As Integer, height As Integer, source As Integer, xSource As Integer, ySource As Integer, widthSource As Integer, heightSource As Integer, rop As Integer) As Integer
        Private Delegate Function PairCall(first As Integer, second As Integer) As Integer
        Private Delegate Function OneCall(handle As Integer) As Integer
        Private Delegate Function FontCall(height As Integer, width As Integer, escapement As Integer, orientation As Integer, weight As Integer, italic As Integer, underline As Integer, strikeOut As Integer, charSet As Integer, outPrecision As Integer, clipPrecision As Integer, quality As Integer, pitchAndFamily As Integer, face As IntPtr) As Integer
        Private Delegate Function TextCall(hdc As Integer, x As Integer, y As Integer, text As IntPtr, count As Integer) As Integer

        Private Declare Sub GdiStandInRegister Lib "libgdi32.so" (index As Integer, target As IntPtr)

        ' Kept here so that the collector never frees a delegate that native code still calls.
        Private registered As [Delegate]()

        ''' <summary>Hands each function to libgdi32.so, in the order of its table.</summary>
        Public Sub Register()
            If registered IsNot Nothing Then Return
            registered = New [Delegate]() {
                New BlitCall(AddressOf BitBlt), New StretchCall(AddressOf StretchBlt),
                New PairCall(AddressOf SelectObject), New OneCall(AddressOf DeleteObject),
                New FontCall(AddressOf CreateFont), New TextCall(AddressOf TextOut),
                New PairCall(AddressOf SetTextColor), New PairCall(AddressOf SetBkMode)}
            For i = 0 To registered.Length - 1
                GdiStandInRegister(i, Marshal.GetFunctionPointerForDelegate(registered(i)))
            Next
        End Sub

        Private Function BitBlt(hdc As Integer, x As Integer, y As Integer, width As Integer, height As Integer, source As Integer, xSource As Integer, ySource As Integer, rop As Integer) As Integer
            Return StretchBlt(hdc, x, y, width, height, source, xSource, ySource, width, height, rop)
        End Function

        ''' <summary>
        ''' Source colours are first translated to the destination's format, then the raster
        ''' operation works on the destination's pixel values; nearest pixel when scaling.
        ''' </summary>
        Private Function StretchBlt(hdc As Integer, x As Integer, y As Integer, width As Integer, height As Integer, source As Integer, xSource As Integer, ySource As Integer, widthSource As Integer, heightSource As Integer, rop As Integer) As Integer
            Dim target = Find(Of DeviceContext)(hdc)
            If target Is Nothing OrElse width <= 0 OrElse height <= 0 Then Return 0
            ' Only these five raster operations are drawn; any other code returns 0 and leaves the
            ' page unchanged, whereas GDI carries out all 256 ternary raster operations.
            If rop <> WHITENESS AndAlso rop <> SRCCOPY AndAlso rop <> SRCINVERT AndAlso rop <> SRCPAINT AndAlso rop <> NOTSRCCOPY Then Return 0
            Dim into As New PixelBuffer(target.Bitmap)
            Dim from As PixelBuffer = Nothing
            If rop <> WHITENESS Then
                Dim origin = Find(Of DeviceContext)(source)
                If origin Is Nothing OrElse widthSource <= 0 OrElse heightSource <= 0 Then Return 0
                from = New PixelBuffer(origin.Bitmap)
            End If
            ' WHITENESS writes the destination's white: on an indexed page, the palette entry nearest white.
            Dim white = into.ValueOf(Color.White)
            Dim direct = from IsNot Nothing AndAlso from.Bits = into.Bits AndAlso (into.Bits > 8 OrElse from.Palette.SequenceEqual(into.Palette))
            For dy = Math.Max(0, y) To Math.Min(into.Height, y + height) - 1
                ' When shrinking, GDI's default stretch mode (BLACKONWHITE) combines the dropped
                ' pixels with AND; this stub keeps one source pixel for each target pixel.
                Dim sy = ySource + CInt(Math.Floor((dy - y) * CDbl(heightSource) / height))
                If from IsNot Nothing AndAlso (sy < 0 OrElse sy >= from.Height) Then Continue For
                For dx = Math.Max(0, x) To Math.Min(into.Width, x + width) - 1
                    Dim value = white
                    If from IsNot Nothing Then
                        Dim sx = xSource + CInt(Math.Floor((dx - x) * CDbl(widthSource) / width))
                        If sx < 0 OrElse sx >= from.Width Then Continue For
                        Dim s = If(direct, from.GetValue(sx, sy), into.ValueOf(from.GetColor(sx, sy)))
                        Select Case rop
                            Case SRCCOPY : value = s
                            Case SRCINVERT : value = s Xor into.GetValue(dx, dy)
                            Case SRCPAINT : value = s Or into.GetValue(dx, dy)
                            Case NOTSRCCOPY : value = (Not s) And into.AllOnes
                        End Select
                    End If
                    into.SetValue(dx, dy, value)
                Next
            Next
            into.Commit()
            Return 1
        End Function

        ''' <summary>Selects a font and returns the one it replaces; 0 for an unknown handle.</summary>
        Private Function SelectObject(hdc As Integer, handle As Integer) As Integer
            Dim context = Find(Of DeviceContext)(hdc)
            ' Only fonts can be selected here; GDI's SelectObject also takes bitmaps, pens,
            ' brushes and regions, which give 0 in this stub.
            If context Is Nothing OrElse Find(Of LogicalFont)(handle) Is Nothing Then Return 0
            Dim previous = context.Font
            context.Font = handle
            Return previous
        End Function

        Private Function DeleteObject(handle As Integer) As Integer
            If Find(Of LogicalFont)(handle) Is Nothing Then Return 0
            SyncLock objects
                If handle <> StockFont Then objects.Remove(handle)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Height in pixels (positive: the character cell, negative: the character), escapement in tenths of a degree.</summary>
        Private Function CreateFont(height As Integer, width As Integer, escapement As Integer, orientation As Integer, weight As Integer, italic As Integer, underline As Integer, strikeOut As Integer, charSet As Integer, outPrecision As Integer, clipPrecision As Integer, quality As Integer, pitchAndFamily As Integer, face As IntPtr) As Integer
            ' Orientation, strike-out, character set, precisions, quality and pitch are dropped,
            ' and the stored width is never used when drawing, whereas GDI draws struck-out text
            ' and narrows or widens characters by that width.
            Return AddObject(New LogicalFont With {.Height = height, .Width = width, .Escapement = escapement, .Weight = weight,
                .Italic = italic <> 0, .Underline = underline <> 0, .Face = If(face = IntPtr.Zero, "Arial", Marshal.PtrToStringAnsi(face))})
        End Function

        ''' <summary>Takes &amp;H00BBGGRR and returns the colour it replaces.</summary>
        Private Function SetTextColor(hdc As Integer, colour As Integer) As Integer
            Dim context = Find(Of DeviceContext)(hdc)
            If context Is Nothing Then Return 0
            Dim previous = context.TextColor
            context.TextColor = colour And &HFFFFFF
            Return previous
        End Function

        ''' <summary>1 transparent, 2 opaque; any other mode fails and changes nothing.</summary>
        Private Function SetBkMode(hdc As Integer, mode As Integer) As Integer
            Dim context = Find(Of DeviceContext)(hdc)
            If context Is Nothing OrElse (mode <> Transparent AndAlso mode <> Opaque) Then Return 0
            Dim previous = context.BackgroundMode
            context.BackgroundMode = mode
            Return previous
        End Function

        Private Function ColorOf(colorRef As Integer) As Color
            Return Color.FromArgb(colorRef And &HFF, (colorRef >> 8) And &HFF, (colorRef >> 16) And &HFF)
        End Function

        ''' <summary>Draws the text with its cell's top-left corner at x, y, in the selected font, colour and background.</summary>
        Private Function TextOut(hdc As Integer, x As Integer, y As Integer, text As IntPtr, count As Integer) As Integer
            Dim context = Find(Of DeviceContext)(hdc)
            If context Is Nothing Then Return 0
            Dim logical = If(Find(Of LogicalFont)(context.Font), Find(Of LogicalFont)(StockFont))
            Dim line = Marshal.PtrToStringAnsi(text, count)
            Dim style = If(logical.Weight >= 600, FontStyle.Bold, FontStyle.Regular) Or If(logical.Italic, FontStyle.Italic, FontStyle.Regular) Or If(logical.Underline, FontStyle.Underline, FontStyle.Regular)
            Dim family As FontFamily
            Try
                family = New FontFamily(logical.Face)
            Catch ex As ArgumentException
                family = FontFamily.GenericSansSerif
            End Try
            Dim pixels As Single = Math.Abs(logical.Height)
            If logical.Height > 0 Then pixels = pixels * family.GetEmHeight(style) / (family.GetCellAscent(style) + family.GetCellDescent(style))
            If pixels = 0 Then pixels = 16
            Using font As New Font(family, pixels, style, GraphicsUnit.Pixel), format = CType(StringFormat.GenericTypographic.Clone, StringFormat)
                Dim size As SizeF
                Using sample As New Bitmap(1, 1), measure = Graphics.FromImage(sample)
                    size = measure.MeasureString(line, font, PointF.Empty, format)
                End Using
                size.Height = Math.Max(size.Height, font.GetHeight)
                Dim corners = {New PointF(0, 0), New PointF(size.Width, 0), New PointF(0, size.Height), New PointF(size.Width, size.Height)}
                Using turn As New Matrix
                    turn.Translate(x, y)
                    turn.Rotate(-logical.Escapement / 10.0F)
                    turn.TransformPoints(corners)
                End Using
                Dim left = CInt(Math.Floor(corners.Min(Function(p) p.X))), top = CInt(Math.Floor(corners.Min(Function(p) p.Y)))
                Dim right = CInt(Math.Ceiling(corners.Max(Function(p) p.X))), bottom = CInt(Math.Ceiling(corners.Max(Function(p) p.Y)))
                If right <= left OrElse bottom <= top Then Return 1
                Using scratch As New Bitmap(right - left, bottom - top, PixelFormat.Format32bppArgb)
                    Using draw = Graphics.FromImage(scratch), ink As New SolidBrush(ColorOf(context.TextColor)), paper As New SolidBrush(ColorOf(context.BackgroundColor))
                        ' Glyphs are always drawn without smoothing, whatever quality the font was
                        ' created with, whereas GDI may smooth them depending on that quality.
                        draw.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit
                        draw.TranslateTransform(x - left, y - top)
                        draw.RotateTransform(-logical.Escapement / 10.0F)
                        If context.BackgroundMode = Opaque Then draw.FillRectangle(paper, 0, 0, size.Width, size.Height)
                        draw.DrawString(line, font, ink, 0, 0, format)
                    End Using
                    Dim drawn As New PixelBuffer(scratch)
                    Dim into As New PixelBuffer(context.Bitmap)
                    For sy = 0 To scratch.Height - 1
                        For sx = 0 To scratch.Width - 1
                            Dim px = left + sx, py = top + sy
                            If px < 0 OrElse py < 0 OrElse px >= into.Width OrElse py >= into.Height Then Continue For
                            If drawn.Data(sy * drawn.Stride + sx * 4 + 3) >= 128 Then into.SetValue(px, py, into.ValueOf(drawn.GetColor(sx, sy)))
                        Next
                    Next
                    into.Commit()
                End Using
            End Using
            Return 1
        End Function
    End Module

End Namespace
