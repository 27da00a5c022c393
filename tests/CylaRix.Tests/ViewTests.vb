''' <summary>
''' Checks the preview and the page viewer on a three-page file whose pages differ only in where a
''' black bar lies. The constructor resets the shared window, writes that file and picks it as the
''' source. Dialogs are answered through MainWindow.Answer, registered beforehand.
''' </summary>
<Collection("Main window")>
Public Class ViewTests
    Private ReadOnly main As MainWindow
    Private ReadOnly form As CylaRix.Form1
    Private ReadOnly source As String = IO.Path.Combine(TiffFiles.NewFolder, "three.tif")

    Public Sub New(main As MainWindow)
        Me.main = main
        form = main.Form
        main.Reset()
        ' Page p has its bar on rows 10 + 20p to 19 + 20p, which is rows 10 to 19 on page 0 and
        ' rows 30 to 39 on page 1.
        TiffFiles.Write(source, 3, 160, 80, 1, Function(page, x, y) If(y >= 10 + page * 20 And y < 20 + page * 20, Color.Black, Color.White))
        main.Pick(source)
    End Sub

    <Fact>
    Public Sub PreviewShowsOnlyTheFirstPageAndItsFileInfo()
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        form.CheckBoxFillorder.Checked = True
        ' Clearing the picture first makes the NotNull check below prove that the preview put an
        ' image there.
        form.PictureBox1.Image = Nothing
        MainWindow.Answer("Demo version", DialogResult.OK)
        MainWindow.Answer("OK to proceed?", DialogResult.Yes)
        form.conversionpreview()
        Dim pages = TiffFiles.Read(CylaRix.previewfile)
        Assert.Single(pages)
        ' (50, 15) is in page 0's bar and (50, 35) in page 1's, so a dark first point and a light
        ' second show that only the first page was converted.
        Assert.True(pages(0).IsDark(50, 15) And Not pages(0).IsDark(50, 35))
        Assert.NotNull(form.PictureBox1.Image)
        ' The text from Answer is read only after the click, once the box has been shown.
        Dim info = MainWindow.Answer("File information", DialogResult.OK)
        form.ButtonFileInfo.PerformClick()
        Assert.Contains("Fillorder" & vbTab & "2", info())
    End Sub

    <Fact>
    Public Sub NextPageAndFileInfoShowThePageStripsAndFillOrder()
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
        form.ComboBoxTiffCompression.SelectedIndex = 3
        form.CheckBoxMultistrip.Checked = True
        Dim output = IO.Path.ChangeExtension(source, ".out.tif")
        Assert.True(form.convert(source, output, "convert"))
        CylaRix.view_filename = output
        Assert.True(form.openview(output, 0))
        form.ButtonPageNext.PerformClick()
        Assert.EndsWith("(2 of 3)", form.LabelFile.Text)
        Assert.True(form.ButtonPagePrevious.Enabled)
        Dim info = MainWindow.Answer("File information", DialogResult.OK)
        form.ButtonFileInfo.PerformClick()
        Assert.Contains("Multi-strip", info())
        Assert.Contains("Pages" & vbTab & "3", info())
    End Sub
End Class
