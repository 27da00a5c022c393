''' <summary>
''' Modal dialog that asks the user to pick one graphics format from a list whose entries each show
''' a number, a colon and a name. Load hides the progress bar, and the first Shown or Activated
''' event fills the list, shows it and sets the prompt. Each way out sets DialogResult, which ends
''' ShowDialog, and also sets Tag, which is "OK" on acceptance and empty on Cancel. The caller then
''' reads Tag and the list's selection from the instance, which is still live.
''' </summary>
Public Class FormGraphicsFormats

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' DialogResult rather than Close keeps the instance and its list selection for the caller to
        ' read, and unlike Hide gives the main window back under Mono.
        Me.Tag = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' SelectedIndex is -1 while nothing is chosen; leaving before DialogResult is set keeps
        ' the dialog open, so the user can pick an entry after the message.
        If Me.ListBoxFormats.SelectedIndex = -1 Then
            MessageBox.Show("Please select a graphics format", "Graphics Formats", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Tag = "OK"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub FormGraphicsFormats_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Lets pending window messages be handled before the list is filled.
        Application.DoEvents()

        ' Activated fires on every activation (Mono raises only Shown), so the empty check fills the
        ' list only once.
        If Me.ListBoxFormats.Items.Count = 0 Then
            ' Entries are not in numeric order, so the selected index is not the format number.
            ' The number exists only as the text before the colon, padded with five, three or one
            ' space so the names line up for one-, two- and three-digit numbers.
            Me.ListBoxFormats.Items.Add("1:     Pcx")
            Me.ListBoxFormats.Items.Add("4:     Tga")
            Me.ListBoxFormats.Items.Add("5:     Cmp")
            Me.ListBoxFormats.Items.Add("84:   BmpRle")
            Me.ListBoxFormats.Items.Add("91:   WinIco")
            Me.ListBoxFormats.Items.Add("92:   WinCur")
            Me.ListBoxFormats.Items.Add("25:   Ccitt")
            Me.ListBoxFormats.Items.Add("28:   CcittGroup32Dim")
            Me.ListBoxFormats.Items.Add("93:   TifYcc")
            Me.ListBoxFormats.Items.Add("94:   TifLzwYcc")
            Me.ListBoxFormats.Items.Add("95:   TifPackbitsYcc")
            Me.ListBoxFormats.Items.Add("22:   TifJpeg411")
            Me.ListBoxFormats.Items.Add("24:   TifJpeg422")
            Me.ListBoxFormats.Items.Add("21:   Jpeg411")
            Me.ListBoxFormats.Items.Add("23:   Jpeg422")
            Me.ListBoxFormats.Items.Add("66:   FaxG31Dim")
            Me.ListBoxFormats.Items.Add("67:   FaxG32Dim")
            Me.ListBoxFormats.Items.Add("68:   FaxG4")
            Me.ListBoxFormats.Items.Add("96:   Exif")
            Me.ListBoxFormats.Items.Add("97:   ExifYcc")
            Me.ListBoxFormats.Items.Add("98:   ExifJpeg422")
            Me.ListBoxFormats.Items.Add("98:   ExifJpeg422")
            Me.ListBoxFormats.Items.Add("101: ExifJpeg411")
            Me.ListBoxFormats.Items.Add("50:   Cals")
            Me.ListBoxFormats.Items.Add("130: Cals2")
            Me.ListBoxFormats.Items.Add("131: Cals3")
            Me.ListBoxFormats.Items.Add("129: Cals4")
            Me.ListBoxFormats.Items.Add("108: Cut")
            Me.ListBoxFormats.Items.Add("14:   Os2")
            Me.ListBoxFormats.Items.Add("74:   Os22")
            Me.ListBoxFormats.Items.Add("121: LaserData")

            ' The list is shown and the prompt changed only once the list has items.
            Me.ListBoxFormats.Visible = True
            Me.Label1.Text = "Please select a format."

        End If

    End Sub

    Private Sub FormGraphicsFormats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' A single click on the list accepts at once, setting the same Tag and DialogResult as
    ''' ButtonOK.
    ''' </summary>
    Private Sub ListBoxFormats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxFormats.Click

        Me.Tag = "OK"
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
