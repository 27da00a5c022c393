''' <summary>
''' Edits the horizontal and vertical shift held in row 5 of the shared specs array, in the unit the
''' shared metrics setting names, and reports through Tag whether a shift is set. OK with any
''' non-zero value stores both texts and sets 1, while Cancel, or OK with both values zero, empties
''' both cells and sets 0. Close leaves specs and Tag as they were.
''' </summary>
Public Class FormShift

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Val reads an empty or non-numeric box as 0, so two empty boxes count as no shift.
        If Val(TextBoxShiftHorizontal.Text) = 0 And Val(TextBoxShiftVertical.Text) = 0 Then
            clearspecs()
        Else
            Me.Tag = 1
            specs(5, 0) = TextBoxShiftHorizontal.Text
            specs(5, 1) = TextBoxShiftVertical.Text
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
        specs(5, 0) = ""
        specs(5, 1) = ""
    End Sub

    Private Sub FormShift_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim unit As String = If(metrics = "centimeters", " (cm)", " (Inch)")
        LabelShiftHorizontal.Text = "Horizontal" & unit
        LabelShiftVertical.Text = "Vertical" & unit
        TextBoxShiftHorizontal.Text = specs(5, 0)
        TextBoxShiftVertical.Text = specs(5, 1)
    End Sub

    ' Digits, minus and the separator pass: a shift may go left or up.
    Private Sub TextBoxShift_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxShiftHorizontal.KeyPress, TextBoxShiftVertical.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> "-" And e.KeyChar <> separator Then e.Handled = True
    End Sub
End Class
