''' <summary>
''' Drives the program's option and tool dialogs through the shared MainWindow fixture and checks
''' their effect. Each dialog runs modally, so its answer is armed on a timer before the call that
''' opens it. Option rows are turned on through openform or Options.Choose, and Convert then checks
''' pixels of the single converted page.
''' </summary>
<Collection("Main window")>
Public Class DialogTests
    Private ReadOnly main As MainWindow
    Private ReadOnly folder As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        Me.main = main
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
        ' Filter *.tif with subfolders finds three.tif and sub/one.tif only, so the text file is
        ' added by hand afterwards to reach the converter.
        pdf.ComboBoxFilter.SelectedItem = "*.tif"
        pdf.CheckBoxSubfolders.Checked = True
        pdf.ComboBoxType.SelectedIndex = 1
        pdf.selectfolder(folder)
        Assert.Equal(2, pdf.pdffiles.Count)
        pdf.pdffiles.Add(IO.Path.Combine(folder, "notes.txt"))
        ' The Convert to PDF box reports the skipped file; it is armed first because ButtonOK
        ' blocks until the box is answered.
        Dim skipped = MainWindow.Answer("Convert to PDF", DialogResult.OK)
        pdf.ButtonOK.PerformClick()
        Assert.NotNull(skipped())
        pdf.Close()
        Dim content = IO.File.ReadAllText(IO.Path.Combine(folder, "three.pdf"), System.Text.Encoding.ASCII)
        ' The word boundary stops /Pages from matching, so 3 hits mean one page object for each
        ' page of three.tif.
        Assert.Equal(3, System.Text.RegularExpressions.Regex.Matches(content, "/Type\s*/Page\b").Count)
        Assert.Contains("pdfaid:part", content)
        Assert.True(File.Exists(IO.Path.Combine(folder, "sub", "one.pdf")))
        Assert.False(File.Exists(IO.Path.Combine(folder, "notes.pdf")))
    End Sub

    Private Function Convert(main As MainWindow) As TiffFiles.Page
        Dim source = IO.Path.Combine(folder, "in.tif"), output = IO.Path.Combine(folder, "out.tif")
        ' A 400 by 300 bilevel page, black only in the square x 100-149, y 50-99.
        TiffFiles.Write(source, 1, 400, 300, 1, Function(p, x, y) If(x >= 100 And x < 150 And y >= 50 And y < 100, Color.Black, Color.White))
        ' convert_analyse must succeed first so that the rows the dialog turned on become steps of
        ' convert.
        Assert.True(main.Form.convert_analyse())
        Assert.True(main.Form.convert(source, output, "convert"))
        Return TiffFiles.Read(output)(0)
    End Function

    <Fact>
    Public Sub CanvasSizeBoxesTakeDigitsMinusAndTheSeparatorOnly()
        Using dialog As New CylaRix.FormResizeCanvas
            For Each box In {dialog.TextBoxSizeWidth, dialog.TextBoxSizeHeight}
                Dim typed = Function(key As Char)
                                Dim args As New KeyPressEventArgs(key)
                                ' OnKeyPress is protected, so it is called by reflection; Handled
                                ' set to True means the box rejected the key.
                                GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {args})
                                Return args.Handled
                            End Function
                ' A digit, a minus and the first character of CylaRix.separator pass, and a letter
                ' is refused.
                Assert.Equal({False, False, False, True}, {typed("5"c), typed("-"c), typed(CylaRix.separator(0)), typed("a"c)})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BordersDialogTurnsItsRowOnAndConvertBlanksOutsideTheBorders()
        ' Pixels per unit at 100 dpi, so dividing pixel counts by it gives the values the dialog
        ' expects in the current unit.
        Dim unit = Options.PerUnit(100)
        MainWindow.Answer(Of CylaRix.FormBorders)(Function(dialog) True,
            Sub(dialog)
                dialog.TextBoxBorderLeft.Text = CStr(120 / unit) : dialog.TextBoxBorderTop.Text = CStr(60 / unit)
                dialog.TextBoxBorderRight.Text = CStr(260 / unit) : dialog.TextBoxBorderBottom.Text = "0"
                dialog.ButtonOK.PerformClick()
            End Sub)
        main.Form.openform(3)
        Dim page = Convert(main)
        ' Borders of 120 left, 60 top and 260 right on a 400-wide page keep x 120-139 from y 60:
        ' the square stays dark at (130,70) but is blanked at x 110, x 145 and y 55.
        Assert.True(page.IsDark(130, 70) And Not page.IsDark(110, 70) And Not page.IsDark(145, 70) And Not page.IsDark(130, 55))
    End Sub

    <Fact>
    Public Sub ShiftDialogTurnsItsRowOnAndConvertMovesThePage()
        Dim unit = Options.PerUnit(100)
        MainWindow.Answer(Of CylaRix.FormShift)(Function(dialog) True,
            Sub(dialog)
                dialog.TextBoxShiftHorizontal.Text = CStr(50 / unit) : dialog.TextBoxShiftVertical.Text = CStr(-25 / unit)
                dialog.ButtonOK.PerformClick()
            End Sub)
        main.Form.openform(5)
        Dim page = Convert(main)
        ' A shift of 50 right and 25 up moves the square to x 150-199, y 25-74, so (190,30) turns
        ' dark and (110,60) turns white.
        Assert.True(page.IsDark(190, 30) And Not page.IsDark(110, 60))
    End Sub

    <Fact>
    Public Sub WatermarkDialogTurnsItsRowOnAndItsSummaryShowsTheText()
        MainWindow.Answer(Of CylaRix.FormWatermark)(Function(dialog) True,
            Sub(dialog)
                dialog.TextBoxWatermark.Text = "DRAFT"
                dialog.ButtonOK.PerformClick()
            End Sub)
        main.Form.openform(10)
        ' The row icons are held in the private field f; raising MouseEnter on icon 10 shows the
        ' watermark row's summary in the status label.
        Dim icons = CType(main.GetField("f"), PictureBox())
        GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(icons(10), {EventArgs.Empty})
        Assert.Equal("DRAFT", main.Form.LabelStatus.Text)
    End Sub

    <Fact>
    Public Sub TemplateKeepsTheSettingsAndRowsAndAFileThatIsNoTemplateIsRefused()
        Dim template = IO.Path.Combine(folder, "template.xml"), other = IO.Path.Combine(folder, "other.xml")
        CylaRix.specs(1, 0) = "1" : CylaRix.specs(1, 9) = "1"
        CylaRix.specs(10, 0) = "0" : CylaRix.specs(10, 1) = "0" : CylaRix.specs(10, 2) = "False" : CylaRix.specs(10, 3) = "DRAFT"
        Options.Choose(main.Form, 1, 10)
        MainWindow.AnswerFileDialog(template)
        main.Form.CreateTemplateToolStripMenuItem.PerformClick()
        ' Clicking LinkLabel4 empties the specs and turns every row off, as the assertion checks,
        ' so the reload below has to bring both back.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.Form.LinkLabel4, {New LinkLabelLinkClickedEventArgs(main.Form.LinkLabel4.Links(0))})
        Dim status = CType(main.GetField("f_status"), Boolean())
        Assert.True(CylaRix.specs(10, 3) = "" And Not status.Contains(True))
        MainWindow.AnswerFileDialog(template)
        main.Form.OpenTemplateToolStripMenuItem.PerformClick()
        Assert.True(CylaRix.specs(1, 0) = "1" And CylaRix.specs(10, 3) = "DRAFT")
        ' Only rows 1 and 10 are on again after the template loads.
        Assert.Equal({1, 10}, Enumerable.Range(0, 11).Where(Function(row) status(row)))

        ' This is well-formed XML but not a template, and opening it must end in the error box.
        File.WriteAllText(other, "<settings><colour>red</colour></settings>")
        Dim refused = MainWindow.Answer("Error Opening XML File", DialogResult.OK)
        MainWindow.AnswerFileDialog(other)
        main.Form.OpenTemplateToolStripMenuItem.PerformClick()
        Assert.NotNull(refused())
    End Sub
End Class
