''' <summary>
''' Presents an information page about related graphics software. On load the form is placed near
''' the screen's top-left corner, and an RTF document is built up as one string and then assigned to
''' RichTextBox1 in a single step. Link clicks inside that text are passed to openassociated, and
''' Button1 just closes the form.
''' </summary>
Public Class FormOtherSoftware

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FormOtherSoftware_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TextHelp As String = "Other Daldanor graphics software"

        Dim L As String
        Dim strProgramPath As String = Application.StartupPath
        strProgramPath = strProgramPath.Replace("\", "\\")
        Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Me.Top = 16
        Me.Left = 16
        ' The header declares a single Arial font and a colour table whose first entry is left
        ' empty (the auto colour), so \cf1 picks the first listed colour for highlighted names and
        ' \cf2 the second for body text.
        L = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fswiss\fcharset0 Arial;}}{\colortbl ;\red12\green95\blue161;\red0\green0\blue0;}\viewkind4\uc1\pard\f0\fs20\pard "
        ' \fs counts half-points, so \fs30 gives the 15-point heading and \fs20 returns to
        ' 10-point body text.
        L = L & "\fs30 \cf1 \par " & TextHelp & " \cf2 \fs20 \par \par"
        L = L & " This page lists some other software that may be useful for graphics conversions. \par \par"
        L = L & " • \cf1 TiffDLL \cf2 is a versatile developers kit (DLL and commandline) for multipage Tiff and other graphics files (excluding PDF). \par  \par"
        L = L & " • \cf1 Imagistik Image Viewer \cf2  is a desktop program with powerful graphics functions for multi-page Tiff and other graphics files (excluding PDF). \par  \par"
        L = L & " • \cf1 Daldanor XPS \cf2  is a low-cost printer driver.  The program allows you to convert any printable document to a Tiff or other graphics file, including PDF. \par  \par"
        L = L & " • \cf1 Daldanor Doc2tiff \cf2  converts Word, Excel and PDF files to Tiff and other graphics formats, inlcuding PDF. The program includes a command-line version that returns an exit code. \par  \par"
        L = L & " • \cf1 Daldanor Scan \cf2  is a multi-page scanning software, and also has functions to manipulate the pages of multipage Tiff files.   \par \par\par"
        L = L & " Free trial versions of these and other programs can be downloaded "
        L = L & " from www.daldanor.example. \par  \par"
        ' Closes the group opened by {\rtf1, so the string is a complete RTF document before it is
        ' assigned to Rtf.
        L = L & "}"
        RichTextBox1.Rtf = L

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        openassociated(e.LinkText)
    End Sub
End Class
