''' <summary>
''' Dialog that edits row 2 of the shared specs array, whose four string slots hold the X
''' resolution, the Y resolution, the byte-parity flag and the resampling choice index. Load copies
''' those slots into the controls. OK either writes them back with Tag set to 1, or clears them with
''' Tag set to 0 when nothing was entered. Cancel always clears them and sets Tag to 0. Close leaves
''' both specs and Tag untouched, so callers should read Tag and specs after the form closes.
''' </summary>
Public Class FormResolution

  Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    ' Val returns 0 for empty or non-numeric text, so X "" with Y "0" and parity unchecked counts
    ' as no entry. X "0" with Y "300" goes to the Else branch.
    If Val(TextBoxResolutionX.Text) = 0 And Val(TextBoxResolutionY.Text) = 0 And checkboxByteParity.Checked = False Then
      Tag = 0
      For j As Integer = 0 To 3
        specs(2, j) = ""
      Next j
    Else
      Tag = 1
      specs(2, 0) = TextBoxResolutionX.Text
      specs(2, 1) = TextBoxResolutionY.Text
      ' CStr gives "True" or "False", which CBool in the Load handler reads back.
      specs(2, 2) = CStr(checkboxByteParity.Checked)
      specs(2, 3) = CStr(ComboBoxResampling.SelectedIndex)
    End If
    Close()
  End Sub

  Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
    Tag = 0
    For j As Integer = 0 To 3
      specs(2, j) = ""
    Next j
    Close()
  End Sub

  Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
    Close()
  End Sub

  Private Sub FormResolution_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
    TextBoxResolutionX.Focus()
  End Sub

  Private Sub FormResolution_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    ComboBoxResampling.Items.Add("With resampling (default)")
    ComboBoxResampling.Items.Add("Without resampling")
    ' The items must be added before the index is set. An empty slot gives Val 0, so a first open
    ' selects "With resampling".
    ComboBoxResampling.SelectedIndex = CInt(Val(specs(2, 3)))

    Try
      TextBoxResolutionX.Text = specs(2, 0)
      TextBoxResolutionY.Text = specs(2, 1)
    Catch ex As Exception

    End Try
    ' An empty slot makes CBool throw, and the catch leaves the checkbox at its designer state.
    Try
      checkboxByteParity.Checked = CBool(specs(2, 2))
    Catch ex As Exception

    End Try
  End Sub

  Private Sub TextBoxResolutionX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxResolutionX.KeyPress
    Try
      ' Backspace is let through so digits can still be deleted. Every other non-digit key,
      ' including '.' and '-', is swallowed by setting Handled.
      If e.KeyChar = Convert.ToChar(Keys.Back) Then
        Exit Sub
      End If
      Dim c As String = CStr(e.KeyChar)
      If IsNumeric(c) Then
      Else
        e.Handled = True
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub TextBoxResolutionX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxResolutionX.TextChanged
  End Sub

  Private Sub TextBoxResolutionY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxResolutionY.KeyPress
    Try
      ' This is the same digit-only filter used for the X box.
      If e.KeyChar = Convert.ToChar(Keys.Back) Then
        Exit Sub
      End If
      Dim c As String = CStr(e.KeyChar)
      If IsNumeric(c) Then
      Else
        e.Handled = True
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub TextBoxResolutionY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxResolutionY.TextChanged
  End Sub

  Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    Dim text As String = "Resampling adds or removes pixels so that the image displays at the original dimensions. "
    text += "Without resampling, the image might display squashed or incorrectly sized."
    MessageBox.Show(text, _
                     "Resampling", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Information)
  End Sub

End Class
