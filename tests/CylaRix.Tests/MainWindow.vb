''' <summary>The program's one main window, shown once and shared by the tests (each Form1 holds 400 MB).</summary>
Public Class MainWindow
    Public ReadOnly Form As CylaRix.Form1

    Public Sub New()
        Form = CylaRix.frmMain
        Form.Show()
        Application.DoEvents()
        ' A run's log name is set by startprocess; convert alone logs here.
        SetField("logfile", Log)
        ' A message box that no test expects is answered No after a second, so a run never hangs.
        Dim seen As New HashSet(Of Form)
        Dim fallback As New Timer With {.Interval = 1000}
        AddHandler fallback.Tick, Sub()
                                      For Each open In Application.OpenForms.Cast(Of Form).ToList()
                                          If open.GetType.Name = "MessageBoxForm" AndAlso Not seen.Add(open) Then open.DialogResult = DialogResult.No
                                      Next
                                  End Sub
        fallback.Start()
    End Sub

    Public Shared ReadOnly Log As String = IO.Path.GetTempFileName

    ''' <summary>Puts the format lists, page ranges and options back as they are at start.</summary>
    Public Sub Reset()
        Form.ComboBoxGraphicsFormat.SelectedIndex = 0
        Form.ComboBoxTiffCompression.SelectedIndex = 0
        Form.ComboBoxColorDepth.SelectedIndex = 0
        CylaRix.selectedfolder = ""
        Form.CheckBoxSubfolders.Checked = False
        Form.ComboBoxFilter.Text = CylaRix.defaultfilter
        Form.TextBoxPageRange.Text = ""
        Form.TextBoxPageRange2.Text = ""
        Form.CheckBoxMultistrip.Checked = False
        Form.CheckBoxFillorder.Checked = False
        Form.setformats(0)
        SetField("preview", False)
        SetField("saveoptions", False)
        CylaRix.file_exists_option = ""
        CylaRix.abort = False
        CylaRix.nrFiles = 0
        SetField("meth", "convert")
        For i = 0 To 15
            For j = 0 To 20
                CylaRix.specs(i, j) = ""
            Next
        Next
        Options.Choose(Form)
    End Sub

    ''' <summary>Sets one of Form1's private fields, as the program's own buttons and dialogs set them.</summary>
    Public Sub SetField(name As String, value As Object)
        GetType(CylaRix.Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Form, value)
    End Sub

    ''' <summary>One of Form1's private fields, as the program's own code left it.</summary>
    Public Function GetField(name As String) As Object
        Return GetType(CylaRix.Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form)
    End Function

    ''' <summary>Selects files as the file selection button does.</summary>
    Public Sub Pick(ParamArray files As String())
        CylaRix.filenamearray = files
        CylaRix.nrFiles = files.Length
        CylaRix.selectedsourcefileoption = "files"
        CylaRix.selectedfolder = ""
        CylaRix.view_filename = files(0)
    End Sub

    ''' <summary>
    ''' Answers the next message box whose caption is given with the given result, from a timer
    ''' that ticks inside its modal loop; the returned function gives its message, Nothing until answered.
    ''' </summary>
    Public Shared Function Answer(caption As String, result As DialogResult, Optional containing As String = "") As Func(Of String)
        Dim message As String = Nothing
        Dim text = Function(open As Form) CStr(open.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open))
        Answer(Of Form)(Function(open) open.GetType.Name = "MessageBoxForm" AndAlso open.Text = caption AndAlso text(open).Contains(containing),
                        Sub(open)
                            message = text(open)
                            open.DialogResult = result
                        End Sub)
        Return Function() message
    End Function

    ''' <summary>Answers the next file dialog as a user does: a file type (0-based, -1 keeps it), the name typed in, then Open or Save.</summary>
    Public Shared Sub AnswerFileDialog(name As String, Optional fileType As Integer = -1)
        Answer(Of Form)(Function(dialog) dialog.GetType.Name = "DialogForm",
            Sub(dialog)
                Dim boxes = dialog.Controls.OfType(Of ComboBox).ToList()
                If fileType >= 0 Then boxes(0).SelectedIndex = fileType
                boxes(1).Text = name
                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Open" OrElse button.Text = "Save").PerformClick()
            End Sub)
    End Sub

    ''' <summary>Acts once on the next shown form of type T that matches, from a timer that ticks inside its modal loop.</summary>
    Public Shared Sub Answer(Of T As Form)(matches As Func(Of T, Boolean), act As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open In Application.OpenForms.OfType(Of T).ToList()
                                       If open.Visible AndAlso matches(open) Then
                                           timer.Stop()
                                           act(open)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub
End Class

<CollectionDefinition("Main window")>
Public Class MainWindowCollection
    Implements ICollectionFixture(Of MainWindow)
End Class

Public Module Options
    ''' <summary>Turns option rows on as their dialogs do (f_status), clears the others, then lets convert_analyse pick the steps.</summary>
    Public Sub Choose(form As CylaRix.Form1, ParamArray rows As Integer())
        Dim status = CType(GetType(CylaRix.Form1).GetField("f_status", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Boolean())
        For i = 0 To status.Length - 1
            status(i) = rows.Contains(i)
        Next
        Assert.True(form.convert_analyse())
    End Sub

    ''' <summary>Pixels per unit of the options' measures: the unit is inches or centimetres.</summary>
    Public Function PerUnit(dpi As Integer) As Double
        Return If(CylaRix.metrics = "Inches", dpi, dpi / 2.54)
    End Function
End Module
