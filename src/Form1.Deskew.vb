Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the skew of the page in bmp from the pixels of its minority colour (dark on a light
    ''' page, light on an inverted one), within 5 degrees either way, and
    ''' turns bmp straight on a white page of the same size and resolution. Returns "yes" when bmp
    ''' was changed; "" leaves it as it was.
    ''' </summary>
    Function deskew_auto() As String
        Try
            Dim w As Integer = bmp.Width
            Dim h As Integer = bmp.Height
            Dim step1 As Integer = Math.Max(1, Math.Min(w, h) \ 800)
            Dim points As New List(Of Point)
            Dim others As New List(Of Point)
            ' The page is read as 32-bit pixels, whatever its own depth.
            Using page As New Bitmap(bmp)
                Dim locked As BitmapData = page.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                Dim row(locked.Stride - 1) As Byte
                For y As Integer = 0 To h - 1 Step step1
                    Marshal.Copy(locked.Scan0 + y * locked.Stride, row, 0, locked.Stride)
                    For x As Integer = 0 To w - 1 Step step1
                        If CInt(row(x * 4)) + row(x * 4 + 1) + row(x * 4 + 2) < 384 Then
                            points.Add(New Point(x, y))
                        Else
                            others.Add(New Point(x, y))
                        End If
                    Next
                Next
                page.UnlockBits(locked)
            End Using
            If others.Count < points.Count Then points = others
            If points.Count < 10 Then Return ""

            ' The angle whose rows of these pixels are the most sharply bunched is the skew: the
            ' sum of the squared counts per row peaks when the text lines lie along the rows.
            Dim bestangle As Double = 0
            Dim bestscore As Double = -1
            Dim bins(w + h * 2) As Integer
            For tenths As Integer = -50 To 50
                Dim a As Double = tenths / 10 * Math.PI / 180
                Dim s As Double = Math.Sin(a), c As Double = Math.Cos(a)
                Array.Clear(bins, 0, bins.Length)
                For Each p In points
                    bins(CInt((p.Y * c - p.X * s) / step1) + w) += 1
                Next
                Dim score As Double = 0
                For Each n In bins
                    score += CDbl(n) * n
                Next
                If score > bestscore Then
                    bestscore = score
                    bestangle = tenths / 10
                End If
            Next
            If bestangle = 0 Then Return ""

            Dim straight As New Bitmap(w, h, PixelFormat.Format24bppRgb)
            straight.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution)
            Using gr As Graphics = Graphics.FromImage(straight)
                gr.Clear(Color.White)
                gr.InterpolationMode = InterpolationMode.HighQualityBicubic
                gr.TranslateTransform(w / 2, h / 2)
                gr.RotateTransform(-bestangle)
                gr.TranslateTransform(-w / 2, -h / 2)
                gr.DrawImage(bmp, New Rectangle(0, 0, w, h))
            End Using
            bmp.Dispose()
            bmp = straight
            Return "yes"
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
