Public Class FormFileList

    ''' <summary>
    ''' Takes the selected file out of the list and out of the run: filenamearray keeps one entry
    ''' per file to process, so it is rebuilt without it.
    ''' </summary>
    Private Sub ButtonExcludeFile_Click(sender As Object, e As EventArgs) Handles ButtonExcludeFile.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim excluded As String = ListBox1.SelectedItem
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        Dim kept As New List(Of String)
        For Each fn In filenamearray
            If fn <> "" And fn <> excluded Then kept.Add(fn)
        Next
        filenamearray = kept.ToArray
        nrFiles = kept.Count
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        If ListBox1.Items.Count < 2 Then ButtonExcludeFile.Enabled = False
    End Sub

    ' A picked file is shown in the main window's preview, as the view button does.
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Or Not Me.Visible Then Exit Sub
        view_filename = ListBox1.SelectedItem
        frmMain.openview(view_filename, 0)
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
