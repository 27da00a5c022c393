' Turns typed page-range text into lists of page numbers, and runs the option icons and the top
' menu buttons of the main form. The two range parsers each fill their own shared array:
' pagesarray or pagesarray_options. Callers should read that array only after a True result. Each
' option picture box or label keeps an option index in its Tag. A click passes that index to
' openform, which shows the matching settings dialog and then uses the dialog's Tag to update
' f_status and swap the icon between f_bmp1 and f_bmp2. Hovering draws a frame and, for enabled
' options, shows a summary built from ModuleMain.specs. The menu buttons share bdr1 to paint a
' hover border and open their context menus.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'page arrays to store page ranges

    'artifacts used for options icons

#End Region

#Region "Setting up page arrays"
    ''' <summary>
    ''' Accepts comma-separated items, each a single page or a "from-to" range, and writes the pages
    ''' in order into pagesarray. E stands for the last page, EE for the one before it, and so on up
    ''' to EEEEE. Example with nrpages = 10: "1-3,E,9-7" gives 1,2,3,10,9,8,7. Ranges written
    ''' backwards come out in descending order. Pages repeated across items are kept. On any False
    ''' result pagesarray may already be reset, so its contents are not valid then.
    ''' </summary>
    Private Function createpagearray(ByVal str As String, ByVal nrpages As Integer) As Boolean
        'translate page ranges in an enumeration of pages

        Try
            ' Uppercasing lets a lowercase e work like E. An empty string is rejected at once.
            If str <> "" Then str = str.ToUpper() Else Return False
            If nrpages < 1 Then Return False
            ' A scratch buffer of 100000 slots. Writing past it throws, and the outer Catch turns
            ' that into False.
            ReDim pagesarray(99999)
            Dim i As Integer
            Dim s1, s2 As String
            Dim v1, v2, k As Integer
            i = 0
            If str.IndexOf(",") = -1 And str.IndexOf("-") = -1 Then str = str & "-" & str

            For Each temp As String In str.Split(",")
                ' A lone page such as "5" becomes "5-5", so single pages and ranges go through the
                ' same bound parsing. With more than one dash, anything after the second part is
                ' ignored.
                If temp.IndexOf("-") = -1 Then temp = temp & "-" & temp
                Dim ar() As String = temp.Split("-")
                Try
                    ' An item like "-5" or "5-" leaves one bound empty, and the whole string is
                    ' rejected.
                    s1 = ar(0).Trim() : s2 = ar(1).Trim()
                    If s1 = "" Or s2 = "" Then Return False
                Catch ex As Exception
                    Return False
                End Try
                'works both with single pages and page ranges
                If s1.IndexOf("E") > -1 Then
                    If s1 = "E" Then
                        s1 = nrpages
                    Else
                        If s1 = "EE" Then
                            s1 = nrpages - 1
                        Else
                            If s1 = "EEE" Then
                                s1 = nrpages - 2
                            Else
                                If s1 = "EEEE" Then
                                    s1 = nrpages - 3
                                Else
                                    If s1 = "EEEEE" Then s1 = nrpages - 4 _
                        Else : Return False
                                End If
                            End If
                        End If
                    End If
                End If
                ' Same mapping for the upper bound. With nrpages = 3, "EEEEE" gives -1 here, which
                ' the check below then rejects.
                If s2.IndexOf("E") > -1 Then
                    If s2 = "E" Then
                        s2 = nrpages
                    Else
                        If s2 = "EE" Then
                            s2 = nrpages - 1
                        Else
                            If s2 = "EEE" Then
                                s2 = nrpages - 2
                            Else
                                If s2 = "EEEE" Then
                                    s2 = nrpages - 3
                                Else
                                    If s2 = "EEEEE" Then s2 = nrpages - 4 _
                        Else : Return False
                                End If
                            End If
                        End If
                    End If
                End If

                ' Val reads only the leading number, so "3X" counts as 3 and "X" as 0. A bound of
                ' 0 or less is rejected, not skipped.
                v1 = Val(s1) : v2 = Val(s2)
                If v1 < 1 Then Return False
                If v2 < 1 Then Return False
                ' Bounds past the end are clamped rather than rejected. With nrpages = 10, "8-15"
                ' yields 8,9,10.
                If v1 > nrpages Then v1 = nrpages
                If v2 > nrpages Then v2 = nrpages
                ' In this single-line If both statements after Then belong to it, so the counter
                ' moves only when a page is actually stored.
                If v1 = v2 Then pagesarray(i) = v1 : i = i + 1
                If v2 > v1 Then
                    For k = v1 To v2
                        pagesarray(i) = k
                        i = i + 1
                    Next
                End If
                If v2 < v1 Then
                    ' A reversed range steps down: "9-7" stores 9,8,7.
                    For k = v1 To v2 Step -1
                        pagesarray(i) = k
                        i = i + 1
                    Next
                End If
            Next
            ' Every item stores at least one page or returns early, so i is at least 1 here and
            ' the trimmed array is never empty.
            ReDim Preserve pagesarray(i - 1)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same syntax, E tokens, clamping and ordering rules, but fills pagesarray_options.
    ''' Option page lists can therefore be parsed without overwriting the main page list held in
    ''' pagesarray.
    ''' </summary>
    Private Function createpagearray_options(ByVal str As String, ByVal nrpages As Integer) As Boolean
        'This function works like the previous one, but is used to combine page ranges that are used in options
        'For example preceding and termination pages are different from cover pages.

        Try
            If str <> "" Then str = str.ToUpper() Else Return False
            If nrpages < 1 Then Return False
            ' Same 100000-slot scratch buffer. An overflow ends in the Catch and returns False.
            ReDim pagesarray_options(99999)
            Dim i As Integer
            Dim s1, s2 As String
            Dim v1, v2, k As Integer
            i = 0
            If str.IndexOf(",") = -1 And str.IndexOf("-") = -1 Then str = str & "-" & str

            For Each temp As String In str.Split(",")
                If temp.IndexOf("-") = -1 Then temp = temp & "-" & temp
                Dim ar() As String = temp.Split("-")
                Try
                    s1 = ar(0).Trim() : s2 = ar(1).Trim()
                    If s1 = "" Or s2 = "" Then Return False
                Catch ex As Exception
                    Return False
                End Try
                If s1.IndexOf("E") > -1 Then
                    If s1 = "E" Then
                        s1 = nrpages
                    Else
                        If s1 = "EE" Then
                            s1 = nrpages - 1
                        Else
                            If s1 = "EEE" Then
                                s1 = nrpages - 2
                            Else
                                If s1 = "EEEE" Then
                                    s1 = nrpages - 3
                                Else
                                    ' Tokens other than E to EEEEE containing E reject the whole
                                    ' string, as in the main parser.
                                    If s1 = "EEEEE" Then s1 = nrpages - 4 _
                        Else : Return False
                                End If
                            End If
                        End If
                    End If
                End If
                If s2.IndexOf("E") > -1 Then
                    If s2 = "E" Then
                        s2 = nrpages
                    Else
                        If s2 = "EE" Then
                            s2 = nrpages - 1
                        Else
                            If s2 = "EEE" Then
                                s2 = nrpages - 2
                            Else
                                If s2 = "EEEE" Then
                                    s2 = nrpages - 3
                                Else
                                    If s2 = "EEEEE" Then s2 = nrpages - 4 _
                        Else : Return False
                                End If
                            End If
                        End If
                    End If
                End If

                ' Non-numeric bounds become 0 and are rejected by the next checks.
                v1 = Val(s1) : v2 = Val(s2)
                If v1 < 1 Then Return False
                If v2 < 1 Then Return False
                If v1 > nrpages Then v1 = nrpages
                If v2 > nrpages Then v2 = nrpages
                If v1 = v2 Then pagesarray_options(i) = v1 : i = i + 1
                If v2 > v1 Then
                    For k = v1 To v2
                        pagesarray_options(i) = k
                        i = i + 1
                    Next
                End If
                If v2 < v1 Then
                    For k = v1 To v2 Step -1
                        pagesarray_options(i) = k
                        i = i + 1
                    Next
                End If
            Next
            ' Shrinks the array to exactly the number of pages stored, which is at least one.
            ReDim Preserve pagesarray_options(i - 1)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Handling pictureboxes"
    ''' <summary>
    ''' The picture box Tag must convert to an option index. If the conversion or the dialog throws,
    ''' the user only hears a beep.
    ''' </summary>
    Private Sub PictureboxArray_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'mouse down picturebox (to open a new form for settings)
        Try
            Dim i As Integer = CType(sender, PictureBox).Tag
            openform(i)
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    ''' <summary>
    ''' Labels carry the same index in their Tag as their icon, so clicking either one opens the
    ''' same dialog.
    ''' </summary>
    Private Sub LabelArray_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'mouse down label (to open a new form for settings)
        Try
            Dim i As Integer = CType(sender, Label).Tag
            openform(i)
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the modal settings dialog for option index 0 to 10. Each dialog opens at the same
    ''' offset from the options panel. Its Tag is preset to -1 before it is shown and read back
    ''' after it closes: 1 enables the option, 0 disables it, and any other value leaves the status
    ''' and icon as they were. An index outside 0 to 10 opens nothing and changes nothing. The
    ''' result is always True.
    ''' </summary>
    Public Function openform(ByVal frm As Integer) As Boolean
        Dim a As Integer = -1       'a is the status of the form after closing (changes where needed)
        Select Case frm
            Case 0                  'special effects
                Dim f_sp As New FormInvert()
                ' The -1 preset means that if the dialog never writes its Tag, the option's state
                ' stays unchanged.
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 1                  'rotation
                Dim f_sp As New FormRotation()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 2                  'resoultion
                Dim f_sp As New FormResolution()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 3                  'borders
                Dim f_sp As New FormBorders()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 4                  'crop
                Dim f_sp As New FormCrop()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 5                  'shift
                Dim f_sp As New FormShift()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 6
                Dim f_sp As New FormResize()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 7
                Dim f_sp As New FormResizeCanvas()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 8
                Dim f_sp As New FormImage()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 9
                Dim f_sp As New FormText()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
            Case 10
                Dim f_sp As New FormWatermark()
                f_sp.Tag = -1
                f_sp.Left = Me.PanelOptions.Left + 216
                f_sp.Top = Me.PanelOptions.Top + 40
                f_sp.ShowDialog()
                a = CType(f_sp.Tag, Integer)
        End Select
        ' f_status and the icon image are updated together, so the icon always matches the enabled
        ' state that the hover code checks.
        If a = 1 Then 'enabled
            f_status(frm) = True : f(frm).Image = f_bmp2
        ElseIf a = 0 Then 'disabled
            f_status(frm) = False : f(frm).Image = f_bmp1
        End If
        Return True

    End Function
    ''' <summary>
    ''' Hides the summary label and repaints the options panel, which also clears the frame drawn on
    ''' mouse enter.
    ''' </summary>
    Private Sub PictureboxArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'mouse leave on picturebox - takes down statuslabel
        Dim i As Integer = CType(sender, PictureBox).Tag
        Me.LabelStatus.Visible = False
        Me.PanelOptions.Refresh()
    End Sub
    Private Sub PictureboxArray_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        'mouse over on picturebox - displays status of picturebox (label)
        Dim i As Integer = CType(sender, PictureBox).Tag
        ' The frame extends 4 pixels above and to the left of the icon, and its size is the icon's
        ' plus 4 in width and 6 in height.
        Dim rct1 As New Rectangle(f(i).Left - 4, f(i).Top - 4, f(i).Width + 4, f(i).Height + 6)
        gpo.DrawRectangle(pn, rct1)
        ' Disabled options get the frame but no summary label.
        If f_status(i) = False Then Exit Sub
        Dim s As String = ""
        Select Case i
            Case 0
                ' Case 0 lists each effect flag that is set, one per line. When the first flag is
                ' off, the text starts with a line break.
                If ModuleMain.specs(0, 0) = True Then s = "Flood"
                If ModuleMain.specs(0, 1) = True Then s = s & vbCrLf & "Invert"
                If ModuleMain.specs(0, 2) = True Then s = s & vbCrLf & "Deskew"
                If ModuleMain.specs(0, 3) = True Then s = s & vbCrLf & "Despeckle"
                If ModuleMain.specs(0, 4) = True Then s = s & vbCrLf & "Remove blank pages"
            Case 1
                s = ModuleMain.specs(1, 2)
            Case 2
                s = ModuleMain.specs(2, 0) & " x " & ModuleMain.specs(2, 1)
            Case 3
                s = "Left = " & ModuleMain.specs(3, 0) & vbCrLf & "Top = " & ModuleMain.specs(3, 1) & vbCrLf & "Right = " & ModuleMain.specs(3, 2) & vbCrLf & "Bottom = " & ModuleMain.specs(3, 3)
                ' The border, crop, shift and resize summaries end with ModuleMain.metrics
                ' appended on its own line.
                s = s & vbCrLf & ModuleMain.metrics
            Case 4
                s = ModuleMain.specs(4, 0) & " x  " & ModuleMain.specs(4, 1) & vbCrLf & ModuleMain.specs(4, 2) & " x " & ModuleMain.specs(4, 3)
                s = s & vbCrLf & ModuleMain.metrics
            Case 5
                s = "Left = " & ModuleMain.specs(5, 0) & vbCrLf & "Top = " & ModuleMain.specs(5, 1)
                s = s & vbCrLf & ModuleMain.metrics
            Case 6
                s = "Width = " & ModuleMain.specs(6, 0) & vbCrLf & "Height = " & ModuleMain.specs(6, 1)
                s = s & vbCrLf & ModuleMain.metrics
            Case 7
                s = "Width = " & ModuleMain.specs(7, 0) & vbCrLf & "Height = " & ModuleMain.specs(7, 1)
                s = s & vbCrLf & ModuleMain.specs(7, 4)
            Case 8
                ' Only the file name is shown, not the full path held in specs(8, 7).
                s = IO.Path.GetFileName(ModuleMain.specs(8, 7))
            Case 9
                ' Text longer than 20 characters is cut to its first 20 and ends with "..." so the
                ' label stays small. It is shown under the caption from specs(9, 10).
                If ModuleMain.specs(9, 9).Length > 20 Then
                    s = ModuleMain.specs(9, 10) & ":" & vbCrLf & ModuleMain.specs(9, 9).Substring(0, 20) & "..."
                Else
                    s = ModuleMain.specs(9, 10) & ":" & vbCrLf & ModuleMain.specs(9, 9)
                End If
            Case 10
                s = ModuleMain.specs(10, 3)
        End Select
        ' The label sits 48 pixels to the right of the icon, 4 pixels above its top, in form
        ' coordinates.
        LabelStatus.Left = PanelOptions.Left + f(i).Left + 48 : LabelStatus.Top = PanelOptions.Top + f(i).Top - 4
        LabelStatus.Text = s : LabelStatus.Visible = True
    End Sub
#End Region

#Region "Top menu strip"
    Private Sub OpenFileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem1.Click
        open_initialfiles()
    End Sub

    ''' <summary>
    ''' Several files can be selected, but only FileName, the first selection, is opened. The dialog
    ''' starts in tempfolder.
    ''' </summary>
    Private Sub OpenErrorLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenErrorLogToolStripMenuItem.Click
        OpenFileDialogLog.Filter = "Log Files (*.txt)|*.txt"
        OpenFileDialogLog.Title = "Error Log Files - Delete Filed From Time to Time."
        OpenFileDialogLog.Multiselect = True
        OpenFileDialogLog.FilterIndex = 1
        OpenFileDialogLog.InitialDirectory = tempfolder
        If OpenFileDialogLog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The log opens in the program associated with .txt.
            openassociated(OpenFileDialogLog.FileName)
        End If
    End Sub
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' If opening the user guide PDF through openassociated throws, the user sees an error box
    ''' instead of an exception.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            openassociated(Application.StartupPath & "\user_guide_DaldanorReformat.pdf")
        Catch
            MessageBox.Show("Acrobat Reader is missing or User Guide file not found.  Please go to www.docimaging.example/manuals.html.", "Missing File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' TopMost is cleared first so the input box is not hidden behind the form. A blank or
    ''' cancelled entry writes nothing. Otherwise the code is trimmed, uppercased and written as a
    ''' Setup/Lic XML document to ModuleMain.setup3, replacing that file. The message tells the user
    ''' the code takes effect after a restart.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem1.Click
        Me.TopMost = False
        Dim lics As String = InputBox("Please enter License Code.  The code is a text string of about 24 characters.  To avoid typo errors, it is suggested that you copy/paste the code. ", "Registration", "")
        If lics.Trim() = "" Then Exit Sub
        Dim writer As New Xml.XmlTextWriter(ModuleMain.setup3, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("Setup")
        writer.WriteStartElement("Lic") : writer.WriteString(lics.Trim().ToUpper()) : writer.WriteEndElement()
        writer.WriteEndDocument() : writer.Flush() : writer.Close()
        MessageBox.Show("Please restart the program.  After restarting the program, verify the license entry in the Help -> About  menu (only the numeric part of the code will be shown).  ", "Registration", MessageBoxButtons.OK)
    End Sub
    ''' <summary>
    ''' The licence line shows only the characters after the first 15 of licensecode. With no code,
    ''' the text falls back to the preregistered name, and failing that to DEMO VERSION. Errors
    ''' while building the text are ignored, so no box appears then.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Try
            Dim s As String = appname
            s = s & vbCrLf & vbCrLf & "Version " & Application.ProductVersion
            s = s & vbCrLf & vbCrLf & "Copyright 2000-2014.  All Rights Reserved."
            s = s & vbCrLf & vbCrLf & "Supplied AS IS without any warranties and without any liability."
            s = s & vbCrLf & vbCrLf & "Portions of this product were created using LEADTOOLS Copyright 1991-2012, LEAD Technologies, Inc. All Rights Reserved."
            s = s & vbCrLf & vbCrLf & "www.docimaging.example"
            If demoversion = False Then
                If licensecode <> "" Then
                    If licensecode <> "" And licensecode.Length > 15 Then s = s & vbCrLf & vbCrLf & "License: " & licensecode.Substring(15)
                Else
                    If preregistered <> "" Then
                        s = s & vbCrLf & vbCrLf & "Licensed: " & preregistered
                    Else : s = s & vbCrLf & vbCrLf & "DEMO VERSION"
                    End If
                End If
            Else : s = s & vbCrLf & vbCrLf & "DEMO VERSION"
            End If

            MessageBox.Show(s, "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' bdr1 is cleared and all five menu buttons are repainted so no hover border is left behind.
    ''' The context menu then opens below the button, using screen coordinates from the form's Left
    ''' and Top. Focus moves to the menu panel.
    ''' </summary>
    Private Sub ButtonMenuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuFile.Click
        bdr1 = False
        Me.ButtonMenuoptions.Refresh()
        Me.ButtonMenuHelp.Refresh()
        Me.ButtonMenuSetup.Refresh()
        Me.ButtonMenuFile.Refresh()
        Me.ButtonMenuTemplates.Refresh()
        ContextMenuStripFile.Show(Me.Left + ButtonMenuFile.Left + 8, Me.Top + Me.PanelMenu.Height + 30)
        Me.PanelMenu.Focus()

    End Sub
    ''' <summary>
    ''' bdr1 is one flag shared by the menu buttons. The repaint draws this button's hover border.
    ''' </summary>
    Private Sub ButtonMenuFile_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuFile.MouseEnter
        bdr1 = True
        ButtonMenuFile.Refresh()
    End Sub
    ''' <summary>
    ''' Clearing the flag and repainting restores the normal border colour.
    ''' </summary>
    Private Sub ButtonMenuFile_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuFile.MouseLeave
        bdr1 = False
        ButtonMenuFile.Refresh()
    End Sub
    ''' <summary>
    ''' Draws a one-pixel border in a lighter colour while bdr1 is set. Width-1 and Height-1 keep
    ''' the right and bottom edges inside the client area. Disabled buttons get no border.
    ''' </summary>
    Private Sub ButtonMenuFile_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuFile.Paint
        ' Watch for painting exceptions and ignore them
        Try
            ' Make sure this button should be enabled
            If ButtonMenuFile.Enabled = True Then
                If bdr1 = True Then
                    Dim p1 As New Pen(Color.FromArgb(255, 15, 175, 250), 1.0F)
                    e.Graphics.DrawRectangle(p1, New Rectangle(0, 0, Me.ButtonMenuFile.Width - 1, Me.ButtonMenuFile.Height - 1))
                    p1.Dispose()
                Else
                    Dim p1 As New Pen(Color.FromArgb(255, 12, 95, 161), 1.0F)
                    e.Graphics.DrawRectangle(p1, New Rectangle(0, 0, Me.ButtonMenuFile.Width - 1, Me.ButtonMenuFile.Height - 1))
                    p1.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the File button, but opens the options context menu.
    ''' </summary>
    Private Sub ButtonMenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuoptions.Click
        bdr1 = False
        Me.ButtonMenuoptions.Refresh()
        Me.ButtonMenuHelp.Refresh()
        Me.ButtonMenuSetup.Refresh()
        Me.ButtonMenuFile.Refresh()
        Me.ButtonMenuTemplates.Refresh()
        ContextMenuStripOptions.Show(Me.Left + ButtonMenuoptions.Left + 8, Me.Top + Me.PanelMenu.Height + 30)
        Me.PanelMenu.Focus()
    End Sub
    ''' <summary>
    ''' Sets the shared hover flag and repaints so the lighter border appears.
    ''' </summary>
    Private Sub ButtonMenuOptions_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuoptions.MouseEnter
        bdr1 = True
        ButtonMenuoptions.Refresh()
    End Sub
    ''' <summary>
    ''' Clears the shared flag, so the next paint uses the normal colour.
    ''' </summary>
    Private Sub ButtonMenuOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuoptions.MouseLeave
        bdr1 = False
        ButtonMenuoptions.Refresh()
    End Sub
    ''' <summary>
    ''' Same border drawing as the File button, driven by the same shared bdr1 flag.
    ''' </summary>
    Private Sub ButtonMenuOptions_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuoptions.Paint
        ' Watch for painting exceptions and ignore them
        Try
            ' Make sure this button should be enabled
            If ButtonMenuoptions.Enabled = True Then
                If bdr1 = True Then
                    Dim p1 As New Pen(Color.FromArgb(255, 15, 175, 250), 1.0F)
                    e.Graphics.DrawRectangle(p1, New Rectangle(0, 0, Me.ButtonMenuoptions.Width - 1, Me.ButtonMenuoptions.Height - 1))
                    p1.Dispose()
                Else
                    Dim p1 As New Pen(Color.FromArgb(255, 12, 95, 161), 1.0F)
                    e.Graphics.DrawRectangle(p1, New Rectangle(0, 0, Me.ButtonMenuoptions.Width - 1, Me.ButtonMenuoptions.Height - 1))
                    p1.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
