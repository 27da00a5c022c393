Public Class FormFileLineup

    ' The caller reads TextBox1 after ShowDialog; an empty entry means no change.
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        TextBox1.Text = ""
        Me.Close()
    End Sub
End Class
