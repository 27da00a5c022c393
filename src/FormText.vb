' A dialog for editing one text annotation, whose settings live in row 9 of the shared specs
' array. Load fills the two lists and restores the previous settings from that row. OK writes the
' controls back into the row, or blanks it when the text is empty. Cancel blanks the row. Close
' leaves it as it was. Me.Tag records the outcome: 1 when an annotation was accepted, 0 when it
' was cleared or cancelled.
Imports System.IO

Public Class FormText
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim k As Integer
        Dim s As String
        Dim i As Integer
        Dim myColor As Color
        ' Text made only of spaces or line breaks counts as empty, so the row is wiped and the
        ' annotation is dropped.
        If TextBoxAnnotation.Text.Trim = "" Then
            Me.Tag = 0
            ' Only slots 0 to 8 are blanked here, so slots 9 and 10 keep whatever they held
            ' before.
            For k = 0 To 8
                specs(9, k) = ""
            Next
        Else
            Me.Tag = 1
            'setup visible annotation specifications
            specs(9, 0) = ComboBoxAnnotation.SelectedIndex 'not used
            ' The offsets are stored as the raw typed strings. The KeyPress handlers limit them to
            ' digits, minus signs and the separator.
            specs(9, 1) = TextBoxLeft.Text
            specs(9, 2) = TextBoxTop.Text
            specs(9, 3) = TextBoxAnnotation.Font.Name
            specs(9, 4) = TextBoxAnnotation.Font.Size
            specs(9, 5) = TextBoxAnnotation.Font.Style
            myColor = TextBoxAnnotation.ForeColor
            ' ToArgb packs alpha, red, green and blue into one Integer. For example, opaque red
            ' gives &HFFFF0000, which is -65536 as an Integer. Load turns it back into a colour
            ' with FromArgb.
            i = myColor.ToArgb
            specs(9, 6) = i
            specs(9, 7) = ComboBoxTextTransparency.SelectedIndex
            specs(9, 8) = CheckBoxAnnotation8Bit.Checked 'not used
            s = TextBoxAnnotation.Text
            specs(9, 9) = s
            ' Slot 10 keeps the placement's caption text, while slot 0 keeps its index. Load
            ' restores only the index.
            specs(9, 10) = ComboBoxAnnotation.SelectedItem
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'cancel button
        Dim k As Integer
        Me.Tag = 0
        ' Cancel blanks slots 0 to 7 only. Slot 8 and the text in slot 9 stay as they were.
        For k = 0 To 7
            specs(9, k) = ""
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Neither Tag nor specs is touched here, so the row keeps its earlier contents.
    ''' </summary>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        'close
        Me.Close()
    End Sub

    Private Sub FormText_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This runs on every activation, so returning to the dialog always puts the caret back in
        ' the annotation text.
        TextBoxAnnotation.Focus()
    End Sub

    Private Sub FormText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these items is the meaning of the stored index. With 0 to 2 for horizontal
        ' bottom through to 12 and 13 for the two centred options, "Custom" lands at index 14, the
        ' value the SelectedIndexChanged handler checks.
        ComboBoxAnnotation.Items.Add("Horizontal bottom center")
        ComboBoxAnnotation.Items.Add("Horizontal bottom left")
        ComboBoxAnnotation.Items.Add("Horizontal bottom right")

        ComboBoxAnnotation.Items.Add("Horizontal top center")
        ComboBoxAnnotation.Items.Add("Horizontal top left")
        ComboBoxAnnotation.Items.Add("Horizontal top right")

        ComboBoxAnnotation.Items.Add("Vertical left center")
        ComboBoxAnnotation.Items.Add("Vertical left top")
        ComboBoxAnnotation.Items.Add("Vertical left bottom")

        ComboBoxAnnotation.Items.Add("Vertical right center")
        ComboBoxAnnotation.Items.Add("Vertical right top")
        ComboBoxAnnotation.Items.Add("Vertical right bottom")

        ComboBoxAnnotation.Items.Add("Centered horizontally")
        ComboBoxAnnotation.Items.Add("Centered vertically")

        ComboBoxAnnotation.Items.Add("Custom")

        ComboBoxAnnotation.SelectedIndex = 0

        ' The position of each item in this list is what gets stored in slot 7.
        ComboBoxTextTransparency.Items.Add("Opaque")
        ComboBoxTextTransparency.Items.Add("80% Opaque")
        ComboBoxTextTransparency.Items.Add("67% Opaque")
        ComboBoxTextTransparency.Items.Add("50% Opaque")
        ComboBoxTextTransparency.Items.Add("33% Opaque")
        ComboBoxTextTransparency.Items.Add("20% Opaque")
        ComboBoxTextTransparency.Items.Add("10% Opaque")
        ComboBoxTextTransparency.SelectedIndex = 0

        ' metrics only changes the label. The numbers typed below are never converted.
        If metrics = "centimeters" Then
            GroupBoxAnnotationCustom.Text = "Custom placement (cm)"
        Else
            GroupBoxAnnotationCustom.Text = "Custom placement (inch)"
        End If
        ' The group is disabled after the list is first set to index 0. The restore on the next
        ' lines then sets the saved index, which fires SelectedIndexChanged and enables the group
        ' again when that index is 14.
        GroupBoxAnnotationCustom.Enabled = False
        ' All the restores share one Try block. The first failing conversion, such as an empty
        ' slot 4 that cannot become a Single, silently skips every later field and leaves the
        ' earlier ones set.
        Try
            ComboBoxAnnotation.SelectedIndex = Val(specs(9, 0)) 'not used
            TextBoxLeft.Text = specs(9, 1)
            TextBoxTop.Text = specs(9, 2)
            Dim s As String = specs(9, 3)
            Dim f As Single = specs(9, 4)
            Dim q As FontStyle = specs(9, 5)
            Dim fs As New System.Drawing.Font(s, f, q)
            TextBoxAnnotation.Font = fs
            Dim argb As Integer = specs(9, 6)
            TextBoxAnnotation.ForeColor = System.Drawing.Color.FromArgb(argb)
            ComboBoxTextTransparency.SelectedIndex = Val(specs(9, 7))
            CheckBoxAnnotation8Bit.Checked = specs(9, 8) 'not used
            TextBoxAnnotation.Text = specs(9, 9)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBoxLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxLeft.KeyPress
        Try
            ' Backspace returns early so that it is never blocked by the character filter below.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then
                'bypass if the back key (backspace) was pressed
                Exit Sub
            End If
            Dim s As String = e.KeyChar
            ' A digit, a minus sign or the separator value is let through. Any other key is
            ' swallowed by setting Handled.
            If IsNumeric(s) Then
            ElseIf s = "-" Or s = separator Then
            Else
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxLeft_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxLeft.TextChanged

    End Sub

    Private Sub TextBoxTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTop.KeyPress
        Try
            ' This works the same way as the filter for TextBoxLeft: backspace passes and other
            ' keys are limited to digits, minus and the separator.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then
                'bypass if the back key (backspace) was pressed
                Exit Sub
            End If
            Dim s As String = e.KeyChar
            If IsNumeric(s) Then
            ElseIf s = "-" Or s = separator Then
            Else
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxTop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTop.TextChanged

    End Sub

    Private Sub ButtonAnnotationFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnotationFont.Click
        Try
            ' The dialog is preloaded from the saved specs, not from the text box's current font.
            ' If the specs are empty or invalid, the Try leaves the dialog's own default font in
            ' place.
            Dim s As String = specs(9, 3) 'fontname
            Dim f As Single = specs(9, 4) 'font size
            Dim q As FontStyle = specs(9, 5) 'font style
            Dim fs As New System.Drawing.Font(s, f, q)
            FontDialog1.Font = fs
        Catch ex As Exception
        End Try
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Only the text box font changes here. The choice reaches specs only when OK is
            ' pressed.
            TextBoxAnnotation.Font = FontDialog1.Font
        End If
    End Sub

    Private Sub ButtonAnnotationColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnotationColor.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The colour becomes the annotation's ForeColor, which OK saves into slot 6 as an ARGB
            ' integer.
            TextBoxAnnotation.ForeColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub ComboBoxAnnotation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAnnotation.SelectedIndexChanged
        ' Index 14 is "Custom", the only choice that enables the left and top offset boxes.
        If ComboBoxAnnotation.SelectedIndex = 14 Then 'custom
            GroupBoxAnnotationCustom.Enabled = True
        Else
            GroupBoxAnnotationCustom.Enabled = False
        End If
    End Sub

    Private Sub LinkLabelPlaceholders_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPlaceholders.LinkClicked
        'info
        Dim s As String = "You can use the following placeholders:" & vbCrLf & vbCrLf
        s &= "[+0001]" & vbTab & "For auto-incrementing numbers with starting number." & vbCrLf
        s &= "[FFF]" & vbTab & "For the filename (full path), upper case." & vbCrLf
        s &= "[FF]" & vbTab & "For the filename (file name), upper case." & vbCrLf
        s &= "[F]" & vbTab & "For the filename (basename), upper case." & vbCrLf
        s &= "[fff], [ff] or [f]  For the filename (as above), lower case." & vbCrLf
        s &= "[d]" & vbTab & "For current date." & vbCrLf
        s &= "[p]" & vbTab & "For page number." & vbCrLf
        s &= "[pp]" & vbTab & "For number of pages in document." & vbCrLf & vbCrLf
        s &= "To reset incrementing numbers after each file, add an asterisk" & vbCrLf
        s &= "to the placeholder, for example [+001*]" & vbCrLf & vbCrLf
        s &= "Example: [FFF] Page [p] of [pp]" & vbCrLf & vbCrLf
        s &= "Multi-line text is supported.  See also user guide."
        MessageBox.Show(s, "Placeholders?", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Focus goes back to OK after the message box is closed.
        ButtonOK.Focus()
    End Sub

    Private Sub ComboBoxTextTransparency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTextTransparency.SelectedIndexChanged

    End Sub

    Private Sub ButtonAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnotation.Click
        Try
            ' FilterIndex 1 selects the first filter pair, so .txt files are listed by default.
            OpenFileDialog1.Filter = "All Text Files (*.txt)|*.txt|All Files (*.*) |*.*"
            OpenFileDialog1.FilterIndex = 1
            Dim s As String = ""
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The whole file replaces the annotation text. Any failure while opening or
                ' reading beeps and leaves the existing text unchanged.
                Dim sr As New StreamReader(OpenFileDialog1.FileName)
                s = sr.ReadToEnd
                sr.Close()
                TextBoxAnnotation.Text = s
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub FormText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'resize text box
        TextBoxAnnotation.Width = Me.Width - TextBoxAnnotation.Left - 24
    End Sub
End Class
