' Draws a page's text annotation and its watermark onto the current page image. convert_annotation
' draws one text block with GDI+ into the form's bmp. convert_annotationAPI draws the same
' annotation settings line by line with Win32 GDI calls, into a device context taken from the
' LEADTOOLS image image2. convert_watermark draws centred, semi-transparent Arial text onto bmp.
' All three read their settings from the shared specs array (row 9 for the annotation, row 10 for
' the watermark) and report failure by returning an error string rather than throwing. Both
' annotation methods expand bracketed placeholders through Placeholder and may raise bits_min
' depending on colour and opacity.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports Leadtools
Imports Leadtools.Codecs

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Sub annotation"

    ''' <summary>
    ''' Draws specs(9, 9) onto bmp. Row 9 supplies the position code (0), x and y (1, 2; used only
    ''' by code 14), font face, size and style (3 to 5), ARGB colour (6), opacity step (7) and text
    ''' (9). Returns an empty string on success or "Error with annotation" on any exception.
    ''' </summary>
    Public Function convert_annotation(ByVal outputfile As String, ByVal nrpages As Integer, ByVal pagenumber As Integer) As String

        Try
            ' The form's g may still hold the graphics of an earlier call, already disposed.
            g = Nothing

            Dim b As System.Drawing.SolidBrush
            Dim c As System.Drawing.Color
            Dim d As Integer

            Dim myFont As System.Drawing.Font
            Dim myFontStyle As System.Drawing.FontStyle
            Dim mySize As Single
            Dim myXres As Integer
            Dim myYres As Integer

            Dim mytext As String
            Dim myStringFormat As System.Drawing.StringFormat
            Dim myStringSize As System.Drawing.SizeF

            ' These resolutions in dpi turn the position values and the inch-fraction margins
            ' below into pixels.
            myXres = bmp.HorizontalResolution
            myYres = bmp.VerticalResolution

            c = Color.FromArgb(specs(9, 6))
            d = specs(9, 6)

            ' As signed Integers, &HFF000000 is opaque black and &HFFFFFFFF is opaque white. Any
            ' other colour sets bits_min to 8, and so does black or white with a non-opaque alpha.
            If d <> &HFF000000 And d <> &HFFFFFFFF Then
                bits_min = 8
            End If


            Dim i1 As Integer
            i1 = 255
            ' Opacity steps 1 to 6 replace the colour's alpha; for example, step 3 on opaque red
            ' gives ARGB(127, 255, 0, 0). Any code above 0 sets bits_min to 24, even a code above
            ' 6, which keeps alpha at 255.
            If specs(9, 7) > 0 Then
                Select Case specs(9, 7)
                    Case 1
                        i1 = 204 '80% blocking
                    Case 2
                        i1 = 171 '67% blocking
                    Case 3
                        i1 = 127 '50% blocking
                    Case 4
                        i1 = 84  '33% blocking
                    Case 5
                        i1 = 51  '20% blocking
                    Case 6
                        i1 = 26  '10% blocking
                End Select
                c = Color.FromArgb(i1, c.R, c.G, c.B)

                bits_min = 24
            End If

            b = New System.Drawing.SolidBrush(c)

            myStringFormat = New System.Drawing.StringFormat
            mySize = specs(9, 4)
            ' Int truncates the stored style value before it is used as FontStyle flags.
            myFontStyle = Int(specs(9, 5))

            myFont = New System.Drawing.Font(specs(9, 3), mySize, myFontStyle)
            mytext = specs(9, 9)

            ' Placeholder runs only when the text contains "[". The output file name and the page
            ' count and number are passed so it can fill the brackets in.
            If mytext.IndexOf("[") <> -1 Then
                mytext = Placeholder(mytext, outputfile, nrpages, pagenumber)
            End If

            g = Graphics.FromImage(bmp)
            myStringSize = g.MeasureString(mytext, myFont)
            ' Code 14 places the text at an absolute position: each value is multiplied by the dpi
            ' and divided by the field cm. A negative value counts back from the right or bottom
            ' edge. If either coordinate is negative, Far alignment ends the text at myX and its
            ' bottom is set at myY.
            If specs(9, 0) = 14 Then
                Dim myX, myY As Integer
                myX = Val(specs(9, 1)) * myXres / cm
                myY = Val(specs(9, 2)) * myYres / cm

                If myX < 0 Or myY < 0 Then
                    If myX < 0 Then
                        myStringSize = g.MeasureString(mytext & " ", myFont)
                        myX = bmp.Width + myX
                    End If

                    If myY < 0 Then
                        myStringSize = g.MeasureString(mytext & " ", myFont)
                        myY = bmp.Height + myY
                    End If
                    myStringFormat.Alignment = StringAlignment.Far
                    g.DrawString(mytext, myFont, b, myX, myY - myStringSize.Height, myStringFormat)
                Else
                    g.DrawString(mytext, myFont, b, myX, myY)
                End If
            Else
                Dim i As Integer
                Dim j As Integer
                ' Margins for the fixed positions are 1/8 inch across and 6/100 inch down. At 300
                ' dpi, i is 37.5, stored as 38, and j is 18.
                i = myXres / 8
                j = myYres / 100 * 6
                ' Codes are laid out as follows: 1, 0, 2 are bottom left, centre, right; 4, 3, 5
                ' are top left, centre, right; 6 to 8 read upward along the left edge; 9 to 11
                ' read downward along the right edge; 12 is the page centre; 13 is the page centre
                ' reading downward.
                Select Case specs(9, 0)
                    Case 1
                        myStringFormat.Alignment = StringAlignment.Near
                        g.DrawString(mytext, myFont, b, i, bmp.Height - myStringSize.Height - j, myStringFormat)

                    Case 0
                        myStringFormat.Alignment = StringAlignment.Center
                        g.DrawString(mytext, myFont, b, bmp.Width / 2, bmp.Height - myStringSize.Height - j, myStringFormat)

                    Case 2
                        myStringFormat.Alignment = StringAlignment.Far
                        g.DrawString(mytext, myFont, b, bmp.Width - i, bmp.Height - myStringSize.Height - j, myStringFormat)

                    Case 4
                        myStringFormat.Alignment = StringAlignment.Near
                        g.DrawString(mytext, myFont, b, i, j, myStringFormat)

                    Case 3
                        myStringFormat.Alignment = StringAlignment.Center
                        g.DrawString(mytext, myFont, b, bmp.Width / 2, j, myStringFormat)

                    Case 5
                        myStringFormat.Alignment = StringAlignment.Far
                        g.DrawString(mytext, myFont, b, bmp.Width - i, j, myStringFormat)

                    Case 7
                        ' RotateTransform(270) maps a drawing point (x, y) to page point (y, -x),
                        ' so text runs upward, j from the left edge. Far alignment at x = -i ends
                        ' the text i pixels below the top.
                        g.RotateTransform(270)
                        myStringFormat.Alignment = StringAlignment.Far
                        g.DrawString(mytext, myFont, b, -i, j, myStringFormat)

                    Case 6
                        g.RotateTransform(270)
                        myStringFormat.Alignment = StringAlignment.Center
                        ' At x = -Height / 2 the centred text lands on the page's vertical middle.
                        g.DrawString(mytext, myFont, b, -bmp.Height / 2, j, myStringFormat)

                    Case 8
                        g.RotateTransform(270)
                        myStringFormat.Alignment = StringAlignment.Near
                        ' At x = i - Height the text starts i pixels above the bottom and runs
                        ' upward.
                        g.DrawString(mytext, myFont, b, i - bmp.Height, j, myStringFormat)

                    Case 10
                        ' RotateTransform(90) maps (x, y) to (-y, x), so text runs downward. The
                        ' translation is prepended, so a drawing y of j lands at page x Width - j,
                        ' and the glyphs extend left from there, inside the right edge.
                        g.RotateTransform(90)
                        g.TranslateTransform(0, -bmp.Width)
                        g.DrawString(mytext, myFont, b, i, j)

                    Case 9
                        g.RotateTransform(90)
                        myStringFormat.Alignment = StringAlignment.Center
                        ' Here the -Width shift is written into y directly instead of a
                        ' translation, with the same result as code 10. Centring on Height / 2
                        ' centres the text down the right edge.
                        g.DrawString(mytext, myFont, b, bmp.Height / 2, j - bmp.Width, myStringFormat)

                    Case 11
                        g.RotateTransform(90)
                        myStringFormat.Alignment = StringAlignment.Far
                        g.DrawString(mytext, myFont, b, bmp.Height - i, j - bmp.Width, myStringFormat)

                    Case 12
                        myStringFormat.Alignment = StringAlignment.Center
                        g.DrawString(mytext, myFont, b, bmp.Width / 2, bmp.Height / 2 - myStringSize.Height / 2, myStringFormat)

                    Case 13
                        g.RotateTransform(90)
                        myStringFormat.Alignment = StringAlignment.Center
                        ' Code 13 lands at page (Width / 2 + h / 2, Height / 2). Because rotated
                        ' glyphs extend to the left, the text straddles both centre lines.
                        g.DrawString(mytext, myFont, b, bmp.Height / 2, -bmp.Width / 2 - myStringSize.Height / 2, myStringFormat)

                    Case 14

                End Select
            End If
            g.ResetTransform()
            g.Dispose()
            Return ""
        Catch ex As Exception
            If Not g Is Nothing Then
                g.ResetTransform()
                g.Dispose()
            End If

            Return "Error with annotation"
        End Try
    End Function
    ''' <summary>
    ''' Draws the annotation text of specs row 9 into image2 with GDI, using one TextOut per line
    ''' split on Cr. Its position codes match convert_annotation, but each line's reference point is
    ''' computed by hand. Returns "" or "Error with annotation".
    ''' </summary>
    Public Function convert_annotationAPI(ByVal outputfile As String, ByVal nrpages As Integer, ByVal pagenumber As Integer) As String
        ' The form's Graphics is used only to measure lines, and it is disposed on both the
        ' success and the error path.
        Dim g3 As System.Drawing.Graphics = Me.CreateGraphics()
        ' Startup is paired with Shutdown on both the success and the Catch path.
        RasterCodecs.Startup()
        Dim codecs As RasterCodecs = New RasterCodecs

        Try
            Dim Ln_Txt As String
            Dim myref As System.Drawing.Color
            Dim Ln_Txt_Color As Integer
            Dim h2 As IntPtr
            Dim Ln_Txt_Color_Hex As Integer
            Dim Ln_Txt_Color_Str As String
            Dim mystring As String
            Dim Ln_Txt_Face As String
            Dim Ln_Txt_Font As System.Drawing.Font

            Dim Ln_Txt_Width As Integer

            Dim Ln_Txt_Italic As Integer
            Dim Ln_Txt_X As Integer
            Dim Ln_Txt_Y As Integer
            Dim Ln_Txt_Weight As Integer
            Dim Ln_Txt_H As Integer


            Dim Ln_Txt_W As Integer
            Dim Ln_Txt_OldFont As Integer
            Dim Ln_Txt_Pos As Integer
            Dim Ln_Txt_Orientation As Integer
            Dim Ln_Txt_Escapement As Integer
            Dim Ln_Txt_Underline As Integer

            Dim TextSize As Integer

            Dim Ln_Font_Size_Factor As Single

            Ln_Txt = ""
            Ln_Txt_Pos = specs(9, 0)
            Ln_Txt_Orientation = 0

            ' GDI escapement is in tenths of a degree, counterclockwise. 900 makes codes 6 to 8
            ' run upward, and 2700 makes codes 9 to 11 and 13 run downward.
            Select Case Ln_Txt_Pos
                Case 6
                    Ln_Txt_Orientation = 900
                Case 7
                    Ln_Txt_Orientation = 900
                Case 8
                    Ln_Txt_Orientation = 900
                Case 9
                    Ln_Txt_Orientation = 2700
                Case 10
                    Ln_Txt_Orientation = 2700
                Case 11
                    Ln_Txt_Orientation = 2700
                Case 13
                    Ln_Txt_Orientation = 2700
            End Select

            h2 = image2.CreateLeadDC

            myref = System.Drawing.Color.FromArgb(specs(9, 6))
            Ln_Txt_Color = myref.ToArgb

            ' GDI colours are 0x00BBGGRR, so the hex string is built as blue, green, red. Opaque
            ' red gives "0000FF", which is 255. Alpha is dropped, so the opacity step of specs(9,
            ' 7) has no effect here.
            Ln_Txt_Color_Str = myref.B.ToString("X2") & myref.G.ToString("X2") & myref.R.ToString("X2")

            Ln_Txt_Color_Hex = Int32.Parse(Ln_Txt_Color_Str, Globalization.NumberStyles.HexNumber)


            ' 0 is black and 16777215 is white. Any other colour sets bits_min to 8.
            If Ln_Txt_Color_Hex <> 0 And Ln_Txt_Color_Hex <> 16777215 Then
                bits_min = 8
            End If

            result = SetTextColor(h2, Ln_Txt_Color_Hex)
            Ln_Txt_X = 0
            Ln_Txt_Y = 0

            ' The font height in pixels is the size times the horizontal dpi over 63. Size 10 at
            ' 300 dpi gives 47.6, stored as 48.
            Ln_Txt_H = Val(specs(9, 4)) * image2.XResolution / 63

            Ln_Txt_Weight = 400
            Ln_Txt_Italic = 0
            Ln_Txt_Underline = 0

            ' The style value holds GDI+ FontStyle flags: 1 bold, 2 italic, 4 underline. Strikeout
            ' (8) is dropped.
            TextSize = Val(specs(9, 5)) And 7
            If TextSize >= 4 Then
                Ln_Txt_Underline = 1
                TextSize = TextSize - 4
            End If
            If TextSize >= 2 Then
                Ln_Txt_Italic = 1
                TextSize = TextSize - 2
            End If
            If TextSize >= 1 Then
                Ln_Txt_Weight = 800
            End If

            Ln_Txt_Escapement = 32

            Ln_Txt_Face = specs(9, 3)
            Ln_Txt_Width = 0

            ' This GDI+ font mirrors the bold and italic choice but not underline, and takes
            ' Ln_Txt_H as a point size. It is used only for measuring with g3.
            If Ln_Txt_Weight = 800 And Ln_Txt_Italic = 1 Then
                Ln_Txt_Font = New System.Drawing.Font(Ln_Txt_Face, Ln_Txt_H, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
            ElseIf Ln_Txt_Weight = 800 Then
                Ln_Txt_Font = New System.Drawing.Font(Ln_Txt_Face, Ln_Txt_H, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            ElseIf Ln_Txt_Italic = 1 Then
                Ln_Txt_Font = New System.Drawing.Font(Ln_Txt_Face, Ln_Txt_H, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
            Else
                Ln_Txt_Font = New System.Drawing.Font(Ln_Txt_Face, Ln_Txt_H, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            End If

            ' The third CreateFont argument, the escapement, receives the orientation chosen
            ' above. Weight 800 or 400 and the italic and underline flags come from the style
            ' bits.
            Ln_Txt_W = CreateFont(Ln_Txt_H, Ln_Txt_Width, Ln_Txt_Orientation, 0, Ln_Txt_Weight, Ln_Txt_Italic, Ln_Txt_Underline, 0, 0, 0, 0, 0, Ln_Txt_Escapement, Ln_Txt_Face)
            ' The previously selected font is kept so it can be reselected before the created font
            ' is deleted.
            Ln_Txt_OldFont = SelectObject(h2, Ln_Txt_W)

            result = SetBkMode(h2, 0)

            mystring = ""
            ' The factor starts at -0.75 and gains 1 per line, giving offsets of 0.25, 1.25, 2.25
            ' line heights. Top codes move each later line down, and bottom codes move it up, so
            ' at the bottom the first line is lowest. Rotated codes move later lines across, away
            ' from their edge.
            Ln_Font_Size_Factor = -0.75
            Dim Nr_Sp As Integer
            ' The side margin is 1/8 inch in pixels, 38 at 300 dpi.
            Nr_Sp = image2.XResolution / 8

            Dim lines() As String
            Dim j As Integer
            lines = specs(9, 9).Split(ControlChars.Cr)

            For j = 0 To lines.GetUpperBound(0)
                mystring = lines(j)
                Ln_Font_Size_Factor = Ln_Font_Size_Factor + 1

                If mystring.IndexOf("[") <> -1 Then
                    mystring = Placeholder(mystring, outputfile, nrpages, pagenumber)
                End If

                ' Splitting on Cr leaves the Lf of a CrLf at the start of the next line, and
                ' it is dropped here. An empty element, such as the one after a trailing Cr,
                ' is drawn as an empty line.
                If mystring.StartsWith(vbLf) Then
                    mystring = mystring.Substring(1)
                End If


                Dim myStringSize As System.Drawing.SizeF
                myStringSize = g3.MeasureString(mystring, Ln_Txt_Font)
                ' Both g3 measurements are scaled by 0.64 before being used as image pixels for
                ' the offsets below.
                myStringSize.Width = myStringSize.Width * 0.64
                myStringSize.Height = myStringSize.Height * 0.64
                myStringSize.Height = myStringSize.Height

                Select Case Ln_Txt_Pos
                    Case 1
                        Ln_Txt_X = Nr_Sp
                        Ln_Txt_Y = image2.Height - myStringSize.Height - (Ln_Font_Size_Factor * myStringSize.Height)
                    Case 0
                        ' Horizontal centring: a 500 px line on a 2480 px wide image starts at x =
                        ' 990.
                        Ln_Txt_X = (image2.Width - myStringSize.Width) / 2
                        Ln_Txt_Y = image2.Height - myStringSize.Height - (Ln_Font_Size_Factor * myStringSize.Height)
                    Case 2
                        Ln_Txt_X = image2.Width - myStringSize.Width - Nr_Sp
                        Ln_Txt_Y = image2.Height - myStringSize.Height - (Ln_Font_Size_Factor * myStringSize.Height)

                    Case 4
                        Ln_Txt_X = Nr_Sp
                        Ln_Txt_Y = 0 + (Ln_Font_Size_Factor * myStringSize.Height)
                    Case 3
                        Ln_Txt_X = (image2.Width - myStringSize.Width) / 2
                        Ln_Txt_Y = 0 + (Ln_Font_Size_Factor * myStringSize.Height)
                    Case 5
                        Ln_Txt_X = image2.Width - myStringSize.Width - Nr_Sp
                        Ln_Txt_Y = 0 + (Ln_Font_Size_Factor * myStringSize.Height)

                    Case 7
                        ' With escapement 900 a line runs upward from its start point. Code 7
                        ' starts its width plus the margin below the top and so ends the margin
                        ' from the top; code 6 is centred; code 8 starts the margin above the
                        ' bottom.
                        Ln_Txt_X = (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = myStringSize.Width + Nr_Sp
                    Case 6
                        Ln_Txt_X = (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = (image2.Height + myStringSize.Width) / 2
                    Case 8
                        Ln_Txt_X = (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = image2.Height - Nr_Sp
                    Case 10
                        ' With escapement 2700 a line runs downward from y, and x counts in from
                        ' the right edge by the line offset. Code 10 starts the margin below the
                        ' top, 9 is centred, and 11 ends the margin above the bottom.
                        Ln_Txt_X = image2.Width - (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = Nr_Sp
                    Case 9
                        Ln_Txt_X = image2.Width - (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = (image2.Height - myStringSize.Width) / 2
                    Case 11
                        Ln_Txt_X = image2.Width - (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = image2.Height - myStringSize.Width - Nr_Sp
                    Case 12
                        Ln_Txt_X = (image2.Width - myStringSize.Width) / 2
                        Ln_Txt_Y = (image2.Height / 2) + (Ln_Font_Size_Factor * myStringSize.Height)
                    Case 13
                        ' Code 13 centres the text down the page, with later lines moving left of
                        ' the centre.
                        Ln_Txt_X = (image2.Width / 2) - (Ln_Font_Size_Factor * myStringSize.Height)
                        Ln_Txt_Y = (image2.Height - myStringSize.Width) / 2
                    Case 14


                        ' Code 14 converts values as convert_annotation does. A negative x puts
                        ' the line's right end that distance from the right edge. A negative y
                        ' counts up from the bottom, and lines stack upward as with the bottom
                        ' codes.
                        Ln_Txt_X = (Val(specs(9, 1)) * image2.XResolution) / cm
                        Ln_Txt_Y = (Val(specs(9, 2)) * image2.YResolution) / cm + (Ln_Font_Size_Factor * myStringSize.Height)

                        If Val(specs(9, 1)) < 0 Then
                            Ln_Txt_X = image2.Width - myStringSize.Width + Ln_Txt_X
                        End If

                        If Val(specs(9, 2)) < 0 Then
                            Ln_Txt_Y = image2.Height - myStringSize.Height - (Ln_Font_Size_Factor * myStringSize.Height) + ((Val(specs(9, 2)) * image2.YResolution / cm))
                        End If
                End Select
                ' The string length is passed explicitly as the character count TextOut draws.
                result = TextOut(h2, Ln_Txt_X, Ln_Txt_Y, mystring, mystring.Length)

            Next j

            ' Reselecting the old font returns the created one from SelectObject, so DeleteObject
            ' frees it only after it is no longer selected in the DC.
            DeleteObject(SelectObject(h2, Ln_Txt_OldFont))
            RasterImage.DeleteLeadDC(h2)
            codecs.Dispose()
            RasterCodecs.Shutdown()
            If Not g3 Is Nothing Then
                g3.Dispose()
            End If

            Return ""
        Catch ex As Exception
            codecs.Dispose()
            RasterCodecs.Shutdown()
            If Not g3 Is Nothing Then
                g3.Dispose()
            End If

            Return "Error with annotation"
        End Try
    End Function

#End Region

#Region "Sub convert_watermark()"

    ''' <summary>
    ''' Draws specs(10, 3) across bmp in Arial with a half-transparent dark grey. specs(10, 1) set
    ''' to 0 or 2 gives filled text, and any other value gives an outline. specs(10, 0) picks the
    ''' vertical position. Returns "" or "Error with watermark".
    ''' </summary>
    Public Function convert_watermark() As String

        ' This local g hides the class field g, also in the Catch.
        Dim g As System.Drawing.Graphics = Nothing
        Try

            Dim mykeytext As String
            Dim myStringSize As SizeF
            Dim myColor As Color
            Dim myBrush As SolidBrush
            Dim myPath As GraphicsPath
            Dim myFont As Font
            Dim myPosition As PointF
            Dim mystep As Integer = 100
            Dim factor As Single

            mykeytext = specs(10, 3)

            ' The same alpha-128 grey is used for the brush of filled text and the pen of outlined
            ' text.
            myColor = Color.FromArgb(128, 32, 32, 32)
            myPath = New GraphicsPath
            myFont = New Font("Arial", 56)
            g = Graphics.FromImage(bmp)
            myStringSize = g.MeasureString(mykeytext, myFont)

            myBrush = New SolidBrush(myColor)


            ' With mystep still 100, the font size is 72 * factor points: 103.68 pt for modes
            ' above 1, 69.12 pt otherwise.
            If Val(specs(10, 1)) > 1 Then
                factor = 1.44
            Else
                factor = 0.96
            End If

            ' The 56 pt measurement is only a probe. If the scaled text would pass 95% of the
            ' page width, factor becomes page width over the probe width at 72 pt. A 3000 px
            ' probe on a 2480 px page gives about 0.64, about 46 pt.
            Dim probewidth72 As Single = myStringSize.Width * 72 / 56
            If probewidth72 * factor > bmp.Width * 0.95 Then

                factor = bmp.Width / probewidth72

                ' This branch and the Else branch take the same steps; they differ only in that
                ' factor was recomputed to fit the page width.
                myFont = New Font("Arial", 72 * factor * mystep / 100)

                myStringSize = g.MeasureString(mykeytext, myFont)

                ' Position 0 centres the text in the free height, 1 puts it at a quarter, and 2 at
                ' two thirds. With 3508 px of height and 300 px of text these give 1604, 802 and
                ' about 2139. Other values leave Y at 0.
                Select Case CInt(specs(10, 0))
                    Case 0
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 2
                    Case 1
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 4
                    Case 2
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 1.5
                End Select

                ' The text is centred horizontally in the leftover width.
                myPosition.X = (bmp.Width - myStringSize.Width) / 2

                If Val(specs(10, 1)) = 0 Or Val(specs(10, 1)) = 2 Then
                    g.DrawString(mykeytext, myFont, myBrush, myPosition.X, myPosition.Y)
                Else
                    ' The outline path takes its em size in pixels, dpi * factor. At bmp's
                    ' resolution this equals 72 * factor points, so the outline matches the
                    ' measured size; 300 dpi and factor 0.96 give 288 px. The pen is 2 px per 96
                    ' dpi, 6.25 at 300 dpi.
                    mystep = bmp.VerticalResolution
                    myPath.AddString(mykeytext, myFont.FontFamily, myFont.Style, mystep * factor, myPosition, New StringFormat)
                    g.DrawPath(New Pen(myColor, mystep / 96 * 2), myPath)
                End If
            Else

                myFont = New Font("Arial", 72 * factor * mystep / 100)

                myStringSize = g.MeasureString(mykeytext, myFont)

                Select Case CInt(specs(10, 0))
                    Case 0
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 2
                    Case 1
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 4
                    Case 2
                        myPosition.Y = (bmp.Height - myStringSize.Height) / 1.5
                End Select

                myPosition.X = (bmp.Width - myStringSize.Width) / 2

                If Val(specs(10, 1)) = 0 Or Val(specs(10, 1)) = 2 Then
                    g.DrawString(mykeytext, myFont, myBrush, myPosition.X, myPosition.Y)
                Else
                    mystep = bmp.VerticalResolution
                    myPath.AddString(mykeytext, myFont.FontFamily, myFont.Style, factor * mystep, myPosition, New StringFormat)
                    g.DrawPath(New Pen(myColor, mystep / 96 * 2), myPath)
                End If

            End If

            g.ResetTransform()
            g.Dispose()
            ' The brush, path and last font are released only on success; the Catch disposes just
            ' g.
            myBrush.Dispose() : myPath.Dispose() : myFont.Dispose()
            Return ""

        Catch ex As Exception
            If Not g Is Nothing Then
                g.ResetTransform()
                g.Dispose()
            End If
            Return "Error with watermark"

        End Try
    End Function

#End Region

End Class
