' Post-processing and template handling for the main form. convert_flood whitens every non-white
' region touching a point just inside each corner of the shared page bitmap bmp, using GDI flood
' fills on a working copy, then rebuilds bmp and the LEADTOOLS image image2 from the result. The
' template handlers save the specs grid to an XML file as one pipe-joined string per row and read
' it back. After loading, they set the f_status flags and swap each f(i) picture between f_bmp1
' and f_bmp2 to show which setting groups hold values. The other handlers reset options, clear
' templates, or route file viewing to openview or openreviewfiles.
Imports System.IO
Imports Leadtools
Imports Leadtools.Codecs
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns "" on success and an error text on any exception, so callers test the string rather
    ''' than catch. Only bmp and image2 change, and only when at least one corner was not white.
    ''' </summary>
    Private Function convert_flood() As String
        Try

            Dim bmpwidth As Integer = bmp.Width
            Dim bmpheight As Integer = bmp.Height
            Dim bmphres As Integer = bmp.HorizontalResolution
            Dim bmpvres As Integer = bmp.VerticalResolution
            ' Each pass places the seed one twelfth of the resolution in from two edges. For
            ' example, at 300 dpi a 2550 by 3300 page gives (25,25), (2525,25), (2525,3275) and
            ' (25,3275).
            Dim x As Integer = 0
            Dim y As Integer = 0
            Dim fillcolor As Color = Color.White
            Dim newcolor As Integer = fillcolor.ToArgb()
            ' All four fills go into this copy, which is replaced by the filled result after each
            ' pass, so later corners see earlier fills.
            Dim bmpdraw As Bitmap = bmp.Clone()

            Dim specialfloodexecuted As Boolean = False

            Dim g, dc1, dc2, b, i, j As Integer
            For i = 0 To 3
                Select Case i
                    Case 0
                        x = bmphres / 12 ' 30px with a 360dpi image
                        y = bmpvres / 12
                    Case 1
                        x = bmpwidth - bmphres / 12 ' 30px with a 360dpi image
                        y = bmpvres / 12
                    Case 2
                        x = bmpwidth - bmphres / 12 ' 30px with a 360dpi image
                        y = bmpheight - bmpvres / 12
                    Case 3
                        x = bmphres / 12 ' 30px with a 360dpi image
                        y = bmpheight - bmpvres / 12
                End Select

                g = GetDC(0)
                dc1 = CreateCompatibleDC(g)
                ' GetHbitmap makes a separate GDI bitmap from bmpdraw, so the fill has to be read
                ' back with FromHbitmap before it shows in bmpdraw.
                Dim hbitmap As IntPtr = bmpdraw.GetHbitmap()
                dc2 = SelectObject(dc1, hbitmap)

                ' Swapping the white brush in leaves the previously selected brush in b;
                ' ExtFloodFill paints with whatever brush is selected in dc1.
                b = CreateSolidBrush(ColorTranslator.ToWin32(fillcolor))
                b = SelectObject(dc1, b)

                Dim refcolor As Color = bmpdraw.GetPixel(x, y)
                Dim refcolornumber As Integer = ColorTranslator.ToWin32(refcolor)
                ' 16777215 is white as a Win32 colour value, so a corner that is already white is
                ' skipped and creates no new bitmap. With fill type 1 (surface fill), ExtFloodFill
                ' repaints every connected pixel of exactly the seed's colour.
                If refcolornumber <> 16777215 Then
                    specialfloodexecuted = True
                    j = ExtFloodFill(dc1, x, y, refcolornumber, 1)
                    bmpdraw.Dispose()
                    bmpdraw = Bitmap.FromHbitmap(hbitmap)
                End If

                ' The old brush is selected back so the white one can be deleted.
                DeleteObject(SelectObject(dc1, b))
                ' The screen DC, the memory DC and the GDI bitmap are freed on every pass, because
                ' each pass creates its own.
                b = ReleaseDC(0, g)
                DeleteDC(dc1)
                b = DeleteObject(hbitmap)

            Next

            If specialfloodexecuted Then
                ' The page is rebuilt as 24 bpp on a white background. A new Bitmap does not take
                ' the source resolution, so it is set back here and again on the new image2.
                bmp = New Bitmap(bmpwidth, bmpheight, PixelFormat.Format24bppRgb)
                Dim g1 As Graphics = Graphics.FromImage(bmp)
                g1.Clear(Color.White)
                Dim rect As New Rectangle(0, 0, bmpwidth, bmpheight)
                g1.DrawImage(bmpdraw, rect, rect, GraphicsUnit.Pixel)
                bmpdraw.Dispose()
                bmpdraw = Nothing
                g1.Dispose()
                bmp.SetResolution(bmphres, bmpvres)
                image2.Dispose()
                image2 = Nothing
                image2 = New RasterImage(bmp)
                Application.DoEvents()
                image2.XResolution = bmphres
                image2.YResolution = bmpvres
            Else
                If bmpdraw IsNot Nothing Then
                    bmpdraw.Dispose()
                    bmpdraw = Nothing
                End If

            End If

            Return ""
        Catch ex As Exception
            Return "Error white flooding"
        End Try
    End Function


    Private Sub TextBoxPageRange2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPageRange2.TextChanged

    End Sub

    Private Sub TextBoxPageRange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPageRange.TextChanged
    End Sub

    Private Sub PanelMenu_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelMenu.Paint

    End Sub

    Private Sub OpenLastCreatedFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLastCreatedFileToolStripMenuItem.Click
        openlastprocessedfile()
    End Sub

    Private Sub OpenLastProcessedFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLastProcessedFileToolStripMenuItem.Click
        openlastprocessedfile()
    End Sub

    ''' <summary>
    ''' Both "open last" menu items come here. The path is whatever SaveFileDialog1 last held, so an
    ''' empty name or a file that no longer exists does nothing.
    ''' </summary>
    Sub openlastprocessedfile()
        Try
            Dim fn As String = SaveFileDialog1.FileName
            If fn <> "" Then
                If System.IO.File.Exists(fn) Then
                    ' The file opens in whichever program is associated with its extension.
                    ' Any failure only beeps.
                    openassociated(SaveFileDialog1.FileName)
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub Tiff2PDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tiff2PDFToolStripMenuItem.Click
        Dim frmpdf As New FormPDF
        frmpdf.ShowDialog()
    End Sub

    Private Sub OtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherSoftwareToolStripMenuItem.Click
        Dim frm As New FormOtherSoftware
        frm.ShowDialog()
    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        ' FilterIndex is 1-based, so 2 preselects the XML filter.
        OpenFileDialogXML.Filter = "All files (*.*)|*.*|XML files (*.xml)|*.xml"
        OpenFileDialogXML.FilterIndex = 2

        ' The folder is created first so the dialog can start in it even on first use.
        If Not System.IO.Directory.Exists(templatefolder) Then
            System.IO.Directory.CreateDirectory(templatefolder)
        End If

        OpenFileDialogXML.InitialDirectory = templatefolder ' path

        If OpenFileDialogXML.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If

        Try
            Dim filename As String = OpenFileDialogXML.FileName

            Dim saveXml As New DataSet
            saveXml.ReadXml(filename)

            Dim table As DataTable = saveXml.Tables(0)
            ' The filter "True" matches every row, so all rows are loaded in document order, and a
            ' later row overwrites the values of an earlier one.
            Dim rows() As DataRow = table.Select("True")

            For Each dataRow As DataRow In rows
                ' Columns Form0 to Form12 must all exist. A missing one throws, and the catch
                ' below reports the file as corrupt.
                For j = 0 To 12

                    Dim b As String = ""
                    Dim s As String = "Form" + (j.ToString)
                    b = dataRow(s)

                    ' Saved rows end with "|", so 13 values split into 14 parts, and the last,
                    ' empty part lands in specs(j,13).
                    Dim allData() As String = b.Split("|")

                    For i = 0 To allData.GetUpperBound(0)
                        specs(j, i) = allData(i)
                    Next

                Next
            Next

            saveXml.Clear()
            saveXml.Dispose()

            ' Indicators 0 to 10 are cleared first, so groups with no values show f_bmp1. Rows 11
            ' and 12 have no indicator.
            For i = 0 To 10
                f_status(i) = False
                f(i).Image = f_bmp1
            Next


            ' Group 0 counts as set if any of its first five flags is True; blank flags count as off.
            If Not {specs(0, 0), specs(0, 1), specs(0, 2), specs(0, 3), specs(0, 4)}.Contains("True") Then

            Else
                f_status(0) = True
                f(0).Image = f_bmp2
            End If

            ' Each group counts as set when any of the listed slots is non-empty. For group 1 this
            ' is slot 9 alone.
            If specs(1, 9) = "" Then

            Else
                f_status(1) = True
                f(1).Image = f_bmp2
            End If


            If specs(2, 0) = "" And specs(2, 1) = "" Then

            Else
                f_status(2) = True
                f(2).Image = f_bmp2
            End If
            If specs(3, 0) = "" And specs(3, 1) = "" And specs(3, 2) = "" And specs(3, 3) = "" Then

            Else
                f_status(3) = True
                f(3).Image = f_bmp2
            End If
            If specs(4, 0) = "" And specs(4, 1) = "" Then

            Else
                f_status(4) = True
                f(4).Image = f_bmp2
            End If
            If specs(5, 0) = "" And specs(5, 1) = "" Then

            Else
                f_status(5) = True
                f(5).Image = f_bmp2
            End If
            If specs(6, 0) = "" And specs(6, 1) = "" Then

            Else
                f_status(6) = True
                f(6).Image = f_bmp2
            End If
            If specs(7, 0) = "" And specs(7, 1) = "" Then

            Else
                f_status(7) = True
                f(7).Image = f_bmp2
            End If


            ' No test here reads group 8, so its indicator stays cleared after a load.
            If specs(9, 9) = "" Then

            Else
                f_status(9) = True
                f(9).Image = f_bmp2
            End If
            If specs(10, 3) = "" Then

            Else
                f_status(10) = True
                f(10).Image = f_bmp2
            End If
        Catch ex As Exception
            MessageBox.Show("XML file may be corrupt.  Please recreate the template.", "Error Opening XML File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub CreateTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateTemplateToolStripMenuItem.Click

        SaveFileDialogXML.Filter = "All files (*.*)|*.*|XML files (*.xml)|*.xml"
        SaveFileDialogXML.FilterIndex = 2

        If Not System.IO.Directory.Exists(templatefolder) Then
            System.IO.Directory.CreateDirectory(templatefolder)
        End If
        SaveFileDialog1.AddExtension = True
        SaveFileDialogXML.InitialDirectory = templatefolder ' path

        If SaveFileDialogXML.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If

        Try
            Dim xmlpath As String = SaveFileDialogXML.FileName
            ' The writer creates or overwrites the chosen file. The root element is Template, with
            ' one child element per row.
            Dim objTextWriter As New Xml.XmlTextWriter(xmlpath, System.Text.Encoding.UTF8)

            objTextWriter.WriteStartDocument()
            objTextWriter.WriteStartElement("Template")

            For i = 0 To 12 ' number of templates
                Dim s As String = ""
                For j = 0 To 12
                    ' Only slots 0 to 12 of each row are written, each followed by "|". A value
                    ' that itself contains "|" would be split into extra slots when it is read
                    ' back.
                    s = s & specs(i, j) & "|"
                Next
                objTextWriter.WriteStartElement("Form" + (i.ToString))
                objTextWriter.WriteString(s)
                objTextWriter.WriteEndElement()
            Next

            objTextWriter.WriteEndDocument()
            objTextWriter.Flush()
            objTextWriter.Close()
        Catch ex As Exception
            MessageBox.Show("Error encountered when saving the settings. Try a different directory name.", "Error Saving Settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' A right-click, or more than one entry in filenamearray (upper bound above 0), opens the
    ''' review list instead of a single file.
    ''' </summary>
    Private Sub ButtonFileView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonFileView.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            openreviewfiles()
            Exit Sub
        End If


        If filenamearray.GetUpperBound(0) > 0 Then
            openreviewfiles()
            Exit Sub
        End If


        ' With a single file, that file becomes the selected and viewed entry at index 0.
        view_filename = filenamearray(0)

        filenamearray_selected = 0
        openview(filenamearray(0), 0)

    End Sub

    Private Sub ButtonFileView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFileView2.Click
        openreviewfiles()
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Clears slots 0 to 20 of all 13 template rows, then shows every indicator as unset.
        For j = 0 To 12
            For i = 0 To 20
                specs(j, i) = ""
            Next
        Next

        For i = 0 To 10
            f_status(i) = False
            f(i).Image = f_bmp1
        Next
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked

    End Sub

    ''' <summary>
    ''' Restores the output options to their defaults on any button. A right-click also wipes the
    ''' template grid and indicators, the same way LinkLabel4 does.
    ''' </summary>
    Private Sub LinkLabel5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LinkLabel5.MouseUp

        CheckBoxFillorder.Checked = False
        CheckBoxMultistrip.Checked = False
        CheckBoxOverwriteFiles.Checked = False
        ComboBoxGraphicsFormat.SelectedIndex = 0
        ComboBoxTiffCompression.SelectedIndex = 0
        ComboBoxColorDepth.SelectedIndex = 0
        ComboBoxJPEGQ.SelectedIndex = 1
        ComboBoxFilter.Text = defaultfilter
        CheckBoxSubfolders.Checked = False

        TextBoxPageRange.Text = ""
        TextBoxPageRange2.Text = ""

        If e.Button = MouseButtons.Right Then
            For j = 0 To 12
                For i = 0 To 20
                    specs(j, i) = ""
                Next
            Next

            For i = 0 To 10
                f_status(i) = False
                f(i).Image = f_bmp1
            Next
        End If
    End Sub


End Class
