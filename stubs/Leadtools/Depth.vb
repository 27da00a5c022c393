' Stand-in for LEADTOOLS (not the real toolkit): colour-depth changes before saving or after
' loading: 1-bit black and white, 4 and 8 bits with a palette (grey for grey sources), 24 bits.
Namespace Leadtools

    Friend Module Depth

        Public Function IsGrey(palette As Color()) As Boolean
            Return palette IsNot Nothing AndAlso Array.TrueForAll(palette, Function(c) c.R = c.G AndAlso c.G = c.B)
        End Function

        ''' <summary>A new bitmap of the given depth (0 keeps the depth), with the same resolution.</summary>
        Public Function Convert(source As Bitmap, bits As Integer) As Bitmap
            Dim sourceBits = Image.GetPixelFormatSize(source.PixelFormat)
            If bits = 0 OrElse bits = sourceBits Then Return RasterImage.CopyOf(source)
            Dim format As PixelFormat
            Select Case bits
                Case 1 : format = PixelFormat.Format1bppIndexed
                Case 4 : format = PixelFormat.Format4bppIndexed
                Case 8 : format = PixelFormat.Format8bppIndexed
                Case 32 : format = PixelFormat.Format32bppArgb
                Case Else : format = PixelFormat.Format24bppRgb
            End Select
            Dim target As New Bitmap(source.Width, source.Height, format)
            RasterImage.KeepResolution(source, target)
            Dim from As New PixelBuffer(source)
            If bits <= 8 Then target.Palette = PaletteFor(target.Palette, bits, sourceBits <= 8 AndAlso IsGrey(from.Palette))
            Dim into As New PixelBuffer(target)
            ' Floyd-Steinberg error diffusion to 1 bit: what a pixel misses of its grey is handed on
            ' to the pixels right of and below it, so greys survive as dots; black and white stay.
            Dim spread(1, source.Width + 1) As Double
            For y = 0 To source.Height - 1
                For i = 0 To source.Width + 1
                    spread((y + 1) Mod 2, i) = 0
                Next
                For x = 0 To source.Width - 1
                    Dim c = from.GetColor(x, y)
                    If bits = 1 Then
                        Dim level = c.R * 0.299 + c.G * 0.587 + c.B * 0.114 + spread(y Mod 2, x + 1)
                        Dim miss = If(level >= 128, level - 255, level)
                        into.SetValue(x, y, If(level >= 128, 1, 0))
                        spread(y Mod 2, x + 2) += miss * 7 / 16
                        spread((y + 1) Mod 2, x) += miss * 3 / 16
                        spread((y + 1) Mod 2, x + 1) += miss * 5 / 16
                        spread((y + 1) Mod 2, x + 2) += miss / 16
                    Else
                        into.SetValue(x, y, into.ValueOf(c))
                    End If
                Next
            Next
            into.Commit()
            Return target
        End Function

        Private Function PaletteFor(palette As ColorPalette, bits As Integer, grey As Boolean) As ColorPalette
            Dim entries = palette.Entries
            Dim count = 1 << bits
            For i = 0 To count - 1
                If bits = 1 OrElse grey Then
                    Dim level = i * 255 \ (count - 1)
                    entries(i) = Color.FromArgb(level, level, level)
                ElseIf bits = 4 Then
                    ' The 16 colours of the standard VGA palette.
                    Dim high = If((i And 8) <> 0, 255, 128)
                    entries(i) = If(i = 7, Color.FromArgb(192, 192, 192), If(i = 8, Color.FromArgb(128, 128, 128),
                        Color.FromArgb(If((i And 1) <> 0, high, 0), If((i And 2) <> 0, high, 0), If((i And 4) <> 0, high, 0))))
                ElseIf i < 216 Then
                    entries(i) = Color.FromArgb((i \ 36) * 51, ((i \ 6) Mod 6) * 51, (i Mod 6) * 51)
                Else
                    Dim level = (i - 216) * 255 \ 39
                    entries(i) = Color.FromArgb(level, level, level)
                End If
            Next
            Return palette
        End Function
    End Module

End Namespace
