Public Class FormSetup
    Inherits System.Windows.Forms.Form
End Class
