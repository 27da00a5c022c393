' Shows one page of a multi-page image file in a scrollable picture box, using LEADTOOLS to read
' and convert the page. The file name is read from the form's Tag and the page count from
' ButtonPages.Tag. Up to 50 pages are offered as a popup menu whose click handler loads the page.
' Longer files ask for a number in an input box and load the page in the button handler. Both
' paths dispose the previous bitmap, convert the chosen page to a GDI+ image, size the picture box
' from the image's dots per inch, and write file details to the status bar.
Imports Leadtools
Imports Leadtools.Codecs
Imports System.IO

Public Class FormView
    ' Allgemeine Deklarationen
    Dim previouspage As Integer = 2
    ''' <summary>
    ''' A single menu reused on every click; its items are rebuilt each time.
    ''' </summary>
    Dim dropdown As New ContextMenuStrip

    ' Formular verlassen
    Private Sub FormView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ' Formularvorbereitung
    Private Sub FormView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.AutoScroll = True
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        StartPosition = FormStartPosition.Manual
        ' The working area width is capped at 1080, so the form is at most 780 wide; a 1920x1040
        ' area gives a 780x1016 form and a 750x956 panel.
        Dim Ausgabe As Size
        Ausgabe = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Size
        If Ausgabe.Width > 1080 Then Ausgabe.Width = 1080
        Width = Ausgabe.Width - 300
        Height = Ausgabe.Height - 24
        Panel1.Width = Width - 30
        Panel1.Height = Height - 60
        Top = 0

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ' Formular anpassen
    Private Sub FormView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the scrolling panel 30 pixels narrower and 60 shorter than the form, matching the
        ' load layout.
        Panel1.Width = Width - 30
        Panel1.Height = Height - 60
    End Sub

    ' zur Seite springen
    Private Sub ButtonPages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPages.Click

        ' Jetzt können wir loslegen und die Statusleiste rechts aktualisieren
        Try
            Dim anzahl As Integer = CInt(ButtonPages.Tag)

            ' 50 pages or fewer get a clickable list; more would make the menu unwieldy, so a
            ' typed number is used instead.
            If anzahl < 51 Then
                ' Erstelle ein neues Dropdown-Menü
                dropdown.Items.Clear()


                For index As Integer = 1 To anzahl
                    ' Einträge im Dropdown-Menü anhängen
                    dropdown.Items.Add("Page " & index)
                Next index

                ' Removing before adding keeps the shared menu from gaining one more handler per
                ' click, which would load the page several times.
                RemoveHandler dropdown.ItemClicked, AddressOf dropdown_ItemClicked
                AddHandler dropdown.ItemClicked, AddressOf dropdown_ItemClicked

                dropdown.Show(Me, New System.Drawing.Point(4, 30))
            Else

                Dim dateiname As String = CStr(Tag)
                If previouspage = 0 Then previouspage = 2
                Dim antwort As String = InputBox("Please enter a page number between 1 and " & anzahl & ".", "Select a Page", CStr(previouspage))
                If antwort.Trim = "" Then Exit Sub
                ' Val gives 0 for text that is not a number, which the range check below rejects.
                Dim seitennummer As Integer = Val(antwort)
                If seitennummer < 1 Or seitennummer > anzahl Then MessageBox.Show("Invalid page number.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub


                If bmpview IsNot Nothing Then
                    bmpview.Dispose()
                    bmpview = Nothing
                End If

                RasterCodecs.Startup()
                Dim codecs As RasterCodecs
                codecs = New RasterCodecs

                ' Bild anzeigen
                Dim imageinfo As CodecsImageInfo = codecs.GetInformation(dateiname, True)

                Dim bild As RasterImage = codecs.Load(dateiname)
                ' The page is chosen on the loaded image before conversion, so the GDI+ copy shows
                ' that page.
                bild.Page = seitennummer

                bmpview = bild.ConvertToGdiPlusImage
                bild.Dispose()
                Dim resx As Integer = bmpview.HorizontalResolution
                Dim resy As Integer = bmpview.VerticalResolution

                ' Pixels over dpi give inches, times 100 and divided by 1.2 gives the display
                ' size: 2480 pixels at 300 dpi makes 826.7 / 1.2, about 689.
                frmView.PictureBox1.Width = (bmpview.Width / resx * 100) / 1.2
                frmView.PictureBox1.Height = (bmpview.Height / resy * 100) / 1.2

                If frmView.PictureBox1.Image IsNot Nothing Then frmView.PictureBox1.Image.Dispose()
                frmView.PictureBox1.Image = bmpview.GetThumbnailImage(frmView.PictureBox1.Width, frmView.PictureBox1.Height, Nothing, System.IntPtr.Zero)


                ' SizeDisk is shown in KB to one decimal, so 204800 bytes reads 200.0 KB.
                frmView.ToolStripStatusLabel1.Text = "  Resolution: " & imageinfo.XResolution & "x" & imageinfo.YResolution & "  " & imageinfo.Width & "x" & imageinfo.Height & " Pixels   Size: " & Format(imageinfo.SizeDisk / 1024, "0.0") & " KB   Format: " & imageinfo.Format.ToString & "  Pages: " & imageinfo.TotalPages
                RasterCodecs.Shutdown()

                ' After choosing page 3 of 10 the next suggestion is 4; choosing the last page
                ' leaves the suggestion unchanged.
                If anzahl > seitennummer Then previouspage = seitennummer + 1
                frmView.BringToFront()
            End If

        Catch ex As Exception
            ' Fehlermeldung anzeigen
            Dim FehlerMeldung As String
            FehlerMeldung = "Only the most common file formats are displayed."
            MessageBox.Show(FehlerMeldung & vbNewLine & vbNewLine & ex.Message, "Display", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub


    Private Sub Page1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dropdown_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        Dim selected As String
        Dim pagenumber As Integer

        selected = e.ClickedItem.ToString
        ' Item text is "Page n", and the first five characters are "Page ", so "Page 12" yields
        ' 12.
        pagenumber = Val(selected.Substring(5))
        Dim dateiname As String


        If bmpview IsNot Nothing Then
            bmpview.Dispose()
            bmpview = Nothing
        End If

        Try

            dateiname = CStr(Tag)
            RasterCodecs.Startup()
            Dim codecs As RasterCodecs
            codecs = New RasterCodecs

            ' Bild anzeigen
            Dim imageinfo As CodecsImageInfo = codecs.GetInformation(dateiname, True)

            Dim bild As RasterImage = codecs.Load(dateiname)
            bild.Page = pagenumber


            bmpview = bild.ConvertToGdiPlusImage
            bild.Dispose()
            Dim resx As Integer = bmpview.HorizontalResolution
            Dim resy As Integer = bmpview.VerticalResolution

            frmView.PictureBox1.Width = (bmpview.Width / resx * 100) / 1.2
            frmView.PictureBox1.Height = (bmpview.Height / resy * 100) / 1.2
            If frmView.PictureBox1.Image IsNot Nothing Then frmView.PictureBox1.Image.Dispose()
            frmView.PictureBox1.Image = bmpview.GetThumbnailImage(frmView.PictureBox1.Width, frmView.PictureBox1.Height, Nothing, IntPtr.Zero)

            ' Unlike the input box path, the size here is the raw SizeDisk value without a unit.
            frmView.ToolStripStatusLabel1.Text = "  Resolution: " & imageinfo.XResolution & "x" & imageinfo.YResolution & "  Size: " & imageinfo.SizeDisk & "  Format: " & imageinfo.Format.ToString & "  Pages: " & imageinfo.TotalPages
            RasterCodecs.Shutdown()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
End Class
