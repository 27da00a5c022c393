''' <summary>
''' Help window for converting TIFF, BMP, PNG, GIF and JPEG images to PDF. It works like the other
''' help form: an RTF string is built at load and shown in the rich text box, and the window is
''' placed near the top-left corner of the screen. Button1 closes it, and clicking a link passes the
''' link's text to openassociated.
''' </summary>
Public Class FormHelpPDF

    Private Sub FormHelpPDF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sTitle As String = "Image-to-PDF Conversion"
        Dim sHelp As String
        Dim s As String = Application.StartupPath
        s = s.Replace("\", "\\")
        Dim iScreenWidth As Integer
        iScreenWidth = Screen.PrimaryScreen.Bounds.Width

        Me.Top = 16
        Me.Left = 16

        ' Color table entry 1 is blue (12,95,161) for the title and entry 2 is black for the body.
        ' fs20 gives 10 pt text, because RTF sizes are in half-points.
        sHelp = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fswiss\fcharset0 Arial;}}{\colortbl ;\red12\green95\blue161;\red0\green0\blue0;}\viewkind4\uc1\pard\f0\fs20\pard "
        sHelp = sHelp & "\fs30 \cf1 \par " & sTitle & " Help \cf2 \fs20 \par \par"
        sHelp = sHelp & "\fs30 Summary \fs20 \par \par "
        sHelp = sHelp & "\li1 This program converts TIFF (single and multipage), BMP, PNG, GIF and JPEG files to PDF format. \par \par"

        sHelp = sHelp & "\li1 1. Make sure that you have a safe backup of all affected files. \par  \par"

        ' This string ends without \par, so the CTRL instructions on the next line continue the
        ' same step 2 paragraph instead of starting a new one.
        sHelp = sHelp & "\li1 2. Select the source files.  For a single file or or for a selection of several files from one folder, click on the 'Individual File(s)' button.  To select a range of files, click on the first and the last file in the range, while holding down the SHIFT key.  "
        sHelp = sHelp & "\li1 To select non-contiguous files, click on the files while holding down the CTRL key. \par \par"

        sHelp = sHelp & "\li1 3. To convert all files in a folder, click on the 'Folder' button.  If the 'Include nested subfolders' checkbox is checked, all nested subfolders will be included.  If you want to filter out certain files, use the Filter option.   \par \par"


        sHelp = sHelp & "\li1 4. The system shows the number of files and the number of folders that will be processed.  Review it. \par  \par"


        ' Each step ends with \par, a space and \par, which gives one blank line between steps
        ' just as \par \par does.
        sHelp = sHelp & "\li1 5. Optionally specify the PDF type.  PDF/A format is intended for long-term archiving; certain non-basic features are excluded.  Fast Web View is a format for faster Web download of multi-page PDF files.  \par  \par"


        sHelp = sHelp & "\li1 6. Press on the OK button. \par  \par"


        sHelp = sHelp & "\li1 7. Review the results.  Note that the system can convert most common formats of TIFF, BMP, PNG, GIF and JPEGS, but certain formats may not be converted or converted correctly.  A thorough review of the results is recommended. \par  \par"

        sHelp = sHelp & "\li1 This software is supplied AS IS  without any guarantees or liabilities whatsoever, direct or indirect. \par \par "
        ' This closing brace matches the opening {\rtf1 and completes the document before it is
        ' assigned.
        sHelp = sHelp & "}"

        ' The control parses the markup and replaces its content with the formatted help text.
        Me.RichTextBox1.Rtf = sHelp
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' The text of the clicked link is passed on unchanged.
        openassociated(e.LinkText)
    End Sub

End Class
