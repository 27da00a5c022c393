<Collection("Main window")>
Public Class DialogTests
    Private ReadOnly folder As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        main.Reset()
    End Sub

    Private Shared Function Dark(page As Integer, x As Integer, y As Integer) As Color
        Return If(x < 40, Color.Black, Color.White)
    End Function

    <Fact>
    Public Sub PdfAHoldsEveryPageOfEachFileAndSkipsUnreadableOnes()
        Directory.CreateDirectory(IO.Path.Combine(folder, "sub"))
        TiffFiles.Write(IO.Path.Combine(folder, "three.tif"), 3, 200, 100, 1, AddressOf Dark)
        TiffFiles.Write(IO.Path.Combine(folder, "sub", "one.tif"), 1, 200, 100, 24, AddressOf Dark)
        File.WriteAllText(IO.Path.Combine(folder, "notes.txt"), "not an image")
        Dim pdf As New CylaRix.FormPDF
        pdf.Show()
        pdf.ComboBoxFilter.SelectedItem = "*.tif"
        pdf.CheckBoxSubfolders.Checked = True
        pdf.ComboBoxType.SelectedIndex = 1
        pdf.selectfolder(folder)
        Assert.Equal(2, pdf.pdffiles.Count)
        pdf.pdffiles.Add(IO.Path.Combine(folder, "notes.txt"))
        Dim skipped = MainWindow.Answer("Convert to PDF", DialogResult.OK)
        pdf.ButtonOK.PerformClick()
        Assert.NotNull(skipped())
        pdf.Close()
        Dim content = IO.File.ReadAllText(IO.Path.Combine(folder, "three.pdf"), System.Text.Encoding.ASCII)
        Assert.Equal(3, System.Text.RegularExpressions.Regex.Matches(content, "/Type\s*/Page\b").Count)
        Assert.Contains("pdfaid:part", content)
        Assert.True(File.Exists(IO.Path.Combine(folder, "sub", "one.pdf")))
        Assert.False(File.Exists(IO.Path.Combine(folder, "notes.pdf")))
    End Sub
End Class
