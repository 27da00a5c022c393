' Three-way prompt whose buttons each set Tag ("Overwrite", "Append" or "Cancel") and close the
' form. When the do-not-display box is ticked, Overwrite and Append also store a lowercase choice
' in the shared ModuleMain.file_exists_option.
Partial Public Class FormDialog

    Private Sub ButtonOverwrite_Click ( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles ButtonOverwrite.Click

        If CheckBoxDoNotDisplay.Checked Then
            ModuleMain.file_exists_option = "overwrite"
        End If

        Me.Tag = "Overwrite"
        Me.Close()

    End Sub

    Private Sub ButtonAppend_Click ( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles ButtonAppend.Click

        If CheckBoxDoNotDisplay.Checked Then
            ModuleMain.file_exists_option = "append"
        End If

        Me.Tag = "Append"
        Me.Close()

    End Sub

    Private Sub ButtonStop_Click ( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles ButtonStop.Click

        ' Stop leaves the shared option untouched even when the box is ticked.
        Me.Tag = "Cancel"
        Me.Close()

    End Sub


    Private Sub FormDialog_Load ( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles MyBase.Load

    End Sub

End Class
