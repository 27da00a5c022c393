<Collection("Main window")>
Public Class MainWindowTests
    Private ReadOnly main As MainWindow

    Public Sub New(main As MainWindow)
        Me.main = main
    End Sub

    <Fact>
    Public Sub StartsInDemoModeWithOptionRowsOffAndListsFilled()
        Dim form = main.Form
        Assert.EndsWith("DEMO VERSION", form.Text)
        Dim rows = form.PanelOptions.Controls.OfType(Of PictureBox)().Where(Function(row) TypeOf row.Tag Is Integer).ToList()
        Assert.Equal(11, rows.Count)
        For Each row In rows
            Dim centre = CType(row.Image, Bitmap).GetPixel(8, 8)
            Assert.True(centre.R = centre.G And centre.G = centre.B, "option icon is grey (off)")
        Next
        Assert.Equal(7, form.ComboBoxGraphicsFormat.Items.Count)
        Assert.Equal(7, form.ComboBoxTiffCompression.Items.Count)
        Assert.Equal(5, form.ComboBoxColorDepth.Items.Count)
        Assert.Equal(12, form.ComboBoxJPEGQ.Items.Count)
    End Sub

    <Fact>
    Public Sub GuideLastFileAndAddressesGoToTheDesktopOpener()
        Dim folder = TiffFiles.NewFolder, opened = IO.Path.Combine(folder, "opened.txt")
        Dim opener = IO.Path.Combine(folder, "xdg-open"), last = IO.Path.Combine(folder, "last file.tif")
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$#:$1"" >> '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & opener).WaitForExit()
        File.WriteAllText(last, "")
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & IO.Path.PathSeparator & path)
        Try
            main.Form.HelpToolStripMenuItem2.PerformClick()
            main.Form.SaveFileDialog1.FileName = last
            main.Form.OpenLastCreatedFileToolStripMenuItem.PerformClick()
            main.Form.ToolStripMenuItem3.PerformClick()
            Dim waited = Stopwatch.StartNew
            While (Not File.Exists(opened) OrElse File.ReadAllLines(opened).Length < 3) AndAlso waited.ElapsedMilliseconds < 5000
                Threading.Thread.Sleep(50)
            End While
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Assert.True(File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CylaRix.Form1).Assembly.Location), "CylaRix_user_guide.pdf")))
        Dim guide = IO.Path.Combine(Application.StartupPath, "CylaRix_user_guide.pdf")
        Assert.Equal({"1:" & guide, "1:" & last, "1:http://vendor.example/faq/reformat.html"}, File.ReadAllLines(opened).OrderBy(Function(line) line <> "1:" & guide).ThenBy(Function(line) line.StartsWith("1:http")))
    End Sub
End Class
