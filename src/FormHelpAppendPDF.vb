''' <summary>
''' Help window that builds its text as an RTF string when it loads, shows it in the rich text box
''' and places itself near the top-left corner of the screen. The help describes appending PDF files
''' and re-arranging or removing their pages. Button1 closes the window, and clicking a link in the
''' text passes the link text to openassociated.
''' </summary>
Public Class FormHelpAppendPDF

    Private Sub FormHelpAppendPDF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sTitle As String = "Append PDF Files, Re-arrange Pages"
        Dim sHelp As String
        Dim s As String = Application.StartupPath
        s = s.Replace("\", "\\")
        Dim iScreenWidth As Integer
        iScreenWidth = Screen.PrimaryScreen.Bounds.Width

        ' Both offsets are in pixels from the top-left corner of the screen.
        Me.Top = 16
        Me.Left = 16

        ' The RTF header sets the Windows-1252 code page and Arial as font 0. Its color table
        ' makes entry 1 teal (0,128,128) and entry 2 black. Font sizes are in half-points, so fs20
        ' is 10 pt body text.
        sHelp = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fswiss\fcharset0 Arial;}}{\colortbl ;\red0\green128\blue128;\red0\green0\blue0;}\viewkind4\uc1\pard\f0\fs20\pard "
        ' The title line switches to color 1 at fs30, which is 15 pt, then returns to black at 10
        ' pt. Each \par ends a paragraph, so \par \par leaves a blank line.
        sHelp = sHelp & "\fs30 \cf1 \par " & sTitle & " Help \cf2 \fs20 \par \par"
        sHelp = sHelp & "\fs30 Summary \fs20 \par \par "
        ' \li1 sets a left indent of 1 twip (1/20 pt); repeating it before each step keeps every
        ' paragraph at that indent.
        sHelp = sHelp & "\li1 This program will append PDF files, re-arrange and remove pages. \par \par"
        sHelp = sHelp & "\li1 1. Make sure that none of the affected files are open in other applications. \par \par"

        sHelp = sHelp & "\li1 2. Make sure that all affected files are safely backed up. Always check the output file after processing. \par \par"
        sHelp = sHelp & "\li1 3. Click on the ‘Select Folder and Files’ button and select one or more files from the folder.  From within a folder, use the CTR to select several files, or use SHIFT to select a range of files.  Alternatively, you can drag-and-drop the files from the Windows Explorer. \par \par"
        sHelp = sHelp & "\li1 4. Repeat Step 3 for additional files in same or different folder. You can add the same file several times.  This allows you to insert pages from different files intermixed with pages from one file, for example pages from file A and pages from file B arranges like AAABBBAAA.  \par \par"
        sHelp = sHelp & "\li1 5. In the line-up of listed files, using the Up and Down arrows, re-position the files in the order that you wish them to be appended.  Click on ‘Remove’ button to remove a file from the list.  To view any of the files and pages, click on 'View File' button.  \par \par"
        sHelp = sHelp & "\li1 6. If you need to re-arrange or exclude individual pages within a file, check the file name’s checkbox.  The system will then stop before processing the checked file so that you can re-arrange or exclude pages.  \par \par"

        sHelp = sHelp & "\li1 7. Click on OK Continue button.  In the Save As prompt, specify the Save file name.  The extension name is optional.  Follow the prompts.  If you have checked one or more files, the system pauses at that file and you can select and re-arrange the pages.  In the Pages list, only the pages selected will be processed. You have also an option to view individual pages. \par \par"

        sHelp = sHelp & "\li1 8. Review the output file.    \par \par \par"

        sHelp = sHelp & "\li1 This software is supplied AS IS  without any guarantees or liabilities whatsoever, direct or indirect. \par \par "
        ' This brace closes the group opened by {\rtf1, completing the document before it is
        ' assigned.
        sHelp = sHelp & "}"

        ' Assigning Rtf makes the control parse the markup and replace any existing content with
        ' the formatted text.
        Me.RichTextBox1.Rtf = sHelp
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' e.LinkText is the text of the clicked link, handed on unchanged.
        openassociated(e.LinkText)
    End Sub

End Class
