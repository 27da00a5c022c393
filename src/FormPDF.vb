Imports System.IO
Imports Leadtools
Imports Leadtools.Codecs
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.UniversalAccessibility
Imports PdfSharp.UniversalAccessibility.Drawing

''' <summary>
''' Converts graphics files to PDF: each source file becomes a PDF of the same name beside it,
''' one page per image page, each page sized from the image's pixels and resolution.
''' </summary>
Public Class FormPDF
    ''' <summary>
    ''' Paths to convert; picking files and selectfolder each replace the whole list rather than
    ''' adding to it.
    ''' </summary>
    Public pdffiles As New List(Of String)
    ''' <summary>
    ''' Empty after picking single files, so filter and subfolder changes rescan only a folder
    ''' chosen through selectfolder.
    ''' </summary>
    Dim sourcefolder As String = ""

    Private Sub FormPDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each pattern In {"*.*", "*.tif", "*.bmp", "*.png", "*.gif", "*.jpg"}
            ComboBoxFilter.Items.Add(pattern)
        Next
        ' Setting the index raises SelectedIndexChanged during load, but sourcefolder is still
        ' empty then, so no scan runs.
        ComboBoxFilter.SelectedIndex = 0
        ComboBoxType.Items.Add("Standard")
        ComboBoxType.Items.Add("PDF/A")
        ComboBoxType.SelectedIndex = 0
    End Sub

    Private Sub ButtonFiles_Click(sender As Object, e As EventArgs) Handles ButtonFiles.Click
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "Graphics files|*.tif;*.tiff;*.bmp;*.png;*.gif;*.jpg;*.jpeg|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        sourcefolder = ""
        pdffiles = OpenFileDialog1.FileNames.ToList
        showcount(0)
    End Sub

    Private Sub ButtonFolder_Click(sender As Object, e As EventArgs) Handles ButtonFolder.Click
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        selectfolder(FolderBrowserDialog1.SelectedPath)
    End Sub

    ' The folder's files that match the filter, with its nested subfolders when that box is checked.
    Public Sub selectfolder(folder As String)
        sourcefolder = folder
        Dim depth = If(CheckBoxSubfolders.Checked, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
        ' Sorting by full path keeps each subfolder's files together; on Windows a three-letter
        ' pattern such as *.tif also matches .tiff files.
        pdffiles = Directory.GetFiles(folder, ComboBoxFilter.SelectedItem, depth).OrderBy(Function(f) f).ToList
        ' Counts every nested subfolder, including those holding no matching file; 0 hides the
        ' folder count.
        showcount(If(CheckBoxSubfolders.Checked, Directory.GetDirectories(folder, "*", SearchOption.AllDirectories).Length, 0))
    End Sub

    Private Sub Selection_Changed(sender As Object, e As EventArgs) Handles CheckBoxSubfolders.CheckedChanged, ComboBoxFilter.SelectedIndexChanged
        If sourcefolder <> "" Then selectfolder(sourcefolder)
    End Sub

    Sub showcount(folders As Integer)
        ' For example, 12 files in 3 folders shows "Number of files: 12   Number of folders: 3".
        LabelCount.Text = "Number of files: " & pdffiles.Count & If(folders > 0, "   Number of folders: " & folders, "")
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If pdffiles.Count = 0 Then
            MessageBox.Show("Please select the files.", "Convert to PDF", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim converted As Integer = 0
        For Each file In pdffiles
            ' Each file is converted on its own, so one that fails is reported and skipped while
            ' the rest still run; converted counts only successes.
            Try
                convertfile(file, ComboBoxType.SelectedIndex = 1)
                converted += 1
            Catch ex As Exception
                MessageBox.Show(file & " cannot be read and is skipped.", "Convert to PDF", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Next
        Me.Cursor = Cursors.Default
        MessageBox.Show(converted & " of " & pdffiles.Count & " files converted to PDF.", "Convert to PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Writes file.pdf beside the file; a PDF/A document tags each page's image as a figure.</summary>
    Public Sub convertfile(file As String, pdfa As Boolean)
        ' Startup here pairs with Shutdown at the end, once for each file converted.
        RasterCodecs.Startup()
        Dim codecs As New RasterCodecs
        ' Only the page count is read here; the pages are then loaded one at a time.
        Dim pages As Integer = codecs.GetInformation(file, True).TotalPages
        Dim document As New PdfDocument()
        Dim tags As StructureBuilder = Nothing
        If pdfa Then
            document.SetPdfA()
            tags = UAManager.ForDocument(document).StructureBuilder
            tags.BeginElement(PdfGroupingElementTag.Document)
        End If
        For pg As Integer = 1 To pages
            ' Each page is loaded alone and handed to PDFsharp as lossless PNG through a memory
            ' stream.
            Using image As RasterImage = codecs.Load(file, 0, CodecsLoadByteOrder.BgrOrGray, pg, pg), pagebmp As Bitmap = image.ConvertToGdiPlusImage(), ms As New MemoryStream
                pagebmp.Save(ms, Imaging.ImageFormat.Png)
                ' Rewinds after the save so XImage reads the PNG from its start.
                ms.Position = 0
                Dim page As PdfPage = document.AddPage()
                ' Points are inches times 72: a 2480-pixel-wide page at 300 dpi gives 2480 * 72 /
                ' 300 = 595.2 pt, and 3508 pixels tall gives 841.92 pt.
                page.Width = XUnit.FromPoint(image.Width * 72.0 / image.XResolution)
                page.Height = XUnit.FromPoint(image.Height * 72.0 / image.YResolution)
                Using gfx As XGraphics = XGraphics.FromPdfPage(page), picture As XImage = XImage.FromStream(ms)
                    ' The image fills the whole page, so the page's physical size matches the
                    ' source image.
                    Dim area As New XRect(0, 0, page.Width.Point, page.Height.Point)
                    ' Each image sits in its own Figure element, labelled with the file name and
                    ' page number.
                    If pdfa Then tags.BeginElement(PdfIllustrationElementTag.Figure, Path.GetFileName(file) & " page " & pg, area)
                    gfx.DrawImage(picture, area)
                    If pdfa Then tags.End()
                End Using
            End Using
        Next
        ' Closes the Document element opened before the page loop.
        If pdfa Then tags.End()
        ' a.tif becomes a.pdf in the same folder.
        document.Save(Path.ChangeExtension(file, ".pdf"))
        codecs.Dispose()
        RasterCodecs.Shutdown()
    End Sub

    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Dim help As New FormHelpPDF
        help.Show()
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
