' Shared module-level state for the append feature: its forms, file names, page count, images and
' a two-element page array.
Imports Microsoft.VisualBasic

Module ModuleAppend
    Public filename As String
    Public frmAppendView As FormAppendDisplay
    Public img_view As Image
    Public nrpages As Integer
    Public currentfilename As String
    Public frmAppendMain As FormAppend
    Public frmAppendPages As FormAppendPages
    Public img As System.Drawing.Bitmap
    Public appendpages_array(1) As Integer
End Module
