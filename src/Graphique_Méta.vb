' Declares the structures, constants and Windows GDI and user32 entry points needed to draw into a
' device context, and adds four thin wrappers that draw lines, rectangles, ellipses and coloured
' text there. Each wrapper forwards its arguments to one or two GDI calls and returns that call's
' result, where nonzero means success. The wrappers take a device context handle from the caller.
' They draw with whatever pen, brush, font and mapping mode the caller has already selected or set
' on that handle.
Option Compare Text

Imports System.Runtime.InteropServices

''' <summary>
''' module pour dessin des graphiques sur presse-papier
''' </summary>
Module Graphique_Méta

#Region "STRUCTURES"
    ''' <summary>
    ''' Same layout as the Win32 RECT, four 32-bit integers; CreateEnhMetaFile reads the picture
    ''' bounds from it by reference.
    ''' </summary>
    Public Structure Rect
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    ''' <summary>
    ''' Receives the previous current position when MoveToEx moves the pen.
    ''' </summary>
    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Same layout as the Win32 SIZE; GDI writes text extents or the previous window and viewport
    ''' extents into it.
    ''' </summary>
    Public Structure M_Size
        Dim CX As Integer
        Dim CY As Integer
    End Structure
#End Region

#Region "CONSTANTES"
    Public Const GM_ADVANCED As Short = 2&
    Public Const PROOF_QUALITY As Short = 2&
    Public Const VARIABLE_PITCH As Short = 2&
    Public Const FF_MODERN As Short = 48&
    Public Const OUT_TT_ONLY_PRECIS As Short = 7&
    Public Const LF_FACESIZE As Short = 32&
    Public Const ANSI_CHARSET As Short = 0&
    Public Const FW_NORMAL As Short = 400&
    Public Const FW_BOLD As Short = 700&

    ' Mapping Modes:
    Public Const MM_HIMETRIC As Short = 3  ' Each logical unit is mapped to .001 millimeter. Positive x is to the right; positive y is up.
    Public Const MM_ISOTROPIC As Short = 7  ' Logical units are mapped to arbitrary units with equally scaled axes; one unit along the x-axis is equal to one unit along the y-axis.
    ''' <summary>
    ''' Pen styles passed to CreatePen, which draws solid or dashed lines.
    ''' </summary>
    Public Const PS_SOLID As Short = 0
    Public Const PS_DASH As Short = 1
#End Region

#Region "ILIB"
    ''' <summary>
    ''' The % suffix types every handle, coordinate and return value as a 32-bit Integer.
    ''' </summary>
    Public Declare Function CloseEnhMetaFile% Lib "gdi32" (ByVal hdc%)
    Public Declare Function CreateSolidBrush% Lib "gdi32" (ByVal crColor%)
    ''' <summary>
    ''' The A-suffixed aliases make the file name, description and text strings marshal as ANSI.
    ''' </summary>
    Public Declare Function CreateEnhMetaFile% Lib "gdi32" Alias "CreateEnhMetaFileA" (ByVal hdcRef%, ByVal lpFileName$, ByRef lpRect As Rect, ByVal lpDescription$)
    Public Declare Function CreateFontIndirect% Lib "gdi32" Alias "CreateFontIndirectA" (ByRef lpLogFont As LOGFONT)
    Public Declare Function CreatePen% Lib "gdi32" (ByVal nPenStyle%, ByVal nWidth%, ByVal crColor%)
    Public Declare Function DeleteEnhMetaFile% Lib "gdi32" (ByVal hemf%)
    Public Declare Function DeleteObject% Lib "gdi32" (ByVal hObject%)
    Public Declare Function Ellipse% Lib "gdi32" (ByVal hdc%, ByVal X1%, ByVal Y1%, ByVal X2%, ByVal Y2%)
    Public Declare Function Rectangle% Lib "gdi32" (ByVal hdc%, ByVal X1%, ByVal Y1%, ByVal X2%, ByVal Y2%)
    Public Declare Function GetDC% Lib "user32" (ByVal hwnd$)
    Public Declare Function GetTextExtentPoint32% Lib "gdi32" Alias "GetTextExtentPoint32A" (ByVal hdc%, ByVal lpsz$, ByVal cbString%, ByRef lpSize As M_Size)
    Public Declare Function LineTo% Lib "gdi32" (ByVal hdc%, ByVal X%, ByVal Y%)
    Public Declare Function MoveToEx% Lib "gdi32" (ByVal hdc%, ByVal X%, ByVal Y%, ByRef lpPoint As POINTAPI)
    Public Declare Function ReleaseDC% Lib "user32" (ByVal hwnd$, ByVal hdc%)
    Public Declare Function SelectObject% Lib "gdi32" (ByVal hdc%, ByVal hObject%)
    Public Declare Function SetGraphicsMode% Lib "gdi32" (ByVal hdc%, ByVal iMode%)
    Public Declare Function SetMapMode% Lib "gdi32" (ByVal hdc%, ByVal nMapMode%)
    Public Declare Function SetTextColor% Lib "gdi32" (ByVal hdc%, ByVal crColor%)
    Public Declare Function SetViewportExtEx% Lib "gdi32" (ByVal hdc%, ByVal nX%, ByVal nY%, ByRef lpSize As M_Size)
    Public Declare Function SetWindowExtEx% Lib "gdi32" (ByVal hdc%, ByVal nX%, ByVal nY%, ByRef lpSize As M_Size)
    Public Declare Function TextOut% Lib "gdi32" Alias "TextOutA" (ByVal hdc%, ByVal X%, ByVal Y%, ByVal lpString$, ByVal nCount%)
#End Region

#Region "META_GRAPHIC_LOGFONT"
    ''' <summary>
    ''' Field order and sizes follow the ANSI LOGFONT that CreateFontIndirectA reads: five integers,
    ''' eight single-byte flags, then the face-name bytes.
    ''' </summary>
    Public Structure LOGFONT
        Dim lfHeight As Integer
        Dim lfWidth As Integer
        Dim lfEscapement As Integer
        Dim lfOrientation As Integer
        Dim lfWeight As Integer
        Dim lfItalic As Byte
        Dim lfUnderline As Byte
        Dim lfStrikeOut As Byte
        Dim lfCharSet As Byte
        Dim lfOutPrecision As Byte
        Dim lfClipPrecision As Byte
        Dim lfQuality As Byte
        Dim lfPitchAndFamily As Byte
        <VBFixedArray(LF_FACESIZE), MarshalAs(UnmanagedType.ByValArray, SizeConst:=LF_FACESIZE)> Dim lfFaceName() As Byte
        ''' <summary>
        ''' A structure's array field stays Nothing until allocated, so call Initialize before
        ''' filling lfFaceName or passing the font.
        ''' </summary>
        Public Sub Initialize()
            ReDim lfFaceName(LF_FACESIZE)
        End Sub
    End Structure
#End Region

    ''' <summary>
    ''' Draws the ellipse inscribed in the box X1,Y1 to X2,Y2, so it is a circle only when the box
    ''' is square, for example 0,0 to 100,100.
    ''' </summary>
    Public Function MetaCircle%(ByRef hemf%, ByRef X1%, ByRef Y1%, ByRef X2%, ByRef Y2%)
        MetaCircle = Ellipse(hemf, X1, Y1, X2, Y2)
    End Function

    Public Function MetaLine%(ByRef hemf%, ByRef X1%, ByRef Y1%, ByRef X2%, ByRef Y2%, ByRef lpPoint As POINTAPI)
        ' Moves the current position to X1,Y1, and the old position lands in lpPoint. The next
        ' line overwrites the result, so only LineTo's success is returned.
        MetaLine = MoveToEx(hemf, X1, Y1, lpPoint)
        ' Draws from the current position to X2,Y2 and leaves the current position at that end
        ' point.
        MetaLine = LineTo(hemf, X2, Y2)
    End Function

    Public Function MetaRect%(ByRef hemf%, ByRef X1%, ByRef Y1%, ByRef X2%, ByRef Y2%)
        MetaRect = Rectangle(hemf, X1, Y1, X2, Y2)
    End Function

    ''' <summary>
    ''' The text colour stays set on the context for later text; only TextOut's result is returned.
    ''' </summary>
    Public Function MetaText%(ByRef hemf%, ByRef X%, ByRef Y%, ByRef Text$, ByRef TColor%)
        MetaText = SetTextColor(hemf, TColor)
        MetaText = TextOut(hemf, X, Y, Text, Len(Text))
    End Function

End Module
