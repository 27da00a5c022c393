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
End Class
