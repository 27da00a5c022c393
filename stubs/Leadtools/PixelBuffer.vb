' Stand-in for LEADTOOLS (not the real toolkit): a copy of a bitmap's pixel bytes that the
' codecs and the GDI stand-in read and change, then put back into the bitmap.
Namespace Leadtools

    Friend Class PixelBuffer
        Public ReadOnly Bitmap As Bitmap
        Public ReadOnly Width As Integer
        Public ReadOnly Height As Integer
        Public ReadOnly Bits As Integer
        Public ReadOnly Stride As Integer
        Public ReadOnly Data As Byte()
        Public ReadOnly Palette As Color()
        Private ReadOnly nearest As New Dictionary(Of Integer, Integer)

        Public Sub New(bmp As Bitmap)
            Bitmap = bmp
            Width = bmp.Width
            Height = bmp.Height
            Bits = Image.GetPixelFormatSize(bmp.PixelFormat)
            If Bits <= 8 Then Palette = bmp.Palette.Entries
            Dim locked = bmp.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.ReadOnly, bmp.PixelFormat)
            Stride = Math.Abs(locked.Stride)
            Data = New Byte(Stride * Height - 1) {}
            For y = 0 To Height - 1
                Marshal.Copy(locked.Scan0 + y * locked.Stride, Data, y * Stride, Stride)
            Next
            bmp.UnlockBits(locked)
        End Sub

        Public Sub Commit()
            Dim locked = Bitmap.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.WriteOnly, Bitmap.PixelFormat)
            For y = 0 To Height - 1
                Marshal.Copy(Data, y * Stride, locked.Scan0 + y * locked.Stride, Stride)
            Next
            Bitmap.UnlockBits(locked)
        End Sub

        ''' <summary>The stored value of a pixel: a palette index, or &amp;HRRGGBB.</summary>
        Public Function GetValue(x As Integer, y As Integer) As Integer
            Dim row = y * Stride
            Select Case Bits
                Case 1
                    Return (Data(row + x \ 8) >> (7 - x Mod 8)) And 1
                Case 4
                    Return (Data(row + x \ 2) >> If(x Mod 2 = 0, 4, 0)) And &HF
                Case 8
                    Return Data(row + x)
                Case Else
                    Dim i = row + x * (Bits \ 8)
                    Return (CInt(Data(i + 2)) << 16) Or (CInt(Data(i + 1)) << 8) Or Data(i)
            End Select
        End Function

        Public Sub SetValue(x As Integer, y As Integer, value As Integer)
            Dim row = y * Stride
            Select Case Bits
                Case 1
                    Dim mask = CByte(1 << (7 - x Mod 8))
                    Data(row + x \ 8) = If((value And 1) = 1, Data(row + x \ 8) Or mask, Data(row + x \ 8) And Not mask)
                Case 4
                    Dim shift = If(x Mod 2 = 0, 4, 0)
                    Data(row + x \ 2) = CByte((Data(row + x \ 2) And Not (&HF << shift)) Or ((value And &HF) << shift))
                Case 8
                    Data(row + x) = CByte(value And &HFF)
                Case Else
                    Dim i = row + x * (Bits \ 8)
                    Data(i) = CByte(value And &HFF)
                    Data(i + 1) = CByte((value >> 8) And &HFF)
                    Data(i + 2) = CByte((value >> 16) And &HFF)
                    If Bits = 32 Then Data(i + 3) = 255
            End Select
        End Sub

        ''' <summary>All bits of a stored value set: the highest index, or white.</summary>
        Public ReadOnly Property AllOnes As Integer
            Get
                Return If(Bits <= 8, (1 << Bits) - 1, &HFFFFFF)
            End Get
        End Property

        Public Function GetColor(x As Integer, y As Integer) As Color
            Return ColorOf(GetValue(x, y))
        End Function

        Public Function ColorOf(value As Integer) As Color
            If Bits <= 8 Then Return Palette(Math.Min(value, Palette.Length - 1))
            Return Color.FromArgb(value Or &HFF000000)
        End Function

        ''' <summary>The value that stands for a colour here: the nearest palette entry when indexed.</summary>
        Public Function ValueOf(c As Color) As Integer
            If Bits > 8 Then Return c.ToArgb And &HFFFFFF
            Dim known As Integer
            If nearest.TryGetValue(c.ToArgb, known) Then Return known
            Dim best = 0, bestDistance = Integer.MaxValue
            For i = 0 To Math.Min(Palette.Length, 1 << Bits) - 1
                Dim p = Palette(i)
                Dim d = (CInt(p.R) - c.R) ^ 2 + (CInt(p.G) - c.G) ^ 2 + (CInt(p.B) - c.B) ^ 2
                If d < bestDistance Then best = i : bestDistance = d
            Next
            nearest(c.ToArgb) = best
            Return best
        End Function
    End Class

End Namespace
