''' <summary>
''' Asks for a source folder and an output file name for combining files. OK refuses to close until
''' both are filled, then sets Tag to "OK" and DialogResult to OK, while Cancel sets Tag to
''' "Cancel". Setting DialogResult closes a form shown with ShowDialog. The folder comes from a
''' folder browser, opened either by the button or by clicking the box.
''' </summary>
Public Class FormCombine

    Private Sub FormCombine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim text As String
        text = "The files will be combined into multi-page files in the output folder."
        text = text & vbCrLf & vbCrLf & "Leading question marks in the file name group the files by that many first"
        text = text & vbCrLf & "characters of their names: with '???-out.tif', abc1.tif and abc2.tif go into abc-out.tif."
        text = text & vbCrLf & vbCrLf & "With 'Incl subfolders', [DIR] in the file name combines the files of each"
        text = text & vbCrLf & "subfolder into one file named after the lowest subfolder."
        Label3.Text = text
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If TextBoxFolder.Text = "" Then
            MessageBox.Show("Please select a folder.", "Combine files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The name is trimmed only for this check, so spaces alone count as empty; the folder box
        ' is not trimmed.
        If TextBoxFilename.Text.Trim = "" Then
            MessageBox.Show("Please enter a file name.", "Combine files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.Tag = "OK"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Tag = "Cancel"
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonFolder_Click(sender As Object, e As EventArgs) Handles ButtonFolder.Click
        getfolder()
    End Sub
    Private Sub TextBoxFolder_Click(sender As Object, e As EventArgs) Handles TextBoxFolder.Click
        getfolder()
    End Sub
    Sub getfolder()
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' Cancelling the browser keeps the folder already in the box.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
End Class
