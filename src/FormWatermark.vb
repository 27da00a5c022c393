''' <summary>
''' Edits the watermark settings kept in row 10 of the shared specs array: column 0 is the placement
''' index, 1 the style index, 2 the quality flag and 3 the text. Load fills both combo boxes, then
''' restores saved values. OK writes the controls back, or clears the row when the text is blank,
''' and Cancel always clears it. Tag becomes 1 when settings are saved and 0 when cleared, while
''' Close leaves Tag and specs unchanged.
''' </summary>
Public Class FormWatermark
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Text made only of spaces counts as no watermark, so the row is blanked instead of
        ' storing empty text.
        If TextBoxWatermark.Text.Trim = "" Then
            Me.Tag = 0
            For n As Integer = 0 To 3
                specs(10, n) = ""
            Next
        Else
            Me.Tag = 1
            specs(10, 0) = ComboBoxWatermarkPlacement.SelectedIndex
            specs(10, 1) = ComboBoxWatermarkStyle.SelectedIndex
            specs(10, 2) = CheckBoxQuality.Checked
            specs(10, 3) = TextBoxWatermark.Text
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = 0
        For n As Integer = 0 To 3
            specs(10, n) = ""
        Next
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormWatermark_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TextBoxWatermark.Focus()
    End Sub

    Private Sub FormWatermark_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBoxWatermarkStyle.Items.Add("Solid letters - regular")
        ComboBoxWatermarkStyle.Items.Add("Outline letters - regular")
        ComboBoxWatermarkStyle.Items.Add("Solid letters - large")
        ComboBoxWatermarkStyle.Items.Add("Outline letters - large")
        ComboBoxWatermarkStyle.SelectedIndex = 0

        ComboBoxWatermarkPlacement.Items.Add("Center of Page")
        ComboBoxWatermarkPlacement.Items.Add("Upper-Center")
        ComboBoxWatermarkPlacement.Items.Add("Lower-Center")
        ComboBoxWatermarkPlacement.SelectedIndex = 0

        ' The items must be added first, or these indexes would be out of range; a blank slot
        ' gives Val("") = 0, which selects the first item.
        ComboBoxWatermarkPlacement.SelectedIndex = Val(specs(10, 0))
        ComboBoxWatermarkStyle.SelectedIndex = Val(specs(10, 1))
        Try
            ' A blank slot cannot convert to Boolean, so the exception is swallowed and the
            ' checkbox keeps its designer state.
            CheckBoxQuality.Checked = specs(10, 2)
        Catch ex As Exception
        End Try

        TextBoxWatermark.Text = specs(10, 3)
    End Sub
End Class
