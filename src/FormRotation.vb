''' <summary>
''' Chooses one rotation or mirror kind for row 1 of the shared specs array. Load lists ten choices
''' and selects the stored index. OK stores the index and its text and sets Tag to 1, or clears the
''' row and sets Tag to 0 when the blank first item is chosen. Cancel also clears, and Close changes
''' nothing.
''' </summary>
Public Class FormRotation

    ' The list index is the rotation kind that convert_Rotation knows; 0 is none.
    Private Sub FormRotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ComboBoxRotation.Items.Add("")
        ComboBoxRotation.Items.Add("Rotate 90 degrees")
        ComboBoxRotation.Items.Add("Rotate 180 degrees")
        ComboBoxRotation.Items.Add("Rotate 270 degrees")
        ComboBoxRotation.Items.Add("Rotate 90 degrees if wider than tall")
        ComboBoxRotation.Items.Add("Rotate 90 degrees if taller than wide")
        ComboBoxRotation.Items.Add("Rotate 270 degrees if wider than tall")
        ComboBoxRotation.Items.Add("Rotate 270 degrees if taller than wide")
        ComboBoxRotation.Items.Add("Mirror horizontally")
        ComboBoxRotation.Items.Add("Mirror vertically")
        ' Val turns an empty entry into 0, and the clamp keeps the index within the list's 0 to 9
        ' range, so a stored "12" selects 9.
        ComboBoxRotation.SelectedIndex = Math.Max(0, Math.Min(9, CInt(Val(specs(1, 0)))))
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If ComboBoxRotation.SelectedIndex < 1 Then
            clearspecs()
        Else
            ' specs(1, 9) marks the row as on for Open template.
            Me.Tag = 1
            specs(1, 0) = ComboBoxRotation.SelectedIndex
            specs(1, 2) = ComboBoxRotation.SelectedItem
            specs(1, 9) = "1"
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

    ''' <summary>
    ''' Only the three columns OK writes are cleared; the rest of row 1 stays as it was.
    ''' </summary>
    Sub clearspecs()
        Me.Tag = 0
        specs(1, 0) = ""
        specs(1, 2) = ""
        specs(1, 9) = ""
    End Sub
End Class
