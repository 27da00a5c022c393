Public Class FormRotation
    Inherits System.Windows.Forms.Form
End Class
