''' <summary>
''' Drives the window shared by the "Main window" collection to check how it starts, which files and
''' which address it passes to the desktop opener, and what a restart keeps. Restart supports the
''' last two tests. It saves a settings file and builds a second Form1. It runs the test's check
''' against that window, then restores the file and resets frmMain and demoversion so later tests in
''' the collection work on the fixture's window in demo mode. Modal dialogs are answered through
''' MainWindow.Answer, which is called before the click that opens them.
''' </summary>
<Collection("Main window")>
Public Class MainWindowTests
    Private ReadOnly main As MainWindow

    Public Sub New(main As MainWindow)
        Me.main = main
    End Sub

    <Fact>
    Public Sub StartsInDemoModeWithOptionRowsOffAndListsFilled()
        Dim form = main.Form
        Assert.EndsWith("DEMO VERSION", form.Text)
        ' Only pictures whose Tag is an Integer count as option rows, so other images in the panel
        ' are left out of the count.
        Dim rows = form.PanelOptions.Controls.OfType(Of PictureBox)().Where(Function(row) TypeOf row.Tag Is Integer).ToList()
        Assert.Equal(11, rows.Count)
        For Each row In rows
            ' Pixel (8, 8) is sampled as the icon centre; equal red, green and blue there means a
            ' grey icon.
            Dim centre = CType(row.Image, Bitmap).GetPixel(8, 8)
            Assert.True(centre.R = centre.G And centre.G = centre.B, "option icon is grey (off)")
        Next
        Assert.Equal(7, form.ComboBoxGraphicsFormat.Items.Count)
        Assert.Equal(7, form.ComboBoxTiffCompression.Items.Count)
        Assert.Equal(5, form.ComboBoxColorDepth.Items.Count)
        Assert.Equal(12, form.ComboBoxJPEGQ.Items.Count)
    End Sub

    <Fact>
    Public Sub GuideLastFileAndAddressesGoToTheDesktopOpener()
        Dim folder = TiffFiles.NewFolder, opened = IO.Path.Combine(folder, "opened.txt")
        Dim opener = IO.Path.Combine(folder, "xdg-open"), last = IO.Path.Combine(folder, "last file.tif")
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$#:$1"" >> '" & opened & "'" & vbLf)
        ' WaitForExit makes sure the script is executable before the first click runs it.
        Process.Start("chmod", "+x " & opener).WaitForExit()
        File.WriteAllText(last, "")
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first on PATH makes the program find this script before any other
        ' xdg-open. The Finally below restores PATH even if a click throws.
        Environment.SetEnvironmentVariable("PATH", folder & IO.Path.PathSeparator & path)
        Try
            main.Form.HelpToolStripMenuItem2.PerformClick()
            main.Form.SaveFileDialog1.FileName = last
            main.Form.OpenLastCreatedFileToolStripMenuItem.PerformClick()
            main.Form.FAQToolStripMenuItem.PerformClick()
            Dim waited = Stopwatch.StartNew
            ' The opens may finish after the clicks return, so the loop polls for all three lines
            ' every 50 ms, for up to five seconds. On timeout the assertion below fails instead of
            ' the test hanging.
            While (Not File.Exists(opened) OrElse File.ReadAllLines(opened).Length < 3) AndAlso waited.ElapsedMilliseconds < 5000
                Threading.Thread.Sleep(50)
            End While
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Assert.True(File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CylaRix.Form1).Assembly.Location), "CylaRix_user_guide.pdf")))
        Dim guide = IO.Path.Combine(Application.StartupPath, "CylaRix_user_guide.pdf")
        ' The guide line's key is False, so it sorts first, and the address sorts after the file.
        ' The check therefore does not depend on which open finished first.
        Assert.Equal({"1:" & guide, "1:" & last, "1:http://vendor.example/faq/reformat.html"}, File.ReadAllLines(opened).OrderBy(Function(line) line <> "1:" & guide).ThenBy(Function(line) line.StartsWith("1:http")))
    End Sub

    ''' <summary>Starts the program again (a new main window reads the settings files), then puts the first window and the settings file back.</summary>
    Private Sub Restart(settings As String, check As Action(Of CylaRix.Form1))
        ' Nothing marks a settings file that did not exist, so the Finally deletes whatever the
        ' run created instead of writing content back.
        Dim kept = If(File.Exists(settings), File.ReadAllText(settings), Nothing)
        Try
            ' Using disposes the second window even when the check throws.
            Using restarted As New CylaRix.Form1
                restarted.Show()
                check(restarted)
            End Using
        Finally
            If kept Is Nothing Then File.Delete(settings) Else File.WriteAllText(settings, kept)
            CylaRix.frmMain = main.Form
            CylaRix.demoversion = True
        End Try
    End Sub

    <Fact>
    Public Sub AMadeUpRegistrationCodeIsStoredAndRefusedAtTheNextStart()
        Restart(CylaRix.setup3, Sub(first)
                                    ' Both answers are registered before the menu click because
                                    ' the registration form and the message box after it are modal
                                    ' and would block the test.
                                    MainWindow.Answer(Of Form)(Function(box) box.Text = "Registration" AndAlso box.Controls.OfType(Of TextBox).Any,
                                        Sub(box)
                                            ' The code is typed with surrounding spaces and in
                                            ' lower case; the stored Lic value must be trimmed and
                                            ' upper-cased.
                                            box.Controls.OfType(Of TextBox).First.Text = " made-up-code-0123456789abc "
                                            box.Controls.OfType(Of Button).First(Function(button) button.Text = "OK").PerformClick()
                                        End Sub)
                                    MainWindow.Answer("Registration", DialogResult.OK)
                                    first.RegisterToolStripMenuItem1.PerformClick()
                                    Assert.Contains("<Lic>MADE-UP-CODE-0123456789ABC</Lic>", File.ReadAllText(CylaRix.setup3))
                                    ' A fresh window reads the stored code back at start, and
                                    ' staying in demo mode shows that the made-up code was
                                    ' refused.
                                    Using second As New CylaRix.Form1
                                        second.Show()
                                        Assert.True(CylaRix.demoversion)
                                        Assert.EndsWith("DEMO VERSION", second.Text)
                                    End Using
                                End Sub)
    End Sub

    <Fact>
    Public Sub ClosingKeepsTheLastFolderForTheNextStart()
        Dim folder = TiffFiles.NewFolder
        ' The folder lives in a non-public instance field, so it is set on the first window and
        ' read on the second through reflection.
        Dim field = GetType(CylaRix.Form1).GetField("openfiledefaultfolder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Restart(CylaRix.setup2, Sub(first)
                                    field.SetValue(first, folder)
                                    ' Closing the first window is what writes the folder to
                                    ' setup2, which the second window reads when it is built.
                                    first.Close()
                                    Using second As New CylaRix.Form1
                                        second.Show()
                                        Assert.Equal(folder, field.GetValue(second))
                                    End Using
                                End Sub)
    End Sub
End Class
