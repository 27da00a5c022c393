' Collects source file paths and drives the convert, combine and split runs over them. getfiles
' fills the shared filenamearray and nrFiles, recursing into subfolders when asked, and must come
' first, because run refuses to start while nrFiles is 0. run walks filenamearray in order and
' builds a destination path for each file from form-level settings such as destfolder_orig,
' destfile_orig, newextension and serializationsuffix. It creates missing folders and passes each
' source and destination pair to convert along with the form-level meth string. Increment turns a
' "[+n]" placeholder into a zero-padded running number taken from runningnumber_serialize, which
' run resets to 0.
Imports Leadtools.Codecs
Imports System.IO
Imports Leadtools

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Class level variables "


#End Region

#Region " Controls "

#End Region


#Region " Getting the filenames "

    ''' <summary>
    ''' Appends matching paths to filenamearray starting at index nrFiles, so callers reset nrFiles
    ''' and the array beforehand. The Integer parameter meth hides the form-level meth that run
    ''' compares with strings. A value of 0 scans dir alone, 1 also scans every subfolder, and any
    ''' other value adds nothing.
    ''' </summary>
    Public Sub getfiles(dir As String, filter As String, meth As Integer)

        Dim f As String
        Dim file As String
        Dim subdir As String

        Try

            If meth = 0 Then
                ' Without recursion exactly one folder is counted.
                For Each f In Directory.GetFiles(dir, filter)
                    filenamearray(nrFiles) = f
                    nrFiles = nrFiles + 1
                Next
                nrFolders = 1
            ElseIf meth = 1 Then
                For Each file In Directory.GetFiles(dir, filter)
                    filenamearray(nrFiles) = file
                    nrFiles = nrFiles + 1
                Next
                'Recursively call the function to retrieve all the data
                For Each subdir In Directory.GetDirectories(dir)
                    ' The recursive call adds its own subfolders to nrFolders, so after the top
                    ' call returns nrFolders counts every folder below dir, plus one for each
                    ' folder that has at least one subfolder.
                    getfiles(subdir, filter, meth)
                    nrFolders = nrFolders + 1
                Next
            End If

            ' Recursive calls set origfolder as well, but the outermost call assigns it last, so
            ' it ends up as the top folder with a trailing separator.
            origfolder = dir
            If Not origfolder.EndsWith(IO.Path.DirectorySeparatorChar) Then
                origfolder = origfolder & IO.Path.DirectorySeparatorChar
            End If
            ' An exception from the directory calls skips straight past this line, and entries
            ' already added stay in filenamearray and nrFiles.
            ToolStripProgressBar1.Maximum = nrFiles
        Catch ex As Exception

        End Try

    End Sub


#End Region


