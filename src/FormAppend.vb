' Only the type of a ModuleAppend field: nothing creates it and no job reaches it.
Public Class FormAppend
    Inherits System.Windows.Forms.Form
End Class
