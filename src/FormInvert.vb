' A dialog for choosing the options named by its five check boxes and two combo boxes, kept in row
' 0, columns 0 to 6, of the shared specs array. Load restores earlier choices from that row. OK
' writes the choices back and sets Tag to 1 when any box is checked; Cancel, or OK with no box
' checked, empties the row and sets Tag to 0.
Imports System.Windows.Forms

Public Class FormInvert

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        ' With no box checked the combo selections are dropped as well, so a threshold or border
        ' choice on its own is never kept.
        If CheckBoxFlood.Checked = False And CheckBoxInvert.Checked = False And CheckBoxDeskew.Checked = False And CheckBoxDespeckle.Checked = False And CheckBoxBlank.Checked = False Then
            Me.Tag = 0
            specs(0, 0) = ""
            specs(0, 1) = ""
            specs(0, 2) = ""
            specs(0, 3) = ""
            specs(0, 4) = ""
            specs(0, 5) = ""
            specs(0, 6) = ""

        Else
            Me.Tag = 1
            specs(0, 0) = CheckBoxFlood.Checked
            specs(0, 1) = CheckBoxInvert.Checked
            specs(0, 2) = CheckBoxDeskew.Checked
            specs(0, 3) = CheckBoxDespeckle.Checked
            specs(0, 4) = CheckBoxBlank.Checked
            ' The combo boxes store the index, not the label text: "Theshold 200" is saved as 2,
            ' and Load sets it back as an index.
            specs(0, 5) = ComboBoxThreshold.SelectedIndex
            specs(0, 6) = ComboBoxBorders.SelectedIndex


        End If

        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        For num As Integer = 0 To 6
            specs(0, num) = ""
        Next
        Me.Tag = 0
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click

        ' Closes without touching specs or Tag, so both keep what they held before.
        Me.Close()
    End Sub

    Private Sub FormInvert_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ComboBoxThreshold.Items.Add("Theshold 50")
        ComboBoxThreshold.Items.Add("Theshold 100")
        ComboBoxThreshold.Items.Add("Theshold 200")
        ComboBoxThreshold.Items.Add("Theshold 300")
        ComboBoxThreshold.Items.Add("Theshold 400")
        ' These defaults remain whenever the matching spec is empty.
        ComboBoxThreshold.SelectedIndex = 1

        ComboBoxBorders.Items.Add("Clear borders: None")
        ComboBoxBorders.Items.Add("Clear borders: 1/8 Inch")
        ComboBoxBorders.Items.Add("Clear borders: 1/4 Inch")
        ComboBoxBorders.Items.Add("Clear borders: 1/2 Inch")
        ComboBoxBorders.SelectedIndex = 0


        ' Each restore has its own Try, so a value that will not convert to Boolean leaves only
        ' that box unchecked.
        Try
            CheckBoxFlood.Checked = specs(0, 0)
        Catch ex As Exception

        End Try

        Try
            CheckBoxInvert.Checked = specs(0, 1)
        Catch ex As Exception

        End Try

        Try
            CheckBoxDeskew.Checked = specs(0, 2)
        Catch ex As Exception

        End Try

        Try
            CheckBoxDespeckle.Checked = specs(0, 3)
        Catch ex As Exception

        End Try

        Try
            CheckBoxBlank.Checked = specs(0, 4)
        Catch ex As Exception

        End Try
        Try
            ' An index outside the item list throws, and the default selection stays.
            If specs(0, 5) <> "" Then ComboBoxThreshold.SelectedIndex = specs(0, 5)
        Catch ex As Exception

        End Try
        Try
            If specs(0, 6) <> "" Then ComboBoxBorders.SelectedIndex = specs(0, 6)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CheckBoxInvert_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxInvert.CheckedChanged

    End Sub

End Class
