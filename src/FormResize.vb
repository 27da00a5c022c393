''' <summary>
''' Collects resize settings for an image and passes them through row 6 of the shared specs array,
''' using eight slots. Load fills the unit list, then restores the previous entries from that row.
''' Keystroke filters limit what the width and height boxes accept, according to the selected unit.
''' Changing the unit relabels the fields and empties both boxes. OK or Cancel then writes the row
''' back and sets Tag to 1 if values were kept, or 0 if not.
''' </summary>
Public Class FormResize

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim m As Integer
        ' Val of a blank or non-numeric box is 0, which equals Nothing here, so only when both
        ' boxes give zero is the row cleared; width "0" with height "" clears it, width "5" with
        ' height "" stores it.
        If Val(TextBoxSizeWidth.Text) = Nothing And Val(TextBoxSizeHeight.Text) = Nothing Then
            Me.Tag = 0
            For m = 0 To 7
                specs(6, m) = ""
            Next m
        Else
            Me.Tag = 1
            specs(6, 0) = TextBoxSizeWidth.Text
            specs(6, 1) = TextBoxSizeHeight.Text
            ' The unit is kept twice: slot 2 holds its index, which Load reads back, and slot 7
            ' holds its display text.
            specs(6, 2) = ComboBoxImageSize.SelectedIndex()
            specs(6, 3) = CheckBoxAdjustResolution.Checked
            specs(6, 4) = CheckBoxSizeKeepCanvas.Checked
            specs(6, 5) = CheckBoxResizeCentered.Checked
            specs(6, 6) = CheckBoxSizeKeepRatio.Checked
            specs(6, 7) = ComboBoxImageSize.SelectedItem()
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Dim m As Integer
        Me.Tag = 0
        For m = 0 To 7
            specs(6, m) = ""
        Next m
        ' After clearing, only slot 6 (keep ratio) is refilled; the string "1" converts to True on
        ' the next Load, while the other empty slots fail conversion there and leave their
        ' checkboxes unchanged.
        specs(6, 6) = "1"
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormResize_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TextBoxSizeWidth.Focus()
    End Sub

    Private Sub FormResize_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The list text depends on whether metrics is exactly "Inches", but the labels below test
        ' for "centimeters", so any other value gives centimetre items with inch labels.
        If metrics = "Inches" Then
            ComboBoxImageSize.Items.Add("Inches")
            ComboBoxImageSize.Items.Add("Pixels")
            ComboBoxImageSize.Items.Add("Percent (Whole number)")
            ComboBoxImageSize.Items.Add("Add/Deduct (Inches)")
        Else
            ComboBoxImageSize.Items.Add("Centimeters")
            ComboBoxImageSize.Items.Add("Pixels")
            ComboBoxImageSize.Items.Add("Percent (Whole number)")
            ComboBoxImageSize.Items.Add("Add/Deduct (Centimeters)")
        End If
        ' Choosing index 0 fires SelectedIndexChanged, which sets the labels and empties the text
        ' boxes.
        ComboBoxImageSize.SelectedIndex = 0
        If metrics = "centimeters" Then
            LabelWidth.Text = "Width (cm)"
            LabelHeight.Text = "Height (cm)"
        Else
            LabelWidth.Text = "Width (inch)"
            LabelHeight.Text = "Height (inch)"
        End If
        Try

            ' The index must be restored before the text because changing it empties both boxes;
            ' Val of an empty slot gives 0, and an out-of-range value throws into the outer Catch,
            ' so nothing below is restored.
            ComboBoxImageSize.SelectedIndex() = Val(specs(6, 2))
            TextBoxSizeWidth.Text = specs(6, 0)
            TextBoxSizeHeight.Text = specs(6, 1)

            ' Each checkbox gets its own Try because converting an empty slot to Boolean throws,
            ' and one bad slot must not stop the rest from loading.
            Try
                CheckBoxAdjustResolution.Checked = specs(6, 3)
            Catch ex As Exception
                'skip
            End Try

            Try
                CheckBoxSizeKeepCanvas.Checked = specs(6, 4)
            Catch ex As Exception
                'skip
            End Try

            Try
                CheckBoxResizeCentered.Checked = specs(6, 5)
            Catch ex As Exception
                'skip
            End Try

            Try
                CheckBoxSizeKeepRatio.Checked = specs(6, 6)
            Catch ex As Exception
                'skip
            End Try

        Catch ex As Exception
            'skip 
        End Try
    End Sub

    Private Sub TextBoxSizeWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSizeWidth.KeyPress

        Try

            ' Indexes 0 and 3 are length units that allow a decimal separator; pixels and percent
            ' (1 and 2) accept only digits and a minus sign.
            If ComboBoxImageSize.SelectedIndex = 0 Or ComboBoxImageSize.SelectedIndex = 3 Then

                ' Backspace is let through before the filter, otherwise it would be rejected as a
                ' non-digit.
                If e.KeyChar = Convert.ToChar(Keys.Back) Then

                    Exit Sub

                End If

                Dim i As String = e.KeyChar

                If IsNumeric(i) Then

                Else

                    If i = "-" Then
                    ElseIf i = separator Then
                    Else
                        ' Marking the key handled discards it, so any other character, including
                        ' other control keys, never reaches the box.
                        e.Handled = True
                    End If


                End If

            Else

                If e.KeyChar = Convert.ToChar(Keys.Back) Then

                    Exit Sub

                End If

                Dim i As String = e.KeyChar

                If IsNumeric(i) Then

                Else


                    If i = "-" Then
                    Else
                        e.Handled = True
                    End If


                End If

            End If

        Catch ex As Exception
            'skip
        End Try

    End Sub

    Private Sub TextBoxSizeWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSizeWidth.TextChanged

    End Sub

    ''' <summary>
    ''' Applies the same per-unit key rules as the width box, so any change to one handler should be
    ''' made to both.
    ''' </summary>
    Private Sub TextBoxSizeHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSizeHeight.KeyPress

        Try

            If ComboBoxImageSize.SelectedIndex = 0 Or ComboBoxImageSize.SelectedIndex = 3 Then

                If e.KeyChar = Convert.ToChar(Keys.Back) Then

                    Exit Sub

                End If

                Dim i As String = e.KeyChar

                If IsNumeric(i) Then

                Else


                    If i = "-" Then
                    ElseIf i = separator Then
                    Else
                        e.Handled = True
                    End If


                End If

            Else

                If e.KeyChar = Convert.ToChar(Keys.Back) Then

                    Exit Sub

                End If

                Dim i As String = e.KeyChar

                If IsNumeric(i) Then

                Else


                    If i = "-" Then
                    Else
                        e.Handled = True
                    End If


                End If

            End If

        Catch ex As Exception
            'skip
        End Try

    End Sub

    Private Sub TextBoxSizeHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSizeHeight.TextChanged

    End Sub

    Private Sub ComboBoxImageSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxImageSize.SelectedIndexChanged

        ' Labels follow the list order built in Load: 0 length unit, 1 pixels, 2 percent, 3 add or
        ' deduct in length units.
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

                LabelWidth.Text = "Width (pixels)"
                LabelHeight.Text = "Height (pixels)"


            Case 2

                LabelWidth.Text = "Width (percent)"
                LabelHeight.Text = "Height (percent)"


            Case 3


                If metrics = "centimeters" Then
                    LabelWidth.Text = "Width: Add/deduct (cm)"
                    LabelHeight.Text = "Height: Add/deduct (cm)"
                Else
                    LabelWidth.Text = "Width: Add/deduct (inch)"
                    LabelHeight.Text = "Height: Add/deduct (inch)"
                End If

        End Select

        ' Both boxes are emptied so a number typed for one unit is not read as another, for
        ' example 50 percent as 50 inches.
        TextBoxSizeWidth.Text = ""
        TextBoxSizeHeight.Text = ""

        TextBoxSizeWidth.Focus()

    End Sub
End Class
