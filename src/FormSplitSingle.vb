' Modal dialog that collects the base output file name and serialization suffix used when a
' document is split into one file per page. Clicking the file name box or the folder button opens
' the same save dialog. OK checks that a name with an extension was chosen, then records the
' outcome in Tag and DialogResult for the caller, and editing the suffix refreshes a sample of the
' resulting name.
Imports System.IO
Public Class FormSplitSingle


    Private Sub FormSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tempstring As String = "The file will be split, one file per page.  Please select the output file name  "
        tempstring &= vbCrLf & "without the numeric serialization suffix.  The serialization suffix will be added"
        tempstring &= vbCrLf & "by the system. Please review the Serialization Suffix below.  "
        tempstring &= vbCrLf & "Make sure that there are sufficient leading zeros for the number of pages.  "
        Label2.Text = tempstring
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Only an empty box is rejected, so a name made of spaces passes this check.
        If TextBoxFilename.Text = "" Then
            MessageBox.Show("Please select the file name.", "Split files", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' GetExtension returns "" when the name has no extension, so "scan" is rejected while
        ' "scan.tif" passes.
        If Path.GetExtension(TextBoxFilename.Text) = "" Then
            MessageBox.Show("Please specify a valid extension. tif, gif, png, bmp and jpg extensions will create associated file formats.  Other extensions will create formats specified in the Graphics Formats field.  If not specified, TIFF files will be created.", "Split Files", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' DialogResult, not Close, ends the modal ShowDialog but keeps the form alive (and, unlike
        ' Hide, gives the main window back under Mono), so the caller can still read Tag and the
        ' chosen file name.
        Me.Tag = "OK"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Tag mirrors the OK path, so the caller can tell the two outcomes apart.
        Me.Tag = "Cancel"
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFolder.Click
        getfile()
    End Sub

    Private Sub TextBoxFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFilename.Click
        getfile()
    End Sub

    Public Sub getfile()
        ' Both click handlers share this, and the current text prefills the dialog, so the box
        ' only changes when the user confirms.
        SaveFileDialog1.Filter = savefilter
        SaveFileDialog1.FileName = TextBoxFilename.Text
        SaveFileDialog1.AddExtension = addextensiondefault

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxFilename.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub TextBoxSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSuffix.TextChanged
        Dim filename As String = ""
        ' GetFileNameWithoutExtension throws on invalid path characters; the sample then falls
        ' back to a fixed name.
        Try
            filename = Path.GetFileNameWithoutExtension(TextBoxFilename.Text)
        Catch ex As Exception
            filename = "myfilename"
        End Try

        ' A suffix such as ".001" shows "example: myfilename.001", ignoring the chosen name.
        ' Otherwise "scan.png" with suffix "_001" and an empty newextension shows "example:
        ' scan_001.tif". The sample refreshes only on suffix edits, not on file name changes.
        If TextBoxSuffix.Text.Trim.StartsWith(".") Then
            Labelsample.Text = "example: myfilename" & TextBoxSuffix.Text
        Else
            If newextension = "" Then
                Labelsample.Text = "example: " & filename & TextBoxSuffix.Text & ".tif"
            Else
                Labelsample.Text = "example: " & filename & TextBoxSuffix.Text & newextension
            End If
        End If

    End Sub
End Class
