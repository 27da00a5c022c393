Public Class FormCrop
    ''' <summary>
    ''' Val reads only the leading number, so empty or non-numeric text counts as zero. The crop is
    ''' dropped only when both width and height are zero: width "0" with height "5" is still saved.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If Val(TextBoxCropWidth.Text) = 0 And Val(TextBoxCropHeight.Text) = 0 Then
            Me.Tag = 0
            For i = 0 To 4
                ' Clearing all five slots makes the next Load show empty boxes instead of the last
                ' crop.
                specs(4, i) = ""
            Next
        Else
            ' Tag records the outcome when the form closes: 1 means crop values were stored in row
            ' 4 of specs, and 0 means that row was cleared.
            Me.Tag = 1
            ' The raw box text is stored, not the Val result, so Load puts back exactly what was
            ' typed.
            specs(4, 0) = TextBoxCropLeft.Text
            specs(4, 1) = TextBoxCropTop.Text
            specs(4, 2) = TextBoxCropWidth.Text
            specs(4, 3) = TextBoxCropHeight.Text
            specs(4, 4) = CheckBoxKeepCanvas.Checked
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel discards any stored crop, the same as confirming with zero width and height.
        Me.Tag = 0
        For i = 0 To 4
            specs(4, i) = ""
        Next
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Close leaves Tag and specs as they were.
        Me.Close()
    End Sub

    Private Sub FormCrop_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focus goes to the left box each time the form becomes active, not only on first show.
        TextBoxCropLeft.Focus()
    End Sub

    Private Sub FormCrop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any other value of metrics shows inches.
        If metrics = "centimeters" Then
            LabelCropLeft.Text = "Left (cm)"
            LabelCropTop.Text = "Top (cm)"
            LabelCropWidth.Text = "Width (cm)"
            LabelCropHeight.Text = "Height (cm)"
        Else
            LabelCropLeft.Text = "Left (Inch)"
            LabelCropTop.Text = "Top (Inch)"
            LabelCropWidth.Text = "Width (Inch)"
            LabelCropHeight.Text = "Height (Inch)"
        End If
        ' The four text boxes are filled before the checkbox. If slot 4 is empty after a clear, ""
        ' cannot convert to Boolean, so the catch leaves the checkbox unchanged and the filled
        ' boxes keep their values.
        Try
            TextBoxCropLeft.Text = specs(4, 0)
            TextBoxCropTop.Text = specs(4, 1)
            TextBoxCropWidth.Text = specs(4, 2)
            TextBoxCropHeight.Text = specs(4, 3)
            CheckBoxKeepCanvas.Checked = specs(4, 4)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks one typed key at a time: backspace, digits, a minus sign and the separator character
    ''' pass, and any other key is dropped by setting Handled. Pasted text does not go through this
    ''' check.
    ''' </summary>
    Private Sub TextBoxCropLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCropLeft.KeyPress
        Dim keyText As String
        Try
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
            keyText = e.KeyChar
            ' The empty branch accepts a digit by leaving Handled False.
            If IsNumeric(keyText) Then
            ElseIf keyText = "-" Or keyText = separator Then
            Else
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxCropLeft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCropLeft.TextChanged
    End Sub

    Private Sub TextBoxCropTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCropTop.KeyPress
        Dim keyText As String
        Try
            Try
                ' Same filter as the left box, so top can also be typed as negative.
                If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
                keyText = e.KeyChar
                If IsNumeric(keyText) Then
                ElseIf keyText = "-" Or keyText = separator Then
                Else
                    e.Handled = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxCropTop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCropTop.TextChanged

    End Sub

    Private Sub TextBoxShiftHorizontal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBoxShiftVertical_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Unlike left and top, the minus sign is not accepted here, so width can only be typed as
    ''' non-negative.
    ''' </summary>
    Private Sub TextBoxCropWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCropWidth.KeyPress
        Dim keyText As String
        Try
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
            keyText = e.KeyChar
            If IsNumeric(keyText) Then
            ElseIf keyText = separator Then
            Else
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxCropWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCropWidth.TextChanged

    End Sub

    ''' <summary>
    ''' Same rule as width, without a minus sign.
    ''' </summary>
    Private Sub TextBoxCropHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCropHeight.KeyPress
        Dim keyText As String
        Try
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Exit Sub
            keyText = e.KeyChar
            If IsNumeric(keyText) Then
            ElseIf keyText = separator Then
            Else
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxCropHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCropHeight.TextChanged

    End Sub

End Class
