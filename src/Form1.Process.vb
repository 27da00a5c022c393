' Runs a batch image conversion from the main form. The convert, split and combine entry points
' set meth (and combomethod for combine) and then call startprocess. startprocess asks for a
' destination through a save dialog, a folder browser or a helper form, and checks it. It stores
' the destination folder, file name, serialization suffix and question-mark position in form-level
' fields, then calls convert_analyse and, if that succeeds, run. setformats, setformat_fix and the
' TIFF compression handler turn combo box choices into selectedformatcode, newextension,
' savefilter and addextensiondefault, which the dialogs in startprocess then read.
Imports Leadtools
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Start running the methods
    Sub startprocess()
        Dim pagenumber As String = ""
        LabelFile.Text = ""

        ' nrFiles of zero means nothing is selected, so no dialog is shown and nothing runs.
        If nrFiles = 0 Then
            MessageBox.Show("No files have been selected.", "Convert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            'get the tickcount now, for consistency between multiple iterations
            Dim tickcount As Long
            Dim tickcount1 As Date = DateTime.Now
            ' Ticks count 100 ns units, so dividing by 1,000,000 gives tenths of a second,
            ' subtracted from 999999999999 so later starts give smaller numbers. For example,
            ' 638,000,000,000,000,000 ticks gives 638,000,000,000 and a log name of
            ' 361999999999.txt.
            tickcount = CLng(999999999999.0 - tickcount1.Ticks / 1000000.0)
            logfile = tempfolder & "\" & CStr(tickcount) & ".txt"

            'Save options - assign variables here because multithreaded
            saveoptions = CheckBoxOverwriteFiles.Checked
            ' The demo notice appears on every run but does not stop it.
            If demoversion Then
                Dim demomessage As String
                demomessage = "Thank you for testing the DEMO version of Daldanor Reformat.  You can use the fully functional demo version for up to 30 days. "
                demomessage = demomessage & "After 30 days please either purchase a license or un-install the program. " &
                              "Feedback is always appreciated."
                MessageBox.Show(demomessage, "Demo version", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


            'check if method is combine
            If meth = "combine" Then

                '** Check if combine to a single file method has been selected
                If combomethod = "single" Then
                    'if the initial directory is empty then
                    If SaveFileDialog1.InitialDirectory = "" Then
                        'if there is a selected file then set the initial directory to the selected file location
                        If File.Exists(OpenFileDialog1.FileName) Then SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)

                        'otherwise set initial directory to last save location
                    Else
                        If lastsavefolder <> "" Then SaveFileDialog1.InitialDirectory = lastsavefolder
                    End If
                    ' The dialog itself does not ask about overwriting an existing file.
                    SaveFileDialog1.OverwritePrompt = False
                    ' Proposes the name of the file last picked in the open dialog as the default
                    ' output name.
                    If File.Exists(OpenFileDialog1.FileName) Then SaveFileDialog1.FileName = Path.GetFileName(OpenFileDialog1.FileName)
                    SaveFileDialog1.Filter = savefilter
                    SaveFileDialog1.AddExtension = addextensiondefault
                    Dim ok As Boolean = (SaveFileDialog1.ShowDialog() = DialogResult.OK)
                    ' Cancelling leaves destfolder_orig and destfile_orig as they were from the
                    ' previous run.
                    If Not ok Then Exit Sub

                    'Check if filename is same (only for case sensitive file systems)
                    Dim checkfilecontinue As Boolean = checkformat(SaveFileDialog1.FileName, "combine")
                    ' A False result from checkformat ends the run before any destination field is
                    ' changed.
                    If Not checkfilecontinue Then Exit Sub

                    ' The folder is kept with a trailing separator so file names can be appended
                    ' to it directly; lastsavefolder then seeds the next save dialog.
                    destfolder_orig = Path.GetDirectoryName(SaveFileDialog1.FileName)
                    If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                    destfile_orig = Path.GetFileName(SaveFileDialog1.FileName)
                    lastsavefolder = destfolder_orig
                    'Check if output file is a PDF
                    If Path.GetExtension(destfile_orig).ToLower = ".pdf" Then
                        MessageBox.Show("This program does not directly support PDF output files.  Please choose the " &
                                        "TIFF output format, then convert the created output file to PDF with the " &
                                        "'Convert Files to PDF' option in the File menu.", "PDF files",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    'also, check if the SaveFileDialog file name is awailable in the OpenFileDialog1
                    For dj As Integer = 0 To filenamearray.GetUpperBound(0)
                        ' Compares every selected input path with the output path, ignoring case;
                        ' a match would make the output one of the inputs.
                        If filenamearray(dj).ToLower = SaveFileDialog1.FileName.ToLower Then
                            MessageBox.Show("There is a conflict of file names.  Please use a different output file name.", "Combine", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    Next

                    '** Check if combine batch has been selected
                Else

                    ' Tag is cleared first so that only the form setting it to "OK" counts as
                    ' acceptance; closing it any other way leaves "" and exits.
                    frmCombine.Tag = ""

                    frmCombine.ShowDialog()
                    If frmCombine.Tag = "OK" Then

                        destfolder_orig = frmCombine.TextBoxFolder.Text
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar

                        ' Unlike single mode, which stores only the file name, batch mode stores
                        ' the full path (folder plus trimmed name) in destfile_orig.
                        destfile_orig = destfolder_orig & frmCombine.TextBoxFilename.Text.Trim
                        lastsavefolder = destfolder_orig

                        'Check if file format is supported
                        Dim checkfilecontinue As Boolean = checkformat(destfile_orig, "combine")
                        If Not checkfilecontinue Then Exit Sub
                    Else
                        Exit Sub
                    End If
                End If

                'Check if filename contains a question mark and where
                combineQlocation = 0
                ' Counts the leading question marks of the output file name; renamefile later uses
                ' this count. For "???_all.tif" the count is 3. For "a?b.tif" it stays 0, because
                ' the name does not start with '?'. A name made only of '?' gives its full length.
                If destfile_orig.IndexOf("?") >= 0 Then
                    Dim destfilename = Path.GetFileName(destfile_orig)
                    If destfilename.StartsWith("?") Then
                        Dim i As Integer
                        For i = 0 To destfilename.Length - 1
                            If Not destfilename.Substring(i, 1) = "?" Then Exit For
                        Next i
                        combineQlocation = i
                    End If
                End If


                'check if method is convert
            ElseIf meth = "convert" Then
                ' In preview mode no destination is asked for, and the run continues straight to
                ' convert_analyse.
                If Not preview Then
                    If nrFiles = 1 Then
                        'Export single file

                        SaveFileDialog1.OverwritePrompt = False


                        'if the initial directory is empty then
                        If SaveFileDialog1.InitialDirectory = "" Then
                            'if there is a selected file then set the initial directory to the selected file location
                            If File.Exists(OpenFileDialog1.FileName) Then SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
                        Else
                            If lastsavefolder <> "" Then SaveFileDialog1.InitialDirectory = lastsavefolder
                        End If

                        ' The default output name is the source name, with its extension swapped
                        ' for the chosen format's unless data-preserving mode left newextension
                        ' empty.
                        SaveFileDialog1.FileName = Path.GetFileName(OpenFileDialog1.FileName)
                        If Not newextension = "" Then SaveFileDialog1.FileName = Path.ChangeExtension(SaveFileDialog1.FileName, newextension)

                        'Filter only supported formats
                        SaveFileDialog1.Filter = savefilter
                        SaveFileDialog1.AddExtension = addextensiondefault

                        Dim ok As Boolean = (SaveFileDialog1.ShowDialog() = DialogResult.OK)
                        If Not ok Then Exit Sub
                        ' The typed extension is read back in lower case, so the comparisons below
                        ' and setformat_fix work on forms like ".tif".
                        Dim checkfileextension As String = Path.GetExtension(SaveFileDialog1.FileName).ToLower()
                        'double check if format agrees with extension
                        If ComboBoxGraphicsFormat.SelectedIndex() = 0 Then
                            If filenamearray.GetUpperBound(0) = 0 Then
                                ' In data-preserving mode with exactly one input, a different
                                ' output extension picks the format. For example, saving scan.tif
                                ' as scan.png makes setformat_fix set selectedformatcode to Png.
                                If Not Path.GetExtension(filenamearray(0)).ToLower() = checkfileextension Then
                                    setformat_fix(checkfileextension)
                                End If
                            End If
                        End If

                        If checkfileextension = ".pdf" Then
                            MessageBox.Show("This program does not directly support PDF output files.  Please choose the " &
                                            "TIFF output format, then convert the created output file to PDF with the " &
                                            "'Convert Files to PDF' option in the File menu.", "PDF files",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        destfolder_orig = Path.GetDirectoryName(SaveFileDialog1.FileName)
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                        ' Keeping InitialDirectory on the chosen folder makes the next save dialog
                        ' open there.
                        SaveFileDialog1.InitialDirectory = destfolder_orig
                        lastsavefolder = destfolder_orig


                    ElseIf nrFiles > 1 Then

                        'Export multiple files

                        FolderBrowserDialog2.SelectedPath = FolderBrowserDialog1.SelectedPath
                        ' The folder browser starts from FolderBrowserDialog1's path; cancelling
                        ' ends the run.
                        If Not FolderBrowserDialog2.ShowDialog() = DialogResult.OK Then Exit Sub
                        destfolder_orig = FolderBrowserDialog2.SelectedPath
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                        lastsavefolder = destfolder_orig
                        ' Multi-file output clears customextension.
                        customextension = ""
                    End If
                End If


                'check if method is split
            ElseIf meth = "split" Then


                If nrFiles = 1 Then
                    frmSplitSingle.Tag = ""
                    ' The split form is prefilled with the last suffix and a sample name, using
                    ' ".tif" when no new extension is set.
                    frmSplitSingle.TextBoxSuffix.Text = defaultsuffix
                    If Not newextension = "" Then
                        frmSplitSingle.Labelsample.Text = "example: myfilename" & defaultsuffix & newextension
                    Else
                        frmSplitSingle.Labelsample.Text = "example: myfilename" & defaultsuffix & ".tif"
                    End If
                    frmSplitSingle.TextBoxFilename.Text = OpenFileDialog1.FileName
                    If Not newextension = "" Then frmSplitSingle.TextBoxFilename.Text = Path.ChangeExtension(frmSplitSingle.TextBoxFilename.Text, newextension)
                    ' When an earlier run left a destination folder, the proposed target moves to
                    ' that folder with the source file name.
                    If Not destfolder_orig = "" Then
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                        frmSplitSingle.TextBoxFilename.Text = destfolder_orig & Path.GetFileName(OpenFileDialog1.FileName)
                        If Not newextension = "" Then frmSplitSingle.TextBoxFilename.Text = Path.ChangeExtension(frmSplitSingle.TextBoxFilename.Text, newextension)
                    End If
                    frmSplitSingle.ShowDialog()

                    ' Only a Tag of "OK" continues, as with the combine form.
                    If frmSplitSingle.Tag = "OK" Then

                        If Path.GetExtension(frmSplitSingle.TextBoxFilename.Text.Trim).ToLower = ".pdf" Then
                            MessageBox.Show("This program does not directly support PDF output files.  Please choose the " &
                                            "TIFF output format, then convert the created output file to PDF with the " &
                                            "'Convert Files to PDF' option in the File menu.", "PDF files",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        'Save suffix to serializationsuffix, and MAKE the string numeric
                        serializationsuffix = frmSplitSingle.TextBoxSuffix.Text.Trim
                        ' defaultsuffix keeps the raw text, so the next dialog shows "_p01" rather
                        ' than the bracketed form built below.
                        defaultsuffix = serializationsuffix

                        Dim testchar As String
                        For j As Integer = 0 To serializationsuffix.Length - 1
                            testchar = serializationsuffix.Substring(j, 1)
                            If IsNumeric(testchar) Then
                                ' Inserts "[+" before the first digit and appends "]", so "_p01"
                                ' becomes "_p[+01]".
                                serializationsuffix = serializationsuffix.Substring(0, j) & ("[+") & serializationsuffix.Substring(j) & ("]")
                                Exit For
                            End If
                        Next j
                        ' A suffix with no digit, such as "_page", never gets the closing bracket
                        ' and is rejected here; so is an empty suffix.
                        If Not serializationsuffix.EndsWith("]") Then
                            MessageBox.Show("Invalid serialization suffix.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If


                        'Check if filename is same (only for case sensitive file systems)
                        destfile_orig = frmSplitSingle.TextBoxFilename.Text
                        Dim checkfilecontinue As Boolean = checkformat(destfile_orig, "split")
                        If Not checkfilecontinue Then Exit Sub

                        destfolder_orig = Path.GetDirectoryName(frmSplitSingle.TextBoxFilename.Text)
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                        lastsavefolder = destfolder_orig
                    Else
                        Exit Sub
                    End If

                Else
                    ' The multi-file split form asks for a folder and suffix but not a file name.
                    frmSplit.Tag = ""
                    frmSplit.TextBoxSuffix.Text = defaultsuffix

                    If Not newextension = "" Then
                        frmSplit.Labelsample.Text = "example: myfilename" & defaultsuffix & newextension
                    Else
                        frmSplit.Labelsample.Text = "example: myfilename" & defaultsuffix & ".tif"
                    End If
                    frmSplit.ShowDialog()

                    If frmSplit.Tag = "OK" Then

                        'Save suffix to serializationsuffix, and MAKE the string numeric
                        serializationsuffix = frmSplit.TextBoxSuffix.Text.Trim
                        defaultsuffix = serializationsuffix
                        Dim testchar As String
                        For j As Integer = 0 To serializationsuffix.Length - 1
                            testchar = serializationsuffix.Substring(j, 1)
                            If IsNumeric(testchar) Then
                                ' Same bracket conversion as in the single-file branch.
                                serializationsuffix = serializationsuffix.Substring(0, j) & ("[+") & serializationsuffix.Substring(j) & ("]")
                                Exit For
                            End If
                        Next j
                        If Not serializationsuffix.EndsWith("]") Then
                            MessageBox.Show("Invalid serialization suffix.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                        ' The destination folder comes from the form's text box and gets the same
                        ' trailing separator.
                        destfolder_orig = frmSplit.TextBoxFolder.Text
                        If Not destfolder_orig.EndsWith(IO.Path.DirectorySeparatorChar) Then destfolder_orig += IO.Path.DirectorySeparatorChar
                        lastsavefolder = destfolder_orig
                    Else
                        Exit Sub
                    End If

                End If

                ' Trims the suffix again before the emptiness check.
                serializationsuffix = serializationsuffix.Trim

                If serializationsuffix = "" Then
                    MessageBox.Show("The serialization suffix has not been specified.", "Missing serialization suffix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


            End If


            ' convert_analyse is reached only after every dialog and check above has passed; a
            ' False result skips run.
            If Not convert_analyse() Then Exit Sub

            run()
        End If

    End Sub

    ''' <summary>
    ''' Forwards the new graphics format index to setformats.
    ''' </summary>
    Private Sub ComboBoxGraphicsFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGraphicsFormat.SelectedIndexChanged
        setformats(ComboBoxGraphicsFormat.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Maps a graphics format index to selectedformatcode, newextension, savefilter and
    ''' addextensiondefault, then enables or disables the TIFF and JPEG controls. Index 0 is
    ''' data-preserving: code -1, no extension change and an all-files filter. Index 1 takes its
    ''' code from the TIFF compression combo. Index 6 asks frmGraphicsFormats for the format. Any
    ''' other index changes none of the four fields.
    ''' </summary>
    Sub setformats(sel As Integer)

        ' The label is cleared first, so it keeps text only when index 6 is accepted below.
        LabelOtherformat.Text = ""

        Dim posit As Integer
        Dim selecteditem As String

        'set selectedformatcode   
        Select Case sel

            Case Is = 0
                selectedformatcode = -1 'data preserving
                newextension = ""
                LabelOtherformat.Text = ""
                savefilter = "All files (*.*)|*.*"
                addextensiondefault = False

            Case Is = 1

                ' A compression index outside 0 to 6 leaves the previous selectedformatcode in
                ' place while the extension and filter still switch to TIFF.
                Select Case ComboBoxTiffCompression.SelectedIndex
                    Case 0
                        selectedformatcode = 0
                    Case 1
                        selectedformatcode = RasterImageFormat.CcittGroup4
                    Case 2
                        selectedformatcode = RasterImageFormat.CcittGroup31Dim
                    Case 3
                        selectedformatcode = RasterImageFormat.TifLzw
                    Case 4
                        selectedformatcode = RasterImageFormat.TifJpeg
                    Case 5
                        selectedformatcode = RasterImageFormat.TifPackBits
                    Case 6
                        selectedformatcode = RasterImageFormat.Tif
                    Case Else
                        'not applicable (no tiff option chosen)
                End Select

                newextension = ".tif"
                savefilter = "TIFF files (*.tif)|*.tif|All files (*.*)|*.*"
                addextensiondefault = True

            Case Is = 2

                selectedformatcode = RasterImageFormat.Gif
                newextension = ".gif"
                savefilter = "GIF files (*.gif)|*.gif|All files (*.*)|*.*"
                addextensiondefault = True

            Case Is = 3

                selectedformatcode = RasterImageFormat.Png
                newextension = ".png"
                savefilter = "PNG files (*.png)|*.png|All files (*.*)|*.*"
                addextensiondefault = True

            Case Is = 4

                selectedformatcode = RasterImageFormat.Bmp
                newextension = ".bmp"
                savefilter = "BMP files (*.bmp)|*.bmp|All files (*.*)|*.*"
                addextensiondefault = True

            Case Is = 5

                selectedformatcode = RasterImageFormat.Jpeg
                newextension = ".jpg"
                savefilter = "JPEG files (*.jpg)|*.jpg|All files (*.*)|*.*"
                addextensiondefault = True

            Case Is = 6

                frmGraphicsFormats.Tag = ""
                frmGraphicsFormats.ShowDialog()
                ' If the dialog is cancelled, the four fields keep their earlier values and only
                ' the label has been cleared.
                If frmGraphicsFormats.Tag = "OK" Then
                    bits_sel = -1
                    newextension = ""
                    ' Each list item starts with a numeric code followed by a space and a name;
                    ' Val reads the leading number and the text after the first space becomes the
                    ' label. For example, "12 Name" gives code 12 and the label "Name".
                    selecteditem = CStr(frmGraphicsFormats.ListBoxFormats.SelectedItem)
                    posit = selecteditem.IndexOf(" ")
                    selectedformatcode = CInt(Val(selecteditem))
                    LabelOtherformat.Text = selecteditem.Substring(posit + 1).Trim
                    savefilter = "All files (*.*)|*.*"
                    addextensiondefault = True
                    ' Codes not listed here leave newextension empty, so output names keep their
                    ' source extension.
                    Select Case selectedformatcode
                        Case RasterImageFormat.Pcx
                            newextension = ".pcx"
                        Case RasterImageFormat.Tga
                            newextension = ".tga"
                        Case RasterImageFormat.Cmp
                            newextension = ".cmp"
                        Case RasterImageFormat.BmpRle
                            newextension = ".bmp"
                        Case RasterImageFormat.WinIco
                            newextension = ".ico"
                        Case RasterImageFormat.WinCur
                            newextension = ".cur"
                        Case RasterImageFormat.TifPackbitsYcc
                            newextension = ".tif"
                        Case RasterImageFormat.Jpeg422
                            newextension = ".jpg"
                        Case 71
                            newextension = ".tif"
                        Case 103
                            newextension = ".tif"
                        Case 179
                            newextension = ".cal"
                        Case RasterImageFormat.Cut
                            newextension = ".cut"
                        Case 78
                            newextension = ".bmp"
                        Case RasterImageFormat.LaserData
                            newextension = ".tif"
                        Case Else
                    End Select

                End If
            Case Else

        End Select

        'Disable compression options for non-tif formats
        If ComboBoxGraphicsFormat.SelectedIndex = 1 Then
            ComboBoxTiffCompression.Enabled = True
            LabelTiffcompression.Enabled = True
            CheckBoxFillorder.Enabled = True
            CheckBoxMultistrip.Enabled = True

            LabelTiffFormat.Enabled = True
            LabelTiffFormat.Enabled = True

        Else
            ComboBoxTiffCompression.Enabled = False
            LabelTiffcompression.Enabled = False
            CheckBoxFillorder.Enabled = False
            CheckBoxMultistrip.Enabled = False

            LabelTiffFormat.Enabled = False
            LabelTiffFormat.Enabled = False

            ' Resetting the compression to index 0 fires the compression handler, which changes
            ' selectedformatcode only when TIFF is chosen, so the code set above is kept.
            If ComboBoxTiffCompression.SelectedIndex > 0 Then ComboBoxTiffCompression.SelectedIndex = 0
        End If

        'Deal with jpeg colordepth
        If ComboBoxGraphicsFormat.SelectedIndex = 5 Then
            ' For JPEG (index 5), only colour depth indices 0 and 4 are accepted; any other choice
            ' is forced to 4 with a warning.
            If Not ComboBoxColorDepth.SelectedIndex = 0 And Not ComboBoxColorDepth.SelectedIndex = 4 Then
                MessageBox.Show("Incompatible color depth", "Graphics format",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBoxColorDepth.SelectedIndex = 4
            End If
        End If

        'Deal with JPEG quality
        If ComboBoxGraphicsFormat.SelectedIndex = 5 Then
            ComboBoxJPEGQ.Enabled = True
            LabelJPEGQ.Enabled = True
        Else
            LabelJPEGQ.Enabled = False
            ComboBoxJPEGQ.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Maps a lower-case extension with its dot to a format code, for data-preserving runs where
    ''' the save dialog decides the format. TIFF extensions take their code from the compression
    ''' combo, as in setformats. Any other extension leaves selectedformatcode unchanged.
    ''' </summary>
    Sub setformat_fix(ext As String)
        'in case data preserving mode was selected, set the format according to the actually selected file name
        Select Case ext
            Case ".tif", ".tiff"
                Select Case ComboBoxTiffCompression.SelectedIndex
                    Case 0
                        selectedformatcode = 0
                    Case 1
                        selectedformatcode = RasterImageFormat.CcittGroup4
                    Case 2
                        selectedformatcode = RasterImageFormat.CcittGroup31Dim
                    Case 3
                        selectedformatcode = RasterImageFormat.TifLzw
                    Case 4
                        selectedformatcode = RasterImageFormat.TifJpeg
                    Case 5
                        selectedformatcode = RasterImageFormat.TifPackBits
                    Case 6
                        selectedformatcode = RasterImageFormat.Tif
                    Case Else
                        'not applicable (no tiff option chosen)
                End Select

            Case ".gif"
                selectedformatcode = RasterImageFormat.Gif
            Case ".png"
                selectedformatcode = RasterImageFormat.Png
            Case ".bmp"
                selectedformatcode = RasterImageFormat.Bmp
            Case ".jpg", ".jpeg"
                selectedformatcode = RasterImageFormat.Jpeg
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the colour depth consistent with the compression and, when TIFF is the graphics
    ''' format, recomputes selectedformatcode. JPEG-in-TIFF (index 4) allows depth indices 0 or 4
    ''' and forces 4. The two CCITT choices (indices 1 and 2) allow 0 or 1 and force 1.
    ''' </summary>
    Private Sub ComboBoxTiffCompression_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTiffCompression.SelectedIndexChanged

        'Check if JPEG compression has been selected and set color to grayscale or bitonal
        ComboBoxJPEGQ.Enabled = False
        LabelJPEGQ.Enabled = False

        If ComboBoxTiffCompression.SelectedIndex = 4 Then
            If Not ComboBoxColorDepth.SelectedIndex = 0 And Not ComboBoxColorDepth.SelectedIndex = 4 Then
                MessageBox.Show("Incompatible color depth.", "Tiff compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBoxColorDepth.SelectedIndex = 4
            End If
        ElseIf ComboBoxTiffCompression.SelectedIndex = 1 Or ComboBoxTiffCompression.SelectedIndex = 2 Then
            If Not ComboBoxColorDepth.SelectedIndex = 0 And Not ComboBoxColorDepth.SelectedIndex = 1 Then
                MessageBox.Show("Incompatible color depth.", "Tiff compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBoxColorDepth.SelectedIndex = 1
            End If
        End If
        If ComboBoxGraphicsFormat.SelectedIndex = 1 Then selectedformatcode = ComboBoxTiffCompression.SelectedIndex

        ' Same index-to-code table as in setformats and setformat_fix, so all three must change
        ' together.
        If ComboBoxGraphicsFormat.SelectedIndex = 1 Then
            Select Case ComboBoxTiffCompression.SelectedIndex
                Case 0
                    selectedformatcode = 0
                Case 1
                    selectedformatcode = RasterImageFormat.CcittGroup4
                Case 2
                    selectedformatcode = RasterImageFormat.CcittGroup31Dim
                Case 3
                    selectedformatcode = RasterImageFormat.TifLzw
                Case 4
                    selectedformatcode = RasterImageFormat.TifJpeg
                    ComboBoxJPEGQ.Enabled = True
                    LabelJPEGQ.Enabled = True
                Case 5
                    selectedformatcode = RasterImageFormat.TifPackBits
                Case 6
                    selectedformatcode = RasterImageFormat.Tif
                Case Else
                    'not applicable (no tiff option chosen)
            End Select
        End If

    End Sub

    Private Sub ButtonAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbort.Click
        ' Only sets the shared abort flag; the handler itself stops nothing.
        abort = True
    End Sub

    Function deletefile(filename As String) As Boolean
        Try
            'only delete unique file paths
            If Not filename.IndexOf("*") = -1 Then
                ' A name containing '*' is a wildcard pattern rather than a single file, so it is
                ' refused.
                Return False
            End If
            Dim backupfilename As String = backupfolder & "\" & filename
            ' Appends "_" up to five times while a file with that name already exists in
            ' backupfolder. For example, if "a.tif" exists and "a.tif_" does not, the path stops
            ' at "a.tif_".
            For j As Integer = 0 To 4
                If File.Exists(backupfilename) Then

                    backupfilename = backupfilename & "_"
                Else
                    Exit For
                End If
            Next
            If File.Exists(backupfilename) Then
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With combineQlocation n greater than 0, keeps the first n characters of filename and appends
    ''' destinationfile from position n. For example, with n = 3, "abc_001.tif" and "???_all.tif"
    ''' give "abc_all.tif". With n = 0, filename comes back unchanged.
    ''' </summary>
    Function renamefile(ByVal filename As String, destinationfile As String) As String
        Dim filename2 As String
        Try
            If combineQlocation < 1 Then
                Return filename
            Else
                filename2 = filename.Substring(0, combineQlocation)
                filename2 = filename2 & destinationfile.Substring(combineQlocation)
                Return filename2
            End If
        Catch ex As Exception
            ' Either string being shorter than combineQlocation makes Substring throw, which
            ' returns "".
            Return ""
        End Try
    End Function


    Private Sub ButtonOKConvert_Click(sender As Object, e As EventArgs) Handles ButtonOKConvert.Click
        conversionconvert()
    End Sub

    Sub conversionconvert()
        ' An index below 1 (data-preserving or nothing chosen) reapplies setformats(0), so a code
        ' that setformat_fix picked in an earlier run is reset to -1 before the new one.
        If ComboBoxGraphicsFormat.SelectedIndex < 1 Then setformats(0) 'the mode changes for the selected file. Do not accept the selected file.
        meth = "convert"
        preview = False
        ' meth and preview must be set before startprocess, which branches on them.
        startprocess()
    End Sub

    Private Sub ButtonOKSplit_Click(sender As Object, e As EventArgs) Handles ButtonOKSplit.Click
        conversionsplit()
    End Sub

    Sub conversionsplit()
        ' Same reset as for convert before the split dialogs.
        If ComboBoxGraphicsFormat.SelectedIndex < 1 Then setformats(0) 'the mode changes for the selected file. Do not accept the selected file.
        meth = "split"
        preview = False
        startprocess()
    End Sub

    Private Sub ButtonOKCombine_Click(sender As Object, e As EventArgs) Handles ButtonOKCombine.Click
        conversioncombine()
    End Sub

    ''' <summary>
    ''' Checks that the chosen format can hold several pages, then shows the combine menu. Its
    ''' Single and Batch items set combomethod and call startprocess.
    ''' </summary>
    Sub conversioncombine()
        preview = False
        'check appropriate format
        Dim position As Integer
        Dim singlepagecodes(11) As Integer
        ' With no specific format chosen, the TIFF settings are applied to the fields without
        ' changing the graphics format combo.
        If ComboBoxGraphicsFormat.SelectedIndex < 1 Then setformats(1)
        singlepagecodes(0) = 0
        singlepagecodes(1) = 1
        singlepagecodes(2) = RasterImageFormat.Tif
        singlepagecodes(3) = RasterImageFormat.TifJpeg
        singlepagecodes(4) = RasterImageFormat.TifLzw
        singlepagecodes(5) = RasterImageFormat.TifJpeg411
        singlepagecodes(6) = RasterImageFormat.TifJpeg422
        singlepagecodes(7) = RasterImageFormat.Ccitt
        singlepagecodes(8) = RasterImageFormat.CcittGroup31Dim
        singlepagecodes(9) = RasterImageFormat.CcittGroup32Dim
        singlepagecodes(10) = RasterImageFormat.CcittGroup4
        singlepagecodes(11) = RasterImageFormat.TifPackBits
        ' Looks up selectedformatcode among the TIFF-family codes above; a negative position
        ' counts as not found and stops with the message.
        position = Array.BinarySearch(singlepagecodes, selectedformatcode, Collections.CaseInsensitiveComparer.Default)
        If position < 0 Then MessageBox.Show("Only TIFF files can be multi-page.  Please select a TIFF format as a graphics format selection.", "Combine", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub

        ' Puts the menu's bottom edge at the button's top, so it opens just above the button.
        ContextMenuStripCombine.Show(Me, New Point(ButtonOKCombine.Left, ButtonOKCombine.Top - ContextMenuStripCombine.Height))

    End Sub

    Private Sub ToolStripMenuItemSingle_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSingle.Click
        ' preview was already cleared by conversioncombine, which shows this menu.
        meth = "combine"
        combomethod = "single"
        startprocess()
    End Sub

    Private Sub ToolStripMenuItemBatch_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemBatch.Click
        meth = "combine"
        ' "multi" is any value other than "single", so startprocess takes the batch branch with
        ' frmCombine.
        combomethod = "multi"
        startprocess()
    End Sub

    Private Sub ComboBoxImageSize_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim selectedindex As Integer
        selectedindex = CInt(specs(6, 2))
    End Sub

End Class
