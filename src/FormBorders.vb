Public Class FormBorders
    Inherits System.Windows.Forms.Form
End Class
