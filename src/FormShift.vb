Public Class FormShift
    Inherits System.Windows.Forms.Form
End Class
