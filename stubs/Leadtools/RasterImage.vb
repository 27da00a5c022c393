' Stand-in for LEADTOOLS (not the real toolkit): the image class, its format codes and the
' licence call, with only the members that the program calls.
Namespace Leadtools

    Public Enum RasterSupportType
        Document = 22
    End Enum

    ''' <summary>Nothing in the stand-in is locked, so the call is accepted and changes nothing.</summary>
    Public NotInheritable Class RasterSupport
        Public Shared Sub Unlock(type As RasterSupportType, key As String)
        End Sub
    End Class

    ''' <summary>The program's own format codes, named after its own labels.</summary>
    Public Enum RasterImageFormat
        Unknown = 0
        Pcx = 1
        Gif = 2
        Tif = 3
        Tga = 4
        Cmp = 5
        Bmp = 6
        Jpeg = 10
        TifJpeg = 11
        Os2 = 14
        TifLzw = 17
        Jpeg411 = 21
        TifJpeg411 = 22
        Jpeg422 = 23
        TifJpeg422 = 24
        Ccitt = 25
        CcittGroup31Dim = 27
        CcittGroup32Dim = 28
        CcittGroup4 = 29
        Cals = 50
        FaxG31Dim = 66
        FaxG32Dim = 67
        FaxG4 = 68
        Os22 = 74
        Png = 75
        BmpRle = 84
        TifPackBits = 87
        WinIco = 91
        WinCur = 92
        TifYcc = 93
        TifLzwYcc = 94
        TifPackbitsYcc = 95
        Exif = 96
        ExifYcc = 97
        ExifJpeg422 = 98
        ExifJpeg411 = 101
        Cut = 108
        LaserData = 121
        Cals4 = 129
        Cals2 = 130
        Cals3 = 131
    End Enum

    Public Class RasterImage
        Implements IDisposable

        Private ReadOnly pages As List(Of Bitmap)
        Private currentPage As Integer = 1

        Public Property OriginalFormat As RasterImageFormat

        ''' <summary>A copy of the bitmap with its pixel format and resolution.</summary>
        Public Sub New(bitmap As Bitmap)
            pages = New List(Of Bitmap) From {CopyOf(bitmap)}
        End Sub

        Friend Sub New(pages As List(Of Bitmap), format As RasterImageFormat)
            Me.pages = pages
            OriginalFormat = format
        End Sub

        Friend Shared Function CopyOf(bitmap As Bitmap) As Bitmap
            ' Bytes are copied row by row: libgdiplus' Clone leaves stray bits at the end of 1-bit rows.
            Dim copy As New Bitmap(bitmap.Width, bitmap.Height, bitmap.PixelFormat)
            If Image.GetPixelFormatSize(bitmap.PixelFormat) <= 8 Then copy.Palette = bitmap.Palette
            Dim into As New PixelBuffer(copy)
            Array.Copy(New PixelBuffer(bitmap).Data, into.Data, into.Data.Length)
            into.Commit()
            KeepResolution(bitmap, copy)
            Return copy
        End Function

        ''' <summary>Gives target the resolution of source, where source has one (a new Bitmap here may have none).</summary>
        Friend Shared Sub KeepResolution(source As Bitmap, target As Bitmap)
            If source.HorizontalResolution > 0 AndAlso source.VerticalResolution > 0 Then target.SetResolution(source.HorizontalResolution, source.VerticalResolution)
        End Sub

        ''' <summary>The pixels of the current page.</summary>
        Friend ReadOnly Property Bitmap As Bitmap
            Get
                Return pages(currentPage - 1)
            End Get
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return pages.Count
            End Get
        End Property

        ''' <summary>1-based; an image loaded with all its pages shows one of them at a time.</summary>
        Public Property Page As Integer
            Get
                Return currentPage
            End Get
            Set(value As Integer)
                If value < 1 OrElse value > pages.Count Then Throw New ArgumentOutOfRangeException(NameOf(Page))
                currentPage = value
            End Set
        End Property

        Public ReadOnly Property Width As Integer
            Get
                Return Bitmap.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return Bitmap.Height
            End Get
        End Property

        Public ReadOnly Property BitsPerPixel As Integer
            Get
                Return Image.GetPixelFormatSize(Bitmap.PixelFormat)
            End Get
        End Property

        Public Property XResolution As Integer
            Get
                Return CInt(Math.Round(Bitmap.HorizontalResolution))
            End Get
            Set(value As Integer)
                Bitmap.SetResolution(value, If(Bitmap.VerticalResolution > 0, Bitmap.VerticalResolution, value))
            End Set
        End Property

        Public Property YResolution As Integer
            Get
                Return CInt(Math.Round(Bitmap.VerticalResolution))
            End Get
            Set(value As Integer)
                Bitmap.SetResolution(If(Bitmap.HorizontalResolution > 0, Bitmap.HorizontalResolution, value), value)
            End Set
        End Property

        Public Function Clone() As RasterImage
            Dim copy As New RasterImage(pages.ConvertAll(AddressOf CopyOf), OriginalFormat)
            copy.currentPage = currentPage
            Return copy
        End Function

        ''' <summary>A Bitmap copy of the current page, with its resolution.</summary>
        Public Function ConvertToGdiPlusImage() As Bitmap
            Return CopyOf(Bitmap)
        End Function

        ''' <summary>A device context whose selected bitmap is this page's pixels.</summary>
        Public Function CreateLeadDC() As IntPtr
            Return New IntPtr(Gdi.CreateDeviceContext(Bitmap))
        End Function

        ''' <summary>Ends the device context; the page keeps what was drawn on it.</summary>
        Public Shared Function DeleteLeadDC(hdc As IntPtr) As Boolean
            Return Gdi.DeleteDeviceContext(hdc.ToInt32)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each stored In pages
                stored.Dispose()
            Next
        End Sub
    End Class

End Namespace
