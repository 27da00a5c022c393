''' <summary>
''' Collects an output folder and a serialization suffix for splitting source files into one file
''' per page. The browse button and a click on the folder box both open the same folder picker,
''' which fills the folder box. OK refuses to close until a folder is chosen. OK and Cancel each set
''' Tag and DialogResult, which ends ShowDialog and leaves the fields readable by the caller.
''' Editing the suffix refreshes a sample file name.
''' </summary>
Public Class FormSplitMulti

    Private Sub FormSplit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim text As String
        text = "The files will be split, one file per page.  Please select the output folder. "
        text = text & vbCrLf & "The file names will be copied from the source files.  A numeric serialization "
        text = text & vbCrLf & "suffix will be added by the system.   "
        text = text & vbCrLf & vbCrLf
        text = text & "Please review the Serialization Suffix below.  Make sure that there are sufficient "
        text = text & vbCrLf & "leading zeros to accommodate all the pages. The files will be saved in the graphics"
        text = text & vbCrLf & "format specified in 'Graphics Format'.  If not specified, files will normally be saved "
        text = text & vbCrLf & "in the graphics format of the source files.  "
        Label2.Text = text
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' With no folder chosen, no DialogResult is set, so the dialog stays open.
        If TextBoxFolder.Text = "" Then
            MessageBox.Show("Please select a folder.", "Split files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' DialogResult ends ShowDialog and hides the form without closing it (unlike Hide, it also
        ' gives the main window back under Mono), so its fields stay readable; the caller checks Tag.
        Me.Tag = "OK"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Tag is set here too, so the caller reads "Cancel" rather than an earlier value.
        Me.Tag = "Cancel"
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonFolder_Click( sender As Object,  e As EventArgs) Handles ButtonFolder.Click
        getfolder()
    End Sub
    Private Sub TextBoxFolder_Click(sender As Object, e As EventArgs) Handles TextBoxFolder.Click
        getfolder()
    End Sub
    Sub getfolder() 
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' Cancelling the picker leaves any existing folder text unchanged.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub TextBoxSuffix_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSuffix.TextChanged
        ' A suffix starting with "." is shown as already holding its own extension, e.g.
        ' "_001.png" gives "myfilename_001.png".
        If TextBoxSuffix.Text.Trim.StartsWith(".") Then
            Labelsample.Text = "example: myfilename" & TextBoxSuffix.Text
        ElseIf newextension <> "" Then
            Labelsample.Text = "example: myfilename" & TextBoxSuffix.Text & newextension
        Else
            Labelsample.Text = "example: myfilename" & TextBoxSuffix.Text & ".tif"
        End If
    End Sub
End Class
