''' <summary>
''' Asks how a page range should be applied when saving, and reports the answer through the form's
''' Tag. Load fills in the explanatory texts. OK stores "all" or "changed" depending on
''' RadioButtonAll, and Cancel stores "??". Both buttons hide the form rather than close it, so the
''' form and its Tag stay available to whoever showed it.
''' </summary>
Public Class FormPageRange


    Private Sub FormPageRange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' vbCrLf breaks each option label onto two lines.
        RadioButtonAll.Text = "SAVE ALL pages.  The saved file will include all pages of the source " & vbCrLf & "file, both the reformatted pages and the original unchanged pages."
        RadioButtonEdited.Text = "Reformat and SAVE ONLY the pages specified in the range.  The saved " & vbCrLf & "file will only include the pages in the specified range(s)."
        Dim MessageBoxPageRange As String = "You have specified a page range.  Please be aware of the treatement of page "
        MessageBoxPageRange = MessageBoxPageRange & vbCrLf & "ranges and select from an option below.  If you need to re-arrange pages, "
        MessageBoxPageRange = MessageBoxPageRange & vbCrLf & "please use the 'Append TIFF Files, Pagination' utility in the Options menu. "
        Label1.Text = MessageBoxPageRange
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' "??" marks cancellation and is distinct from both values the OK button can store.
        Me.Tag = "??"
        Me.Hide()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If RadioButtonAll.Checked Then
            Me.Tag = "all"
        Else
            Me.Tag = "changed"
        End If
        Me.Hide()
    End Sub
End Class