#Region " Increment "


    ''' <summary>
    ''' Builds a numbered name by replacing the "[+digits]" part, and everything after it, with the
    ''' counted number and the original extension. For "page[+09]_x.tif" with
    ''' runningnumber_serialize = 0, the digits are "09", 9 + 0 = 9, padding gives "09" and the
    ''' result is "page09.tif", so "_x" is dropped. Each call raises runningnumber_serialize by one,
    ''' so the next call would give "page10.tif".
    ''' </summary>
    Function Increment(filename As String) As String

        ' When converting or splitting a file, replace the square bracket text with a running number.

        Dim rteNumStr As String = ""

        Dim rteStartPos As Integer = filename.IndexOf("[+")

        Dim rteNum As Long
        Dim rteStr As String

        Dim prefix As String = ""
        Dim suffix As String = Path.GetExtension(filename)

        Dim rteSubStr As String = ""

        If rteStartPos > -1 Then

            rteSubStr = filename.Substring(rteStartPos)

            ' The position is taken inside rteSubStr, so it is measured from the "[" and not from
            ' the start of filename.
            Dim rteEndPosition As Integer = rteSubStr.IndexOf("]")

            If rteEndPosition = -1 Then
                ' An unclosed placeholder yields an empty name, and the counter is not advanced.
                Return ""
            End If

            ' Skips the two characters "[+" and keeps everything up to the "]" as the starting
            ' number.
            rteNumStr = rteSubStr.Substring(2, rteEndPosition - 2)

            prefix = filename.Substring(0, rteStartPos)

        End If

        Dim rteLength As Integer = rteNumStr.Length

        rteNum = CLng(rteNumStr) + runningnumber_serialize
        rteStr = rteNum.ToString

        Dim i As Integer
        ' Pads with leading zeros only up to the width of the original digits. A number that grows
        ' wider, such as 99 + 1 for "[+99]", is kept whole as "100" and never cut back.
        For i = 1 To rteLength - rteStr.Length
            rteStr = "0" & rteStr
        Next

        Increment = prefix & rteStr & suffix

        runningnumber_serialize = runningnumber_serialize + 1

    End Function

#End Region


#Region " ProcessGo - run the program "

    ''' <summary>
    ''' Processes every entry of filenamearray with the current action in meth ("convert", "combine"
    ''' or "split"). It stops early on an empty entry, on an abort the user confirms, or when
    ''' convert fails after abort was set.
    ''' </summary>
    Sub run()

        ' Counters and flags are reset here so that numbering and error reporting start fresh on
        ' every run.
        runningnumber_serialize = 0
        runningnumber_annotation = 0
        resetnumbering = False

        Dim tmpFile As String = ""
        Dim tmpFolder As String = ""
        Dim result As Boolean

        Dim hold1 As String

        ' A blank page range forces "all". A non-blank range leaves rangeoption as it was set
        ' elsewhere.
        If TextBoxPageRange.Text.Trim = "" Then
            rangeoption = "all"
        End If

        logfileposted = False
        abort = False
        file_exists_option = ""
        combinefirstround = False

        errorcount = 0
        LabelErrors.Text = ""   'Clear the text if any error messages came from splitting files.

        If nrFiles = 0 Then
            MessageBox.Show("First, please select the file(s).  Click on one the the file selection buttons. ", "Files not Selected ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Before processing begins, diable all the action buttons.
        ButtonOKConvert.Enabled = False
        ConvertToolStripMenuItem.Enabled = False
        ButtonPreview.Enabled = False
        PreviewToolStripMenuItem.Enabled = False

        ButtonOKSplit.Enabled = False
        SplitToolStripMenuItem.Enabled = False
        ButtonOKCombine.Enabled = False
        CombineToolStripMenuItem.Enabled = False

        ButtonAbort.Visible = True
        ' One slot beyond nrFiles keeps the bar short of full while the last file is being
        ' handled, because Value only reaches i + 1.
        Cursor = Cursors.WaitCursor
        If nrFiles > 1 Then 'To display progress bar when there are more than one file to be processed.
            ToolStripProgressBar1.Maximum = nrFiles + 1
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Visible = True
        Else
            ToolStripProgressBar1.Visible = False
        End If
        LabelFile.Text = ""
        ' Lets the form repaint its disabled buttons and progress bar before the long loop starts.
        Application.DoEvents()

        If meth = "combine" Then
            combinefirstround = True
        End If

        'run it
        Dim i As Integer
        ' The loop runs over the whole array, not just nrFiles, and relies on an empty entry to
        ' mark the end of the list.
        For i = 0 To filenamearray.GetUpperBound(0)
            ' Once resetnumbering is true, annotation numbering restarts at 0 before each later
            ' file, because nothing in this loop clears the flag again.
            If resetnumbering = True Then
                runningnumber_annotation = 0
            End If
            If filenamearray(i) <> "" Then
                ' origfolder is recomputed for each file, so the Replace calls below swap that
                ' file's own folder for the destination. For example, "C:\in\a.tif" with
                ' destfolder_orig "D:\out\" becomes "D:\out\a.tif".
                origfolder = Path.GetDirectoryName(filenamearray(i))
                If Not origfolder.EndsWith(IO.Path.DirectorySeparatorChar) Then
                    origfolder = origfolder & IO.Path.DirectorySeparatorChar
                End If
                ToolStripProgressBar1.Value = i + 1
                ' With the abort button hidden, the sub exits without restoring the buttons or the
                ' cursor. Declining the prompt clears the flag and carries on with the current
                ' file.
                If abort Then
                    If ButtonAbort.Visible Then
                        Cursor = Cursors.Default
                        If MessageBox.Show("OK to abort the process?", "Stop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ButtonAbort.Visible = False
                            ButtonOKConvert.Enabled = True
                            ConvertToolStripMenuItem.Enabled = True
                            ButtonOKSplit.Enabled = True
                            SplitToolStripMenuItem.Enabled = True
                            If filenamearray.GetUpperBound(0) > 0 Then
                                ButtonOKCombine.Enabled = True
                            End If
                            CombineToolStripMenuItem.Enabled = True
                            ButtonPreview.Enabled = True
                            PreviewToolStripMenuItem.Enabled = True
                            ToolStripProgressBar1.Visible = False
                            ToolStripProgressBar2.Visible = False
                            LabelFile.Text = ""
                            Application.DoEvents()
                            Exit Sub
                        Else
                            abort = False
                            Cursor = Cursors.WaitCursor
                        End If
                    Else
                        Exit Sub
                    End If
                End If


                'Check if we're to convert the file.
                If meth = "convert" Then
                    ' A one-slot array means a single file, whose target comes straight from the
                    ' save dialog. That path is used unchanged, with no extension change and no
                    ' folder creation.
                    If filenamearray.GetUpperBound(0) = 0 Then
                        tmpFile = SaveFileDialog1.FileName
                    Else
                        If selectedsourcefileoption = "folder" And CheckBoxSubfolders.Checked = True Then
                            If selectedfolder <> "" Then
                                ' In subfolder mode the whole selected root is replaced, so the
                                ' subfolder structure is rebuilt under destfolder_orig. Replace
                                ' swaps every occurrence of the text, not just a leading one.
                                tmpFile = filenamearray(i).Replace(selectedfolder, destfolder_orig)
                            End If
                        Else
                            tmpFile = filenamearray(i).Replace(origfolder, destfolder_orig)
                        End If

                        If customextension <> "" Then
                            ' "getsource" converts to the same format as the input file, so the
                            ' name keeps its own extension.
                            If customextension <> "getsource" Then tmpFile = Path.ChangeExtension(tmpFile, customextension)
                        Else
                            If newextension <> "" Then
                                tmpFile = Path.ChangeExtension(tmpFile, newextension)
                            End If
                        End If
                        '2.  Ensure that the destination folder exists.

                        tmpFolder = Path.GetDirectoryName(tmpFile)
                        If Not Directory.Exists(tmpFolder) Then
                            Directory.CreateDirectory(tmpFolder)
                            Application.DoEvents()
                        End If
                    End If


                    ' Preview writes to previewfile instead. An empty newextension is first set to
                    ' ".xxx", and that value stays in newextension after this block.
                    If preview Then

                        hold1 = newextension

                        If newextension = "" Then
                            newextension = ".xxx"
                        End If

                        previewfile = Path.ChangeExtension(previewfile, newextension)
                        tmpFile = previewfile
                    End If


                    ' Marks a conversion whose source and target are the same path, ignoring case.
                    If filenamearray(i).ToLower = tmpFile.ToLower Then
                        saveoptions = True
                    End If
                    result = convert(filenamearray(i), tmpFile, meth)

                    If Not result And abort Then
                        Exit For
                    End If

                    If preview = True Then
                        ' Pushing i past the upper bound makes Next end the loop after this one
                        ' preview file.
                        i = filenamearray.GetUpperBound(0) + 1
                    End If

                End If

                If meth = "combine" Then

                    ' Only indexes 0 and 1 are accepted here, the ones the message names as TIFF
                    ' and Auto.
                    If ComboBoxGraphicsFormat.SelectedIndex > 1 Then
                        Cursor = Cursors.Default
                        MessageBox.Show("For combining files you must select 'TIFF' or 'Auto' in the Graphics Formats drop-down list.", "Combine files", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        ToolStripProgressBar1.Visible = False
                        ToolStripProgressBar2.Visible = False
                        LabelFile.Text = ""
                        ButtonAbort.Visible = False
                        ButtonOKConvert.Enabled = True
                        ConvertToolStripMenuItem.Enabled = True
                        ButtonOKSplit.Enabled = True
                        SplitToolStripMenuItem.Enabled = True
                        ButtonOKCombine.Enabled = True
                        CombineToolStripMenuItem.Enabled = True
                        ButtonPreview.Enabled = True
                        PreviewToolStripMenuItem.Enabled = True
                        Exit Sub
                    End If

                    If combomethod = "single" Then

                        'May be saving a single combined file.
                        tmpFile = SaveFileDialog1.FileName

                    Else

                        If selectedsourcefileoption = "folder" And CheckBoxSubfolders.Checked = True Then

                            'Need to look at whether the destination filename has [DIR}

                            Dim temp As String
                            ' With "[DIR]" the output is named after the file's immediate parent
                            ' folder. For example, "C:\scans\jobA\p1.tif" with destfile_orig
                            ' "D:\out\[DIR].tif" gives "D:\out\jobA.tif", so all files in one
                            ' folder map to the same target.
                            If destfile_orig.IndexOf("[DIR]") > -1 Then

                                'Find the last element in the path string
                                temp = Path.GetDirectoryName(filenamearray(i))

                                'Split the path at each backslash and create an array of the elements
                                Dim folders() As String = temp.Split(IO.Path.DirectorySeparatorChar)

                                'Get the last element of the array - the lowest subfolder.
                                Dim lastfolder As String = folders(folders.GetUpperBound(0))

                                'Replace [DIR] with the name of the lowest subfolder.
                                tmpFile = destfile_orig
                                tmpFile = tmpFile.Replace("[DIR]", lastfolder)
                            Else
                                If selectedfolder <> "" Then
                                    tmpFile = filenamearray(i).Replace(selectedfolder, destfolder_orig)
                                End If
                            End If
                        Else
                            ' Without subfolder mode every source maps into destfolder_orig
                            ' through its own folder, as in the convert branch.
                            tmpFile = filenamearray(i).Replace(origfolder, destfolder_orig)
                        End If

                        'Change to a different extension, if required.
                        If newextension <> "" Then
                            tmpFile = Path.ChangeExtension(tmpFile, newextension)
                        End If

                        '2.  Ensure that the destination folder exists.

                        tmpFolder = Path.GetDirectoryName(tmpFile)
                        If Not Directory.Exists(tmpFolder) Then
                            Directory.CreateDirectory(tmpFolder)
                            Application.DoEvents()
                        End If

                        '3.  Set the output file according to the rules for combined files.

                        If combineQlocation = 0 Then
                            'We already know that tmpfolder exists.

                            If destfile_orig.IndexOf("[DIR]") = -1 Then

                                'Put the folder name on the destfile_orig
                                tmpFile = Path.GetDirectoryName(tmpFile) & "\" & Path.GetFileName(destfile_orig)
                            End If

                        Else

                            ' renamefile builds the output name from the mapped file name and the
                            ' pattern in destfile_orig. An empty result is treated as a bad
                            ' pattern, and the whole run stops.
                            Dim newfilename As String = renamefile(Path.GetFileName(tmpFile), Path.GetFileName(destfile_orig))
                            If newfilename = "" Then
                                Cursor = Cursors.Default
                                MessageBox.Show("Error encountered in the Combine action.  Please check the syntax of the output file name specification.", "Combine Files", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ToolStripProgressBar1.Visible = False
                                ToolStripProgressBar2.Visible = False
                                LabelFile.Text = ""
                                ButtonAbort.Visible = False
                                ButtonOKConvert.Enabled = True
                                ConvertToolStripMenuItem.Enabled = True
                                ButtonOKSplit.Enabled = True
                                SplitToolStripMenuItem.Enabled = True
                                ButtonOKCombine.Enabled = True
                                CombineToolStripMenuItem.Enabled = True
                                ButtonPreview.Enabled = True
                                PreviewToolStripMenuItem.Enabled = True
                                Exit Sub
                            End If

                            ' The renamed file is kept in the mapped destination folder.
                            tmpFile = Path.GetDirectoryName(tmpFile) & "\" & newfilename

                        End If


                    End If


                    result = convert(filenamearray(i), tmpFile, meth)

                    If Not result And abort Then
                        Exit For
                    End If

                End If


                Dim resultserialize As Boolean

                If meth = "split" Then

                    'Handle condition for Splitting a single file. 
                    If filenamearray.GetUpperBound(0) = 0 Then

                        ' A single split source takes its target from destfile_orig, and
                        ' destfolder_orig is overwritten with that file's folder for later use.
                        tmpFile = destfile_orig
                        tmpFolder = Path.GetDirectoryName(tmpFile)
                        destfolder_orig = Path.GetDirectoryName(tmpFile) & "\"

                    Else

                        ' condition for Splitting a file set.
                        If selectedsourcefileoption = "folder" And CheckBoxSubfolders.Checked = True Then
                            If selectedfolder <> "" Then
                                tmpFile = filenamearray(i).Replace(selectedfolder, destfolder_orig)
                            End If
                        Else
                            tmpFile = filenamearray(i).Replace(origfolder, destfolder_orig)
                        End If
                        'Change to a different extension, if required.
                        If newextension <> "" Then
                            tmpFile = Path.ChangeExtension(tmpFile, newextension)
                        End If

                        '2.  Ensure that the destination folder exists.
                        tmpFolder = Path.GetDirectoryName(tmpFile)
                        If Not Directory.Exists(tmpFolder) Then
                            Directory.CreateDirectory(tmpFolder)
                            Application.DoEvents()
                        End If
                    End If

                    '3.  Set the output file according to the rules for split files.
                    If serializationsuffix.StartsWith(".") Then
                        ' A suffix starting with "." replaces the extension. For example,
                        ' "D:\out\doc.tif" with ".png" gives "D:\out\doc.png", while "_p" gives
                        ' "D:\out\doc_p.tif" with the extension kept.
                        tmpFile = tmpFolder & "\" & Path.GetFileNameWithoutExtension(tmpFile) & serializationsuffix
                    Else
                        tmpFile = tmpFolder & "\" & Path.GetFileNameWithoutExtension(tmpFile) & serializationsuffix & Path.GetExtension(tmpFile)
                    End If

                    resultserialize = convert(filenamearray(i), tmpFile, meth)
                    If Not resultserialize And abort Then
                        Exit For
                    End If

                End If

            Else

                ' An empty slot marks the end of the list, and setting i to the upper bound lets
                ' Next finish the loop.
                i = filenamearray.GetUpperBound(0)

            End If

        Next i

        'Cleanup after the for loop ends.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar2.Visible = False
        LabelFile.Text = ""

        Cursor = Cursors.Default
        ButtonAbort.Visible = False

        ButtonOKConvert.Enabled = True
        ConvertToolStripMenuItem.Enabled = True

        ButtonOKSplit.Enabled = True
        SplitToolStripMenuItem.Enabled = True
        ' Combine is offered again only when filenamearray has more than one slot, the same test
        ' the abort path uses.
        If filenamearray.GetUpperBound(0) > 0 Then
            ButtonOKCombine.Enabled = True
        End If
        CombineToolStripMenuItem.Enabled = True
        ButtonPreview.Enabled = True
        PreviewToolStripMenuItem.Enabled = True

        ' The log notice is shown only for a run that was neither aborted nor a preview and in
        ' which something posted to the log.
        If logfileposted And Not abort Then
            If Not preview Then

                Cursor = Cursors.Default

                Dim msg As String = "Errors have been posted to the " & logfile & " file." & vbNewLine & vbNewLine & "Log File can be opened from the File menu."
                MessageBox.Show(msg, "Error Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub


#End Region


End Class
