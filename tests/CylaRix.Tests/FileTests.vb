''' <summary>
''' Checks how the program chooses, groups and writes files. Each test writes white 1-bit TIFFs into
''' its own folder, and any run writes into a second folder, which RunIntoOutput and Pages read
''' back. Dialogs are modal, so their answers are armed through MainWindow before the click that
''' opens them.
''' </summary>
<Collection("Main window")>
Public Class FileTests
    Private ReadOnly main As MainWindow
    Private ReadOnly form As CylaRix.Form1
    Private ReadOnly folder As String = TiffFiles.NewFolder
    ''' <summary>
    ''' A second folder only for results, so listing it shows just what a run wrote.
    ''' </summary>
    Private ReadOnly output As String = TiffFiles.NewFolder

    Public Sub New(main As MainWindow)
        Me.main = main
        form = main.Form
        main.Reset()
        form.ComboBoxGraphicsFormat.SelectedIndex = 1
    End Sub

    Private Function Source(ParamArray names As String()) As String()
        For Each name In names
            Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(folder, name)))
            ' Each name gets a one-page, all-white 80 by 40 file, with its subfolder created
            ' first; the full paths are returned in the given order.
            TiffFiles.Write(IO.Path.Combine(folder, name), 1, 80, 40, 1, Function(p, x, y) Color.White)
        Next
        Return names.Select(Function(name) IO.Path.Combine(folder, name)).ToArray
    End Function

    Private Function Pages(name As String) As Integer
        Return TiffFiles.Read(IO.Path.Combine(output, name)).Count
    End Function

    ''' <summary>Combine+Save, "Multiple output files", answering the dialogs as a user would.</summary>
    Private Sub CombineInBatch(fileName As String)
        ' All answers are armed before the click, because the batch command blocks in each modal
        ' dialog until that dialog is answered.
        MainWindow.Answer("Demo version", DialogResult.OK)
        MainWindow.Answer(Of CylaRix.FormCombine)(Function(dialog) True,
            Sub(dialog)
                dialog.TextBoxFolder.Text = output
                dialog.TextBoxFilename.Text = fileName
                dialog.ButtonOK.PerformClick()
            End Sub)
        MainWindow.Answer("OK to proceed?", DialogResult.Yes)
        form.ToolStripMenuItemBatch.PerformClick()
    End Sub

    ''' <summary>Runs the picked files into the output folder, chosen as the destination folder; the names written.</summary>
    Private Function RunIntoOutput() As IEnumerable(Of String)
        main.SetField("destfolder_orig", output & IO.Path.DirectorySeparatorChar)
        form.run()
        ' Sorted so the comparison does not rest on the order in which the file system lists
        ' names.
        Return Directory.GetFiles(output).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(name) name)
    End Function

    <Fact>
    Public Sub AnExcludedFileIsShownNoMoreAndLeftOutOfTheRun()
        main.Pick(Source("a.tif", "b.tif", "c.tif"))
        form.openreviewfiles()
        ' Selecting row 1 shows b.tif in the main form's file label.
        CylaRix.frmFileList.ListBox1.SelectedIndex = 1
        Assert.EndsWith("b.tif", form.LabelFile.Text)
        CylaRix.frmFileList.ButtonExcludeFile.PerformClick()
        CylaRix.frmFileList.Close()
        ' Excluding leaves 2 files, and the run writes only a.tif and c.tif.
        Assert.Equal(2, CylaRix.nrFiles)
        Assert.Equal({"a.tif", "c.tif"}, RunIntoOutput())
    End Sub

    <Fact>
    Public Sub FilesPickedBesideARefusedOneAreAllKeptAndConverted()
        Dim picked = Source("b.tif", "a.tif")
        File.WriteAllText(IO.Path.Combine(folder, "doc.pdf"), "%PDF-1.4")
        Dim refused = MainWindow.Answer("Add file", DialogResult.OK)
        ' The typed text quotes three full paths as a multi-select does, with file type 2 chosen.
        MainWindow.AnswerFileDialog(String.Join(" ", {"b.tif", "doc.pdf", "a.tif"}.Select(Function(name) """" & IO.Path.Combine(folder, name) & """")), 2)
        form.open_initialfiles()
        Assert.Contains("doc.pdf", refused())
        Assert.Equal(2, CylaRix.nrFiles)
        ' doc.pdf is refused with a message, yet both TIFFs stay, as a.tif then b.tif, the reverse
        ' of the typed order.
        Assert.Equal(picked.Reverse, CylaRix.filenamearray.Take(2))
        Assert.Equal({"a.tif", "b.tif"}, RunIntoOutput())
    End Sub

    <Fact>
    Public Sub FolderFilterAndSubfoldersDecideTheFilesAndCombineNeedsTwo()
        Source("a.tif", "b.tif", IO.Path.Combine("sub", "c.tif"))
        File.WriteAllText(IO.Path.Combine(folder, "note.png"), "")
        form.FolderBrowserDialog1.SelectedPath = folder
        ' The listing in filenamearray is rebuilt as these controls change; note.png is left out
        ' by *.tif.
        CylaRix.selectedfolder = folder & IO.Path.DirectorySeparatorChar
        form.ComboBoxFilter.SelectedItem = "*.tif"
        form.CheckBoxSubfolders.Checked = True
        Assert.Equal({"a.tif", "b.tif", "c.tif"}, CylaRix.filenamearray.Select(AddressOf IO.Path.GetFileName))
        form.CheckBoxSubfolders.Checked = False
        Assert.Equal({"a.tif", "b.tif"}, CylaRix.filenamearray.Select(AddressOf IO.Path.GetFileName))
        Assert.True(form.ButtonOKCombine.Enabled)
        ' The [other] choice opens a form captioned Filter with a text box; typing a* there leaves
        ' only a.tif, and one file is too few to combine.
        MainWindow.Answer(Of Form)(Function(box) box.Text = "Filter" AndAlso box.Controls.OfType(Of TextBox).Any,
            Sub(box)
                box.Controls.OfType(Of TextBox).First.Text = "a*"
                box.Controls.OfType(Of Button).First(Function(button) button.Text = "OK").PerformClick()
            End Sub)
        form.ComboBoxFilter.SelectedItem = "[other]"
        Assert.Equal({"a.tif"}, CylaRix.filenamearray.Select(AddressOf IO.Path.GetFileName))
        Assert.False(form.ButtonOKCombine.Enabled)
    End Sub

    <Fact>
    Public Sub BackupClearEmptiesTheFolderOnlyAfterTwoYes()
        Directory.CreateDirectory(CylaRix.backupfolder)
        File.WriteAllText(IO.Path.Combine(CylaRix.backupfolder, "old.tif"), "")
        ' Answering No to the first question keeps the backup file.
        MainWindow.Answer("Delete backup files", DialogResult.No)
        form.BackupClearToolStripMenuItem.PerformClick()
        Assert.NotEmpty(Directory.GetFiles(CylaRix.backupfolder))
        ' Both questions share the caption, so each answer is told apart by part of its text.
        MainWindow.Answer("Delete backup files", DialogResult.Yes, "Do you wish")
        Dim second = MainWindow.Answer("Delete backup files", DialogResult.Yes, "Just to be sure")
        form.BackupClearToolStripMenuItem.PerformClick()
        Assert.NotNull(second())
        Assert.Empty(Directory.GetFiles(CylaRix.backupfolder))
    End Sub

    <Fact>
    Public Sub BatchCombineGroupsFilesByTheirFirstCharactersUnlessNamesAreTooShort()
        main.Pick(Source("a1.tif", "a2.tif", "b1.tif"))
        ' ? takes the first character of each name: a1 and a2 go to a-out.tif with 2 pages, and b1
        ' goes to b-out.tif with 1 page.
        CombineInBatch("?-out.tif")
        Assert.Equal(2, Pages("a-out.tif"))
        Assert.Equal(1, Pages("b-out.tif"))

        Dim refused = MainWindow.Answer("Combine Files", DialogResult.OK)
        ' Seven ? marks ask for more characters than a1 or b1 have, so the combine is refused and
        ' only the 2 earlier files remain.
        CombineInBatch("???????-out.tif")
        Assert.NotNull(refused())
        Assert.Equal(2, Directory.GetFiles(output).Length)
    End Sub

    <Fact>
    Public Sub BatchCombineWithDirMakesOneFilePerSubfolder()
        Source(IO.Path.Combine("x", "1.tif"), IO.Path.Combine("x", "2.tif"), IO.Path.Combine("y", "1.tif"))
        form.FolderBrowserDialog1.SelectedPath = folder
        form.ComboBoxFilter.Text = "*.tif"
        CylaRix.selectedfolder = folder & IO.Path.DirectorySeparatorChar
        form.CheckBoxSubfolders.Checked = True
        Assert.Equal(3, CylaRix.nrFiles)
        ' [DIR] becomes the subfolder name, so x's two files make scan_x.tif and y's one file
        ' makes scan_y.tif.
        CombineInBatch("scan_[DIR].tif")
        Assert.Equal(2, Pages("scan_x.tif"))
        Assert.Equal(1, Pages("scan_y.tif"))
    End Sub

    <Fact>
    Public Sub PageDialogJumpsToTheEnteredPageAndAnEmptyEntryChangesNothing()
        Dim three = IO.Path.Combine(folder, "three.tif")
        TiffFiles.Write(three, 3, 80, 40, 1, Function(p, x, y) Color.White)
        main.Pick(three)
        ' Opens the first page; the dialog then jumps to page 3, and an empty entry leaves the
        ' view at 3 of 3.
        Assert.True(form.openview(three, 0))
        For Each entry In {"3", ""}
            MainWindow.Answer(Of CylaRix.FormFileLineup)(Function(dialog) True,
                Sub(dialog)
                    dialog.TextBox1.Text = entry
                    dialog.ButtonOK.PerformClick()
                End Sub)
            form.ButtonPage.PerformClick()
            Assert.EndsWith("(3 of 3)", form.LabelFile.Text)
        Next
    End Sub

    <Fact>
    Public Sub SetupIsSavedAndReadAtTheNextStart()
        ' The setup file and the globals it sets are saved first and put back in Finally, so later
        ' tests see them unchanged.
        Dim kept = If(File.Exists(CylaRix.setup1), File.ReadAllText(CylaRix.setup1), Nothing)
        Dim filter = CylaRix.defaultfilter, suffix = CylaRix.defaultsuffix, overwrite = CylaRix.overwritefiles, units = CylaRix.metrics
        Try
            Dim setup As New CylaRix.FormSetup
            setup.Show()
            setup.ComboBoxFilter.SelectedItem = "*.png"
            setup.TextBoxSuffix.Text = "_p01"
            setup.CheckBoxOverwrite.Checked = True
            setup.ComboBoxMetrics.SelectedIndex = 1
            MainWindow.Answer("Setup", DialogResult.OK)
            setup.ButtonOK.PerformClick()
            ' A new Form1 reads the saved setup, as the next start of the program would.
            Using restarted As New CylaRix.Form1
                restarted.Show()
                Assert.Equal("*.png", restarted.ComboBoxFilter.Text)
                Assert.True(restarted.CheckBoxOverwriteFiles.Checked)
                Assert.Equal("_p01", CylaRix.defaultsuffix)
                Assert.Equal("Inches", CylaRix.metrics)
            End Using
        Finally
            If kept Is Nothing Then File.Delete(CylaRix.setup1) Else File.WriteAllText(CylaRix.setup1, kept)
            ' The fixture's window is put back as CylaRix.frmMain for the tests that follow.
            CylaRix.frmMain = form
            CylaRix.defaultfilter = filter : CylaRix.defaultsuffix = suffix : CylaRix.overwritefiles = overwrite : CylaRix.metrics = units
        End Try
    End Sub
End Class
