' Lets the operator review the files queued in filenamearray, checks a file name's extension
' against the requested operation and the chosen graphics format, and keeps the colour-depth
' choice consistent with the TIFF compression and format choices. openreviewfiles fills a fresh
' FormFileList from filenamearray. checkformat reads ComboBoxGraphicsFormat. The colour-depth
' handler reads ComboBoxTiffCompression and ComboBoxGraphicsFormat and stores the resulting bit
' count in the shared field bits_sel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports System.IO
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Barcode

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub openreviewfiles()
        '''''''''''''''''''''''''''''
        'open frmFileList form to review files to be processed
        '''''''''''''''''''''''''''''
        Dim fn As String
        Dim i As Integer

        ' Any list form already open is closed and replaced, so only one review window exists and
        ' it always reflects the current filenamearray.
        If Not frmFileList Is Nothing Then frmFileList.Close()
        frmFileList = New FormFileList()
        fn = ""
        For i = 0 To filenamearray.GetUpperBound(0)
            fn = filenamearray(i)
            ' Empty slots in filenamearray are skipped, so the list holds only real file names.
            If fn = "" Then
            Else
                frmFileList.ListBox1.Items.Add(filenamearray(i))
            End If
        Next
        If frmFileList.ListBox1.Items.Count > 0 Then frmFileList.ListBox1.SelectedIndex = 0
        ' The exclude button is enabled only when at least two files are listed.
        If frmFileList.ListBox1.Items.Count < 2 Then frmFileList.ButtonExcludeFile.Enabled = False Else frmFileList.ButtonExcludeFile.Enabled = True
        frmFileList.TopMost = True
        frmFileList.Show()
    End Sub

    Public Function checkformat(ByVal filename As String, ByVal meth As String) As Boolean
        Dim ext As String = ""
        Dim diff As Boolean
        If filename <> "" Then
            If filename.Trim <> "" Then
                ' GetExtension returns the dot and the text after it, or an empty string when
                ' there is no extension.
                ext = System.IO.Path.GetExtension(filename)
                If ext = "" Then
                    MessageBox.Show("File name must have an extension name.", "Missing extension name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    checkformat = False
                    Exit Function
                End If
                ' Drops the leading dot and upper-cases the rest, so "scan.tif" gives "TIF". Forms
                ' such as "TIFF" or "JPEG" stay as they are and will not match the tests below.
                ext = ext.Substring(1).ToUpper
            Else
                MessageBox.Show("File name has not been specified.", "Missing extension name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                checkformat = False
                Exit Function
            End If
        Else
            MessageBox.Show("File name has not been specified.", "Missing extension name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            checkformat = False
            Exit Function
        End If
        ' A combine request is accepted only for TIF files, whatever format is selected.
        If meth = "combine" Then
            If ext <> "TIF" Then
                MessageBox.Show("Appending/combining files is allowed only for TIF files.", "Unsupported graphics format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                checkformat = False
                Exit Function
            End If
        End If
        ' Indexes 1 to 6 map in turn to TIF, GIF, PNG, BMP, JPG and PCX. Index 0 or 7 and above
        ' accept any extension.
        If ComboBoxGraphicsFormat.SelectedIndex > 0 And ComboBoxGraphicsFormat.SelectedIndex < 7 Then 'specific file format was selected (or entered) manually by the operator
            If ext = "TIF" Or ext = "BMP" Or ext = "PNG" Or ext = "GIF" Or ext = "JPG" Or ext = "PCX" Then
            Else
                ' When the extension is not one of the six, the function returns its default value
                ' False without showing a message.
                Exit Function
            End If
            diff = False
            If ComboBoxGraphicsFormat.SelectedIndex = 1 And ext <> "TIF" Then
                diff = True
            ElseIf ComboBoxGraphicsFormat.SelectedIndex = 2 And ext <> "GIF" Then
                diff = True
            ElseIf ComboBoxGraphicsFormat.SelectedIndex = 3 And ext <> "PNG" Then
                diff = True
            ElseIf ComboBoxGraphicsFormat.SelectedIndex = 4 And ext <> "BMP" Then
                diff = True
            ElseIf ComboBoxGraphicsFormat.SelectedIndex = 5 And ext <> "JPG" Then
                diff = True
            ElseIf ComboBoxGraphicsFormat.SelectedIndex = 6 And ext <> "PCX" Then
                diff = True
            End If
            ' For example, with index 3 selected, "a.png" gives "PNG", diff stays False and the
            ' result is True.
            If diff Then
                MessageBox.Show("File extension is not compatible with the selected graphics format", "Incorrect graphics format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                checkformat = False
            Else
                checkformat = True
            End If
        Else
            checkformat = True
        End If

    End Function

    Private Sub ComboBoxColorDepth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxColorDepth.SelectedIndexChanged
        Dim val As Integer
        ' Colour-depth indexes 0 to 4 map to bits_sel values -1, 1, 4, 8 and 24.
        val = ComboBoxColorDepth.SelectedIndex
        If val > 1 Then
            ' Compression indexes 1 and 2 allow only 1-bit depth, so a deeper choice is forced
            ' back to index 1.
            If ComboBoxTiffCompression.SelectedIndex = 1 Or ComboBoxTiffCompression.SelectedIndex = 2 Then
                MessageBox.Show("Incompatible color depth.", "Tiff compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBoxColorDepth.SelectedIndex = 1
                bits_sel = 1
                Exit Sub
            End If
        End If
        If val = 1 Or val = 2 Or val = 3 Then
            ' Compression index 4 or format index 5 (JPG) needs 24 bits, so a depth of 1, 4 or 8
            ' is forced to index 4.
            If ComboBoxTiffCompression.SelectedIndex = 4 Or ComboBoxGraphicsFormat.SelectedIndex = 5 Then
                MessageBox.Show("Incompatible color depth.", "Tiff compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Setting SelectedIndex here raises this handler again for the new index.
                ComboBoxColorDepth.SelectedIndex = 4
                bits_sel = 24
                Exit Sub
            End If
        End If
        Select Case val
            Case 0
                bits_sel = -1
            Case 1
                bits_sel = 1
            Case 2
                bits_sel = 4
            Case 3
                bits_sel = 8
            Case 4
                bits_sel = 24
        End Select
    End Sub


End Class
