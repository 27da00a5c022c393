''' <summary>
''' Edits the start-up preferences. Loading shows the default filter, suffix and overwrite flag held
''' in shared variables, and the units choice read from the file named by setup1. OK writes all four
''' to that file under one Setup element and closes, while Cancel closes without writing. Metrics is
''' stored as the units list's index, so the order of its three items is part of what the file
''' means.
''' </summary>
Public Class FormSetup

    ' Shows the preferences in force; the units come from setup1.xml, 0 when the region decides.
    Private Sub FormSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each pattern In {"*.*", "*.tif", "*.gif", "*.png", "*.bmp", "*.jpg"}
            ComboBoxFilter.Items.Add(pattern)
        Next
        ComboBoxFilter.SelectedItem = defaultfilter
        ' A default that is not one of the six patterns leaves nothing selected, so the first
        ' pattern, all files, is taken instead.
        If ComboBoxFilter.SelectedIndex < 0 Then ComboBoxFilter.SelectedIndex = 0
        TextBoxSuffix.Text = defaultsuffix
        CheckBoxOverwrite.Checked = overwritefiles
        ComboBoxMetrics.Items.Add("By region")
        ComboBoxMetrics.Items.Add("Inches")
        ComboBoxMetrics.Items.Add("Centimeters")
        ComboBoxMetrics.SelectedIndex = 0
        Try
            Dim preferences As New DataSet()
            preferences.ReadXml(setup1)
            ' A missing file or Metrics field, or an index outside 0 to 2, throws; the empty Catch
            ' then keeps By region, set just above.
            ComboBoxMetrics.SelectedIndex = preferences.Tables(0).Rows(0)("Metrics")
        Catch ex As Exception
        End Try
    End Sub

    ' Writes setup1.xml in the shape Form1_Load reads; the settings apply from the next start.
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim writer As New Xml.XmlTextWriter(setup1, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("Setup")
        writer.WriteStartElement("DefaultFilter") : writer.WriteString(ComboBoxFilter.SelectedItem) : writer.WriteEndElement()
        writer.WriteStartElement("DefaultSuffix") : writer.WriteString(TextBoxSuffix.Text.Trim) : writer.WriteEndElement()
        writer.WriteStartElement("OverwriteFiles") : writer.WriteString(CheckBoxOverwrite.Checked.ToString) : writer.WriteEndElement()
        writer.WriteStartElement("Metrics") : writer.WriteString(ComboBoxMetrics.SelectedIndex) : writer.WriteEndElement()
        writer.WriteEndDocument() : writer.Flush() : writer.Close()
        MessageBox.Show("The settings apply from the next start of the program.", "Setup", MessageBoxButtons.OK)
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
