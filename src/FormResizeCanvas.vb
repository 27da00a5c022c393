''' <summary>
''' A dialog collects a canvas resize request: width, height, whether those are absolute sizes or
''' amounts to add or deduct, and an alignment. It keeps the request in row 7 of the shared specs
''' array, in columns 0 to 4. Load restores the boxes from that row. OK writes the row back, or
''' clears it when both sizes read as zero. Cancel clears it. Tag is left at 1 when a request is
''' stored and 0 when it is cleared, so the caller can check it after the dialog closes.
''' </summary>
Public Class FormResizeCanvas

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Me.Tag = 1
        Me.Close()

        ' Val reads only a leading number, so empty or non-numeric text counts as 0. For example,
        ' width "0" with height "" clears the request, while width "5" with height "" is stored.
        If Val(TextBoxSizeWidth.Text) = 0 And Val(TextBoxSizeHeight.Text) = 0 Then
            Me.Tag = 0
            For ff As Integer = 0 To 4
                specs(7, ff) = ""
            Next
        Else
            Me.Tag = 1
            specs(7, 0) = TextBoxSizeWidth.Text
            specs(7, 1) = TextBoxSizeHeight.Text
            ' Columns 2 and 3 hold the combo indexes as text so Load can restore them through Val,
            ' and column 4 keeps the mode's display text.
            specs(7, 2) = CStr(ComboBoxImageSize.SelectedIndex)
            specs(7, 3) = CStr(ComboBoxAlignment.SelectedIndex)
            specs(7, 4) = CStr(ComboBoxImageSize.SelectedItem)
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' With all five columns emptied, the next Load shows blank boxes, and Val of empty text
        ' gives index 0 for both combos.
        Me.Tag = 0
        For ff As Integer = 0 To 4
            specs(7, ff) = ""
        Next
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Leaves Tag and specs as they are.
        Me.Close()
    End Sub

    Private Sub FormResizeCanvas_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TextBoxSizeWidth.Focus()
    End Sub

    Private Sub FormResizeCanvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Index 0 is the absolute mode and index 1 the add/deduct mode in both unit variants,
        ' which the SelectedIndexChanged handler depends on.
        If metrics = "Inches" Then
            ComboBoxImageSize.Items.Add("Absolute (Inches)")
            ComboBoxImageSize.Items.Add("Add/deduct (Inches)")
        Else
            ComboBoxImageSize.Items.Add("Absolute (Cm")
            ComboBoxImageSize.Items.Add("Add/deduct (Cm)")
        End If
        ComboBoxImageSize.SelectedIndex = 0

        ComboBoxAlignment.Items.Add("Top-left")
        ComboBoxAlignment.Items.Add("Bottom-left")
        ComboBoxAlignment.Items.Add("Top-right)")
        ComboBoxAlignment.Items.Add("Bottom-right)")
        ComboBoxAlignment.Items.Add("Center)")
        ComboBoxAlignment.SelectedIndex = 0

        If metrics = "centimeters" Then
            LabelWidth.Text = "Width (cm)"
            LabelHeight.Text = "Height (cm)"
        Else
            LabelWidth.Text = "Width (inch)"
            LabelHeight.Text = "Height (inch)"
        End If

        ' An out-of-range stored index makes the SelectedIndex assignment throw, and the empty
        ' catch then keeps the defaults for that combo and any later step.
        Try
            TextBoxSizeWidth.Text = specs(7, 0)
            TextBoxSizeHeight.Text = specs(7, 1)
            ComboBoxImageSize.SelectedIndex = CInt(Val(specs(7, 2)))
            ComboBoxAlignment.SelectedIndex = CInt(Val(specs(7, 3)))

        Catch ed As Exception
        End Try
    End Sub

    Private Sub TextBoxSizeWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSizeWidth.KeyPress
        Dim keyText As String
        Try
            ' Backspace is let through so editing still works. Any other non-digit other than "-"
            ' or the separator is dropped by setting Handled.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
            keyText = e.KeyChar
            If Not IsNumeric(keyText) Then
                If Not (keyText = "-" Or keyText = separator) Then
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxSizeWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSizeWidth.TextChanged
    End Sub

    Private Sub TextBoxSizeHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSizeHeight.KeyPress
        Dim keyText As String
        Try
            ' Same key filter as the width box.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
            keyText = e.KeyChar
            If Not IsNumeric(keyText) Then
                If Not (keyText = "-" Or keyText = separator) Then
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxSizeHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSizeHeight.TextChanged
    End Sub

    Private Sub ComboBoxImageSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxImageSize.SelectedIndexChanged
        ' The labels show whether the entered numbers are final sizes or changes to the current
        ' size, and an index of -1 leaves them unchanged.
        Select Case ComboBoxImageSize.SelectedIndex
            Case 0
                If metrics = "centimeters" Then
                    LabelWidth.Text = "Width (cm)"
                    LabelHeight.Text = "Height (cm)"
                Else
                    LabelWidth.Text = "Width (inch)"
                    LabelHeight.Text = "Height (inch)"
                End If
            Case 1
                If metrics = "centimeters" Then
                    LabelWidth.Text = "Width: Add/deduct (cm)"
                    LabelHeight.Text = "Height: Add/Deduct (cm)"
                Else
                    LabelWidth.Text = "Width: Add/deduct (inch)"
                    LabelHeight.Text = "Height: Add/Deduct (inch)"
                End If
        End Select
    End Sub
End Class
