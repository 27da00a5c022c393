''' <summary>
''' Edits four border measurements kept as text in row 3 of the shared specs array, columns 0 to 3
''' for left, top, right and bottom. Load labels the boxes with the unit from metrics and fills them
''' from that row. OK writes the typed text back and sets Tag to 1, or clears the row and sets Tag
''' to 0 when all four read as zero. Cancel also clears, while Close leaves the row and Tag as they
''' were.
''' </summary>
Public Class FormBorders

    ' Right and bottom count from the far edge; 0 is the edge itself.
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Val gives 0 for an empty or non-numeric box, so four blank boxes clear the row just as
        ' four zeros do.
        If Val(TextBoxBorderLeft.Text) = 0 And Val(TextBoxBorderTop.Text) = 0 And Val(TextBoxBorderRight.Text) = 0 And Val(TextBoxBorderBottom.Text) = 0 Then
            clearspecs()
        Else
            Me.Tag = 1
            specs(3, 0) = TextBoxBorderLeft.Text
            specs(3, 1) = TextBoxBorderTop.Text
            specs(3, 2) = TextBoxBorderRight.Text
            specs(3, 3) = TextBoxBorderBottom.Text
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        clearspecs()
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Sub clearspecs()
        Me.Tag = 0
        For i = 0 To 3
            specs(3, i) = ""
        Next
    End Sub

    Private Sub FormBorders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim unit As String = If(metrics = "centimeters", " (cm)", " (Inch)")
        LabelBorderLeft.Text = "Left" & unit
        LabelBorderTop.Text = "Top" & unit
        LabelBorderRight.Text = "Right" & unit
        LabelBorderBottom.Text = "Bottom" & unit
        TextBoxBorderLeft.Text = specs(3, 0)
        TextBoxBorderTop.Text = specs(3, 1)
        TextBoxBorderRight.Text = specs(3, 2)
        TextBoxBorderBottom.Text = specs(3, 3)
    End Sub

    ' Digits and the separator pass; every other typed key is dropped.
    Private Sub TextBoxBorder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBorderLeft.KeyPress, TextBoxBorderTop.KeyPress, TextBoxBorderRight.KeyPress, TextBoxBorderBottom.KeyPress
        ' Backspace has to pass before the filter, since it is not numeric and would otherwise be
        ' dropped.
        If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> separator Then e.Handled = True
    End Sub
End Class
