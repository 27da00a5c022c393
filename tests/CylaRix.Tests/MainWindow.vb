''' <summary>The program's one main window, shown once and shared by the tests (each Form1 holds 400 MB).</summary>
Public Class MainWindow
    Public ReadOnly Form As CylaRix.Form1

    Public Sub New()
        Form = CylaRix.frmMain
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Puts the format lists, page ranges and options back as they are at start.</summary>
    Public Sub Reset()
        Form.ComboBoxGraphicsFormat.SelectedIndex = 0
        Form.ComboBoxTiffCompression.SelectedIndex = 0
        Form.ComboBoxColorDepth.SelectedIndex = 0
        Form.TextBoxPageRange.Text = ""
        Form.TextBoxPageRange2.Text = ""
        Form.CheckBoxMultistrip.Checked = False
        Form.CheckBoxFillorder.Checked = False
        Form.setformats(0)
    End Sub

    ''' <summary>
    ''' Answers the next message box whose caption is given with the given result, from a timer
    ''' that ticks inside its modal loop; the returned function tells whether it was answered.
    ''' </summary>
    Public Shared Function Answer(caption As String, result As DialogResult) As Func(Of Boolean)
        Dim answered = False
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open In Application.OpenForms.Cast(Of Form).ToList()
                                       If open.GetType.Name = "MessageBoxForm" AndAlso open.Text = caption Then
                                           answered = True
                                           timer.Stop()
                                           open.DialogResult = result
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return Function() answered
    End Function
End Class

<CollectionDefinition("Main window")>
Public Class MainWindowCollection
    Implements ICollectionFixture(Of MainWindow)
End Class
