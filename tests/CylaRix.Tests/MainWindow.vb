''' <summary>The program's one main window, shown once and shared by the tests (each Form1 holds 400 MB).</summary>
Public Class MainWindow
    Public ReadOnly Form As CylaRix.Form1

    Public Sub New()
        Form = CylaRix.frmMain
        Form.Show()
        Application.DoEvents()
    End Sub
End Class

<CollectionDefinition("Main window")>
Public Class MainWindowCollection
    Implements ICollectionFixture(Of MainWindow)
End Class
