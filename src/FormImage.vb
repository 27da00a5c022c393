''' <summary>
''' Collects position, size, opacity and source settings for an inserted image and keeps them in row
''' 8 of the shared specs array: indexes 0 to 3 hold left, top, width and height text, 4 the 8-bit
''' flag, 5 the opacity index, 6 the transparency flag and 7 a file path or a one-letter color code.
''' Load copies that row back into the controls, so reopening the form shows the last accepted
''' values. OK and Cancel rewrite the row and set Tag to 1 or 0 before closing, while Close leaves
''' both untouched.
''' </summary>
Public Class FormImage

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' A blank or whitespace-only source counts as no image, so the whole row is cleared even
        ' when the numeric fields were filled in.
        If TextBoxInsertImage.Text.Trim = "" Then

            Me.Tag = 0
            For x = 0 To 7
                specs(8, x) = ""
            Next

        Else
            Me.Tag = 1
            specs(8, 0) = Me.TextBoxImageInsertLeft.Text
            specs(8, 1) = Me.TextBoxImageInsertTop.Text
            specs(8, 2) = Me.TextBoxImageInsertWidth.Text
            specs(8, 3) = Me.TextBoxImageInsertHeight.Text
            ' The checkbox states and the combo index share the row with the text fields, and Load
            ' converts them back when the form reopens.
            specs(8, 4) = CheckBoxImageInsert8Bit.Checked
            specs(8, 5) = Me.ComboBoxImageTransparency.SelectedIndex
            specs(8, 6) = Me.CheckBoxInsertImageTransparent.Checked
            specs(8, 7) = TextBoxInsertImage.Text.Trim

        End If


        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.Tag = 0
        For x = 0 To 7
            specs(8, x) = ""
        Next
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub


    Private Sub FormImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ComboBoxImageTransparency.Items.Add("100% Opaque")
        ComboBoxImageTransparency.Items.Add("80% Opaque")
        ComboBoxImageTransparency.Items.Add("67% Opaque")
        ComboBoxImageTransparency.Items.Add("50% Opaque")
        ComboBoxImageTransparency.Items.Add("33% Opaque")
        ComboBoxImageTransparency.Items.Add("20% Opaque")
        ComboBoxImageTransparency.Items.Add("10% Opaque")
        ComboBoxImageTransparency.SelectedIndex = 0

        ' Only the exact string "centimeters" gives metric labels, and any other value, including
        ' empty, shows inches; only the labels change, and the stored numbers are not converted.
        If metrics = "centimeters" Then
            LabelInsertImageLeft.Text = "Left (cm)"
            LabelInsertImageTop.Text = "Top (cm)"
            LabelInsertImageWidth.Text = "Width (cm)"
            LabelInsertImageheight.Text = "Height (cm)"
        Else
            LabelInsertImageLeft.Text = "Left (inch)"
            LabelInsertImageTop.Text = "Top (inch)"
            LabelInsertImageWidth.Text = "Width (inch)"
            LabelInsertImageheight.Text = "Height (inch)"
        End If

        ' The inner Try blocks let a value that cannot become a Boolean, such as the empty string
        ' Cancel stores, skip just that checkbox, while any other failure skips every field after
        ' it.
        Try
            'Image
            TextBoxImageInsertLeft.Text = specs(8, 0)
            TextBoxImageInsertTop.Text = specs(8, 1)
            TextBoxImageInsertWidth.Text = specs(8, 2)
            TextBoxImageInsertHeight.Text = specs(8, 3)
            Try
                CheckBoxImageInsert8Bit.Checked = specs(8, 4)
            Catch ex As Exception
            End Try
            ' Val of an empty string is 0, so a cleared row selects 100% Opaque; an index above 6
            ' throws, and the outer Catch then leaves the source path unloaded.
            ComboBoxImageTransparency.SelectedIndex = Val(specs(8, 5))
            Try
                CheckBoxInsertImageTransparent.Checked = specs(8, 6)
            Catch ex As Exception
            End Try
            TextBoxInsertImage.Text = specs(8, 7)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxImageInsertLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxImageInsertLeft.KeyPress
        Try
            Dim c As String

            ' Backspace is let through so entries can still be deleted.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then Return

            c = e.KeyChar
            If IsNumeric(c) Then Exit Try
            ' Position and count are not checked, so text such as "1-.,2" can still be typed.
            If c = "-" Or c = "." Or c = "," Then Exit Try

            ' Set Handled to true to ignore this Char entry.
            e.Handled = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxImageInsertLeft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxImageInsertLeft.TextChanged

    End Sub

    
    Private Sub TextBoxImageInsertTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxImageInsertTop.KeyPress
        Try
            Dim c As String

            If e.KeyChar = Convert.ToChar(Keys.Back) Then Return

            c = e.KeyChar
            If IsNumeric(c) Then Exit Try
            ' Unlike Left, Top accepts the character held in separator in place of both period and
            ' comma.
            If c = "-" Or c = separator Then Exit Try

            ' Set Handled to true to ignore this Char entry.
            e.Handled = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxImageInsertTop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxImageInsertTop.TextChanged

    End Sub

    ''' <summary>
    ''' It has no Handles clause, so it filters only controls hooked to it with AddHandler, and then
    ''' only digits and backspace get through.
    ''' </summary>
    Private Sub TextBoxImageSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim c As String

            If e.KeyChar = Convert.ToChar(Keys.Back) Then Return

            c = e.KeyChar
            If IsNumeric(c) Then Exit Try

            ' Set Handled to true to ignore this Char entry.
            e.Handled = True

        Catch ex As Exception
        End Try
    End Sub
    
    Private Sub ButtonInsertImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsertImage.Click

        selectfile()

    End Sub
    Sub selectfile()


        ' The second filter still allows non-image files to be chosen.
        OpenFileDialog1.Filter = "All Graphics Files (*.tif,bmp,png,gif,jpg)|*.tif;*.bmp;*.png;*.gif;*.jpg|All Files (*.*) |*.*"

        OpenFileDialog1.FilterIndex = 1

        ' Cancelling the picker keeps whatever path was already there.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Me.TextBoxInsertImage.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' An empty source makes OK clear row 8 and set Tag to 0.
        TextBoxInsertImage.Text = ""
    End Sub

    Private Sub LinkLabelRedaction_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRedaction.LinkClicked

        Dim msg As String

        msg = "Enter color code:" & vbCrLf
        msg = msg & "For black redaction, enter letter B. " & vbCrLf
        msg = msg & "For white-out, enter W. " & vbCrLf
        msg = msg & "For yellow or red hightlights, enter Y or R and set opacity to 50%.  See user guide.  " & vbCrLf

        Dim str1 As String = InputBox(msg, "Redaction, white-out, highlights")

        ' InputBox returns an empty string on cancel, so cancelling and a blank entry both leave
        ' the current source unchanged.
        If str1.Trim.ToLower = "" Then Exit Sub

        If str1.Trim.ToLower = "w" Or str1.Trim.ToLower = "b" Or str1.Trim.ToLower = "r" Or str1.Trim.ToLower = "y" Then
            ' The entry is stored as typed, so " w" keeps its space until OK trims it, and the
            ' letter case is kept.
            Me.TextBoxInsertImage.Text = str1
        Else
            MessageBox.Show("Incorrect entry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

    Private Sub TextBoxInsertImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxInsertImage.Click
        selectfile()
    End Sub
End Class
