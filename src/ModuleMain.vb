' Module-level state shared across the application: one instance of each form, the selected file
' names and folder, save and overwrite options, viewer page state and a bitmap buffer. It also
' carries GDI raster-operation constants, gdi32 text and blitting declarations, and a helper that
' opens a target in its associated program. Everything here is Public and Shared through the
' module, so any form reads and writes the same values and no access is synchronized.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Leadtools
Imports Leadtools.MetaFiles
Imports Leadtools.Codecs
Imports Leadtools.WinForms
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.GraphicsCore
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.IO
Imports O2S.Components.PDF4NET.PDFTypes
Imports O2S.Components.PDF4NET.Filters
Imports O2S.Components.PDF4NET.Fonts
Imports O2S.Components.PDF4NET.FontsSynthesize
Imports O2S.Components.PDF4NET.Annotations
Imports O2S.Components.PDF4NET.MathOperations
Imports O2S.Components.PDF4NET.Layers
Imports O2S.Components.PDF4NET.Sounds
Imports O2S.Components.PDF4NET.Forms
Imports O2S.Components.PDF4NET.DataExchange

Module ModuleMain


    Public bmpview As Bitmap

    Public addextensiondefault As Boolean
    Public newextension As String

    Public demoversion As Boolean

    '--- for viewer
    Public view_bmp As Bitmap
    Public view_nrpages As Integer
    Public view_filename As String
    Public view_page As Integer

    Public oFDimension As Imaging.FrameDimension

    ''' <summary>
    ''' Standard GDI ternary raster-operation codes, passed as dwRop to BitBlt or StretchBlt to
    ''' decide how source, destination and pattern pixels combine; SRCCOPY copies the source
    ''' unchanged.
    ''' </summary>
    Public Const SRCINVERT = &H660046  ' (DWORD) dest = source XOR dest
    Public Const SRCCOPY = &HCC0020
    Public Const SRCPAINT = &HEE0086
    Public Const SRCAND = &H8800C6
    Public Const SRCERASE = &H440328
    Public Const NOTSRCCOPY = &H330008
    Public Const NOTSRCERASE = &H1100A6
    Public Const MERGECOPY = &HC000CA
    Public Const MERGEPAINT = &HBB0226
    Public Const PATCOPY = &HF00021
    Public Const PATPAINT = &HFB0A09
    Public Const PATINVERT = &H5A0049
    Public Const DSTINVERT = &H550009
    Public Const BLACKNESS = &H42
    Public Const WHITENESS = &HFF0062

    ''' <summary>
    ''' The "A" aliases make the runtime marshal strings as ANSI, so nCount is a character count of
    ''' lpString.
    ''' </summary>
    Declare Function TextOut Lib "gdi32" Alias "TextOutA" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
    Declare Function CreateFont Lib "gdi32" Alias "CreateFontA" (ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal I As Integer, ByVal u As Integer, ByVal S As Integer, ByVal C As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
    Declare Function SelectObject Lib "gdi32" (ByVal hdc As IntPtr, ByVal hObject As Integer) As Integer
    Declare Function DeleteObject Lib "GDI32.DLL" (ByVal hpal As IntPtr) As Integer
    Declare Function SetBkMode Lib "gdi32" (ByVal hdc As IntPtr, ByVal nBkMode As Integer) As Integer
    Declare Function SetTextColor Lib "gdi32" (ByVal hdc As IntPtr, ByVal crColor As Integer) As Integer
    ''' <summary>
    ''' StretchBlt scales the source rectangle to the destination size, while BitBlt below copies at
    ''' one-to-one size.
    ''' </summary>
    Declare Function StretchBlt Lib "gdi32" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

    ''' <summary>
    ''' A filter of "*.*" matches every file name.
    ''' </summary>
    Public defaultfilter As String = "*.*"
    Public defaultsuffix As String = "_0001"
    ''' <summary>
    ''' These forms are built when the module is first touched, since module field initializers run
    ''' then, and each form is used as a single shared instance.
    ''' </summary>
    Public frmMain As New Form1
    Public frmCombine As New FormCombine
    Public frmSplit As New FormSplitMulti
    Public frmSplitSingle As New FormSplitSingle
    Public frmGraphicsFormats As New FormGraphicsFormats
    Public frmFileList As New FormFileList
    Public frmView As New FormView

    Public frmCustomExtension As New FormCustomExtension
    Public selectedsourcefileoption As String = ""
    ''' <summary>
    ''' A declared upper bound of 99999 gives 100,000 slots, indices 0 through 99999, and the size
    ''' is fixed at declaration.
    ''' </summary>
    Public filenamearray(99999) As String
    Public nrFiles As Integer = 0
    Public nrFolders As Integer = 0
    Public selectedfolder As String = ""
    Public savefilter As String = ""
    Public previewfile As String = ""
    Public abort As Boolean = False
    Public file_exists_option As String = ""
    Public lastsavefolder As String = ""
    Public PDFoptionused As Boolean = False
    ''' <summary>
    ''' A declared bound of 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Public pages_array(1) As Integer
    Public customextension As String = ""
    Public preregistered As String = ""
    Public setup1 As String = ""
    Public setup2 As String = ""
    Public setup3 As String = ""
    ''' <summary>
    ''' Bounds of 15 and 20 give a 16 by 21 grid of strings.
    ''' </summary>
    Public specs(15, 20) As String
    Public metrics As String = ""
    Public overwritefiles As Boolean = False
    Public separator As String = "."

    ''' <summary>
    ''' Starts at -1, which lies outside any zero-based page index.
    ''' </summary>
    Public view_currentpage As Integer = -1
    Public backupfolder As String = ""
    Public bmp As Bitmap = Nothing

    ''' <summary>
    ''' Opens a document or web address in its associated program. Mono on Unix hands neither
    ''' to the desktop's opener, so there xdg-open gets the target as its one argument.
    ''' </summary>
    Public Sub openassociated(ByVal target As String)
        ' Mono reports Unix-like systems as PlatformID.Unix.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Wrapping the target in quotes keeps a path containing spaces as one argument to
            ' xdg-open.
            Process.Start("xdg-open", """" & target & """")
        Else
            ' The single-string overload relies on shell execution to resolve the file or URL
            ' association.
            Process.Start(target)
        End If
    End Sub

    End Module
