' Lets the user choose a custom extension: checking the custom option focuses the text box, and OK
' trims the entry and prefixes a dot before hiding the form.
Partial Public Class FormCustomExtension

	Private Sub RadioButtonCustom_CheckedChanged ( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs _
	) Handles RadioButtonCustom.CheckedChanged

		TextBoxExtension.Focus()

	End Sub

	Private Sub ButtonOK_Click ( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs _
	) Handles ButtonOK.Click

		If RadioButtonCustom.Checked Then

			TextBoxExtension.Text = TextBoxExtension.Text.Trim()

			If TextBoxExtension.Text = "" Then
				TextBoxExtension.Focus()
				Exit Sub
			End If

			' For example, " txt " is trimmed to "txt" and becomes ".txt"; ".txt" stays unchanged.
			If Not TextBoxExtension.Text.StartsWith( "." ) Then
				TextBoxExtension.Text = "." & TextBoxExtension.Text
			End If

		End If

		Me.Hide()

	End Sub

End Class
