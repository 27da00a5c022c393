' Holds the state and native Windows declarations for a form that works with raster images through
' the LEADTOOLS and PDF4NET libraries. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container. The class-level
' fields hold settings, counters, buffers and arrays shared across the form's members.
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Leadtools.ImageProcessing.Core
Imports Leadtools.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Design



Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.PDFPreview
Imports O2S.Components.PDF4NET.PDFPreview.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Dim licensecode, appname As String
    ''' <summary>
    ''' Declare binds each function to an export of the named Windows DLL. A device context from
    ''' GetDC must go back through ReleaseDC, and one from CreateCompatibleDC must be freed with
    ''' DeleteDC. SelectObject returns the previously selected object so it can be restored before
    ''' deletion.
    ''' </summary>
    Public Declare Function GetDC Lib "user32" (ByVal hWnd As Integer) As Integer
    Public Declare Function CreateCompatibleDC Lib "gdi32" _
(ByVal hdc As Integer) As Integer
    Public Declare Function SelectObject Lib "gdi32" _
    (ByVal hdc As Integer, ByVal hObject As Integer) As Integer
    Public Declare Function DeleteDC Lib "gdi32" _
    (ByVal hdc As Integer) As Integer
    Public Declare Function DeleteObject Lib "GDI32.DLL" _
                  (ByVal hpal As Integer) As Integer
    Public Declare Function ReleaseDC Lib "user32" _
(ByVal hWnd As Integer, ByVal hdc As Integer) As Integer

    ''' <summary>
    ''' A brush from CreateSolidBrush must eventually be released with DeleteObject. crColor is a
    ''' Win32 COLORREF laid out as 0x00BBGGRR, so pure red is &amp;H0000FF. ExtFloodFill paints with
    ''' the brush selected into hDC, starting at (x, y), and wFillType chooses whether crColor marks
    ''' the boundary or the surface to replace.
    ''' </summary>
    Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As IntPtr
    Public Declare Function ExtFloodFill Lib "gdi32" (ByVal hDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal crColor As Integer, ByVal wFillType As Integer) As Integer

    Dim cm As Single
    Dim tb As TextBox
    Dim frmDialog As FormDialog
    Dim FrmTIFF2PDF As FormPDF
    Dim runningnumber_serialize As Integer = 0, runningnumber_annotation As Integer = 0
    Dim selectedformatcode As Integer = -1
    Dim destfolder_orig, destfile_orig As String
    Dim combineQlocation As Integer = 0
    Dim meth As String = "convert"
    Dim combomethod As String
    Dim serializationsuffix As String
    Dim img_split, img_split_page As System.Drawing.Bitmap
    Dim logfile, tempfolder, templatefolder As String
    Dim logfileposted As Boolean = False
    ''' <summary>
    ''' The upper bound of 11 gives 12 elements, indexed 0 through 11.
    ''' </summary>
    Dim conv_type(11) As Boolean
    Dim image2 As RasterImage = Nothing
    Dim image3 As RasterImage = Nothing
    Dim g As System.Drawing.Graphics = Nothing
    Dim preview As Boolean = False
    Dim openfiledefaultfolder As String = ""
    Dim tempsourcefile As String = ""
    Dim saveoptions As Boolean = False
    Dim dc As IntPtr
    Dim result As String
    Dim dummyfile As String = ""
    Dim watermarkbmp As Bitmap = Nothing, insertbmp As Bitmap = Nothing
    Dim lastopenfilefilterindex As Integer = 2
    Dim combinefirstround As Boolean = False
    Dim editoptions As Boolean = True
    Dim resetnumbering As Boolean = False
    Dim rangeoption As String = "all"
    Dim range As String = ""
    Dim errorcount As Integer = 0
    Dim origfolder As String
    Dim lastsavedfile As String
    ''' <summary>
    ''' The upper bound of 99999 gives 100,000 Integers, roughly 400 KB per array, and both arrays
    ''' are allocated with every form instance.
    ''' </summary>
    Dim pagesarray(99999) As Integer
    Dim pagesarray_options(99999) As Integer
    ''' <summary>
    ''' Each of these three arrays has 16 slots, indexed 0 to 15.
    ''' </summary>
    Dim f_status(15) As Boolean
    Dim f(15) As PictureBox
    Dim ff(15) As Label
    Dim f_bmp1 As Bitmap = Nothing, f_bmp2 As Bitmap = Nothing
    Dim bdr1 As Boolean
    Dim gpo As System.Drawing.Graphics = Nothing
    Dim pn As Pen = Nothing
    Dim view_image As RasterImage
    Dim lastprocessedfile As String = ""
    Dim filenamearray_selected As Integer = 0
    Dim bits_sel As Integer = 0, bits_min As Integer = 0, bits_orig As Integer = 0
    Dim useAPI As Boolean = True
    ''' <summary>
    ''' This is 10,000 by 10,000 Integers, which is 100,000,000 elements of 4 bytes, about 400 MB,
    ''' reserved when the field initializers run as the form is constructed.
    ''' </summary>
    Dim arr(9999, 9999) As Integer
    Dim bmp2 As System.Drawing.Bitmap, bmpdespeck As System.Drawing.Bitmap = Nothing

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, since it creates the controls
    ''' and assigns the WithEvents fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call, not from a finalizer.
        ' The base call runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and reassigning a field moves
    ''' those handlers to the new control.
    ''' </summary>
    Friend WithEvents NextPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLastCreatedFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLastProcessedFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonMenuTemplates As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripTemplates As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxMultistrip As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFillorder As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripProgressBar2 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonFileView2 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
End Class
