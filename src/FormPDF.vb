Public Class FormPDF
    Inherits System.Windows.Forms.Form
End Class
