' Gathers the program's shared declarations in one module: Win32 GDI, window, kernel and IME entry
' points, entry points into the barcode, image, text and print DLLs, the numeric codes those calls
' take, the record structures for form objects, headers and print settings, and the global
' variables the rest of the program reads and writes. Apart from lstrcpy, the structures'
' Initialize and Preserve helpers and a few field initializers, nothing here runs logic. Every
' field is a Public module member, so a change made through any code path to obj, objectindex,
' formheader or a GDI handle field is seen everywhere at once. Structures with VBFixedArray fields
' have Nothing in those arrays until Initialize or Preserve runs, so a fresh instance must be
' initialized before its arrays are indexed. Every handle parameter in these declarations is a
' 32-bit Integer, and Declare strings marshal as ANSI.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices

''' <summary>
''' Members of a VB Module are shared and visible across the project without qualification, so names
''' here such as NULL, RECT or Rectangle can be used bare and can collide with same-named members of
''' other imported namespaces.
''' </summary>
Module modDef

    ''' <summary>
    ''' Sets which logical point maps to the viewport origin and returns the previous window origin
    ''' in lpPoint, so a caller can put it back afterwards.
    ''' </summary>
    Public Declare Function SetWindowOrgEx Lib "gdi32" (ByVal hDC As Integer, ByVal nX As Integer, ByVal nY As Integer, ByRef lpPoint As POINTAPI) As Integer
    ''' <summary>
    ''' Converts nCount points in place using the DC's current map mode, origins and extents, so the
    ''' result depends on every SetMapMode, Set*OrgEx and Set*ExtEx call made before it; in MM_TEXT
    ''' with zero origins the points come back unchanged.
    ''' </summary>
    Public Declare Function DPtoLP Lib "gdi32" (ByVal hDC As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
    Public Declare Function LPtoDP Lib "gdi32" (ByVal hDC As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
    ''' <summary>
    ''' The ellipse fits the bounding box X1,Y1 to X2,Y2, outlined with the selected pen and filled
    ''' with the selected brush; with the NULL_BRUSH stock object selected only the outline is
    ''' drawn.
    ''' </summary>
    Public Declare Function Ellipse Lib "gdi32" (ByVal hDC As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
    ''' <summary>
    ''' Only queues a repaint of the rectangle. Because lpRect is declared ByRef, this form cannot
    ''' pass a null rectangle; InvalidateRgn with hRgn set to NULL (0) invalidates the whole client
    ''' area instead.
    ''' </summary>
    Public Declare Function InvalidateRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT, ByVal bErase As Integer) As Integer
    Public Declare Function SetBkColor Lib "gdi32" (ByVal hDC As Integer, ByVal crColor As Integer) As Integer
    ''' <summary>
    ''' A negative first argument asks for that character height and a positive one asks for cell
    ''' height; for 10 pt at 96 DPI the value is -(10*96/72) = -13 after rounding. GDI keeps the
    ''' returned font until DeleteObject is called on it.
    ''' </summary>
    Public Declare Function CreateFont Lib "gdi32" Alias "CreateFontA" (ByVal h As Integer, ByVal w As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal s As Integer, ByVal C As Integer, ByVal op As Integer, ByVal CP As Integer, ByVal q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
    ''' <summary>
    ''' Gives screen coordinates of the whole window, frame and caption included, unlike
    ''' GetClientRect, whose Left and Top are always 0.
    ''' </summary>
    Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' Right and Bottom are exclusive: for the rectangle (0,0,10,10) the point (9,5) is inside and
    ''' (10,5) is not.
    ''' </summary>
    Public Declare Function PtInRect Lib "user32" (ByRef lpRect As RECT, ByRef pt As POINTAPI) As Integer
    ''' <summary>
    ''' Positive amounts grow every side: (10,10,20,20) inflated by 2,2 becomes (8,8,22,22);
    ''' negative amounts shrink it.
    ''' </summary>
    Public Declare Function InflateRect Lib "user32" (ByRef lpRect As RECT, ByVal X As Integer, ByVal Y As Integer) As Integer
    ''' <summary>
    ''' Returns 0 and sets lpDestRect empty when the sources do not overlap; since right and bottom
    ''' are exclusive, (0,0,10,10) and (10,0,20,10) only touch and give 0.
    ''' </summary>
    Public Declare Function IntersectRect Lib "user32" (ByRef lpDestRect As RECT, ByRef lpSrc1Rect As RECT, ByRef lpSrc2Rect As RECT) As Integer
    Public Declare Function CreateRectRgn Lib "gdi32" (ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
    Public Declare Function InvalidateRgn Lib "user32" (ByVal hWnd As Integer, ByVal hRgn As Integer, ByVal bErase As Integer) As Integer
    ''' <summary>
    ''' hDestRgn must already be a region, for example one made by CreateRectRgn; the result is the
    ''' region type, with 0 meaning error. nCombineMode takes the RGN_ codes below.
    ''' </summary>
    Public Declare Function CombineRgn Lib "gdi32" (ByVal hDestRgn As Integer, ByVal hSrcRgn1 As Integer, ByVal hSrcRgn2 As Integer, ByVal nCombineMode As Integer) As Integer
    ''' <summary>
    ''' Reads nCount points starting at lpPoint and fills by the ALTERNATE or WINDING rule given in
    ''' nPolyFillMode.
    ''' </summary>
    Public Declare Function CreatePolygonRgn Lib "gdi32" (ByRef lpPoint As POINTAPI, ByVal nCount As Integer, ByVal nPolyFillMode As Integer) As Integer
    Public Declare Function PtInRegion Lib "gdi32" (ByVal hRgn As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
    ''' <summary>
    ''' Returns the previous alignment flags; later TextOut and ExtTextOut calls read their X,Y
    ''' reference point according to these flags.
    ''' </summary>
    Public Declare Function SetTextAlign Lib "gdi32" (ByVal hDC As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Returns the number of characters copied without the terminator. If nBufferLength is too
    ''' small it returns the size needed including the terminator, so a result at or above
    ''' nBufferLength means the buffer was too short; 0 means failure.
    ''' </summary>
    Public Declare Function GetCurrentDirectory Lib "kernel32" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    ''' <summary>
    ''' Fails while another window holds the clipboard, and each successful call must be matched by
    ''' CloseClipboard before other programs can open it.
    ''' </summary>
    Public Declare Function OpenClipboard Lib "user32" (ByVal hWnd As Integer) As Integer
    Public Declare Function CloseClipboard Lib "user32" () As Integer
    ''' <summary>
    ''' On success the system owns hMem, so that memory must not be passed to GlobalFree afterwards.
    ''' </summary>
    Public Declare Function SetClipboardData Lib "user32" (ByVal wFormat As Integer, ByVal hMem As Integer) As Integer
    ''' <summary>
    ''' Needs an open clipboard; the returned handle belongs to the clipboard and stays valid only
    ''' until it is closed or emptied.
    ''' </summary>
    Public Declare Function GetClipboardData Lib "user32" (ByVal wFormat As Integer) As Integer
    ''' <summary>
    ''' nIndex takes the WHITE_BRUSH to SYSTEM_FIXED_FONT indices below; stock objects need no
    ''' DeleteObject.
    ''' </summary>
    Public Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Width 0 gives a one-pixel pen. For dashed or dotted styles a width above 1 yields a solid
    ''' pen. crColor is &amp;H00BBGGRR, so pure red is &amp;HFF.
    ''' </summary>
    Public Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
    ''' <summary>
    ''' For a monochrome bitmap (one plane, one bit per pixel) each scan line is padded to 16 bits,
    ''' so one Short of PATTERN.p holds one row and an 8-row bitmap reads p(0) to p(7).
    ''' </summary>
    Public Declare Function CreateBitmap Lib "gdi32" (ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nPlanes As Integer, ByVal nBitCount As Integer, ByRef lpBits As PATTERN) As Integer
    ''' <summary>
    ''' Device point = (logical - window origin) * viewport extent / window extent + viewport
    ''' origin; with both extents equal, a window origin of (0,0) and a viewport origin of (8,8),
    ''' logical (0,0) lands on pixel (8,8).
    ''' </summary>
    Public Declare Function SetViewportOrgEx Lib "gdi32" (ByVal hDC As Integer, ByVal nX As Integer, ByVal nY As Integer, ByRef lpPoint As POINTAPI) As Integer
    ''' <summary>
    ''' Returns the previous mode. Choosing one of the fixed modes (MM_TEXT to MM_TWIPS) resets the
    ''' extents to that mode's own scale.
    ''' </summary>
    Public Declare Function SetMapMode Lib "gdi32" (ByVal hDC As Integer, ByVal nMapMode As Integer) As Integer
    ''' <summary>
    ''' Extents take effect only under MM_ISOTROPIC or MM_ANISOTROPIC; a window extent of 1440
    ''' against a viewport extent of 96 makes 15 logical units per pixel.
    ''' </summary>
    Public Declare Function SetViewportExtEx Lib "gdi32" (ByVal hDC As Integer, ByVal nX As Integer, ByVal nY As Integer, ByRef lpSize As SIZE) As Integer
    Public Declare Function SetWindowExtEx Lib "gdi32" (ByVal hDC As Integer, ByVal nX As Integer, ByVal nY As Integer, ByRef lpSize As SIZE) As Integer
    ''' <summary>
    ''' Sets whether text, hatched brushes and styled pens paint their gaps with the background
    ''' colour (OPAQUE) or leave them untouched (TRANSPARENT).
    ''' </summary>
    Public Declare Function SetBkMode Lib "gdi32" (ByVal hDC As Integer, ByVal nBkMode As Integer) As Integer
    ''' <summary>
    ''' Returns the object of the same kind that was selected before. Reselecting that value before
    ''' deleting the new object returns the DC to its earlier state. For a region the call returns a
    ''' region type instead of a handle.
    ''' </summary>
    Public Declare Function SelectObject Lib "gdi32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' The drawn rectangle excludes its right and bottom edges, matching the exclusive RECT
    ''' convention used by PtInRect and IntersectRect.
    ''' </summary>
    Public Declare Function Rectangle Lib "gdi32" (ByVal hDC As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
    ''' <summary>
    ''' MoveToEx sets the current position and LineTo draws from it up to, but not including, the
    ''' end point, which then becomes the new current position.
    ''' </summary>
    Public Declare Function MoveToEx Lib "gdi32" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As POINTAPI) As Integer
    ''' <summary>
    ''' The string is sent as ANSI, so nCount counts bytes: a two-character Shift-JIS string needs
    ''' 4, not Len(s).
    ''' </summary>
    Public Declare Function TextOut Lib "gdi32" Alias "TextOutA" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
    ''' <summary>
    ''' lpRect is used only when wOptions contains ETO_OPAQUE (fill with the background colour) or
    ''' ETO_CLIPPED (clip the text).
    ''' </summary>
    Public Declare Function ExtTextOut Lib "gdi32" Alias "ExtTextOutA" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal wOptions As Integer, ByRef lpRect As RECT, ByVal lpString As String, ByVal nCount As Integer, ByRef lpDx As Integer) As Integer
    Public Declare Function LineTo Lib "gdi32" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
    ''' <summary>
    ''' Returns nonzero when Right &lt;= Left or Bottom &lt;= Top.
    ''' </summary>
    Public Declare Function IsRectEmpty Lib "user32" (ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' lbHatch is read only for BS_HATCHED, and lbColor is ignored for BS_NULL.
    ''' </summary>
    Public Declare Function CreateBrushIndirect Lib "gdi32" (ByRef lpLogBrush As LOGBRUSH) As Integer
    ''' <summary>
    ''' wStyle combines the OF_ flags below. The call returns -1 on failure, with the reason in
    ''' nErrCode of the OFSTRUCT. It handles paths only up to the 128-byte szPathName.
    ''' </summary>
    Public Declare Function OpenFile Lib "kernel32" (ByVal lpFileName As String, ByRef lpReOpenBuff As OFSTRUCT, ByVal wStyle As Integer) As Integer
    ''' <summary>
    ''' Returns 0 on success and the same handle on failure, the reverse of most calls here.
    ''' </summary>
    Public Declare Function GlobalFree Lib "kernel32" (ByVal hMem As Integer) As Integer
    ''' <summary>
    ''' Returns 0 when the handle is not valid or the object is still selected into a DC.
    ''' </summary>
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
    Public Declare Function CreateFontIndirect Lib "gdi32" Alias "CreateFontIndirectA" (ByRef lpLogFont As LOGFONT) As Integer
    Public Declare Function SetTextColor Lib "gdi32" (ByVal hDC As Integer, ByVal crColor As Integer) As Integer
    Public Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer) As Integer
    ''' <summary>
    ''' Counts bytes of the ANSI conversion, which for double-byte text is more than Len.
    ''' </summary>
    Public Declare Function lstrlen Lib "kernel32" Alias "lstrlenA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String) As Integer
    ''' <summary>
    ''' A locale-aware, case-sensitive comparison, not an ordinal one, returning a negative, zero or
    ''' positive value.
    ''' </summary>
    Public Declare Function lstrcmp Lib "kernel32" Alias "lstrcmpA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpString1 As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString2 As String) As Integer
    ''' <summary>
    ''' nIndex takes the device-capability indices below; LOGPIXELSX, for example, returns pixels
    ''' per inch.
    ''' </summary>
    Public Declare Function GetDeviceCaps Lib "gdi32" (ByVal hDC As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function GetClientRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' Returns nDefault when the section or key is missing. Parsing stops at the first non-digit,
    ''' so "12ab" gives 12. A file name without a path is looked up in the Windows directory.
    ''' </summary>
    Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias _
            "GetPrivateProfileIntA" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, _
            ByVal nDefault As Integer, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' lpReturnedString must already be at least nSize characters long, for example Space(255) with
    ''' nSize 255. The result is the count copied without the terminator, and nSize - 1 signals
    ''' truncation.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias _
            "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, _
            ByVal lpDefault As String, _
            ByVal lpReturnedString As String, _
            ByVal nSize As Integer, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Passing Nothing as lpKeyName deletes the whole section and Nothing as lpString deletes the
    ''' key; a missing file is created.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias _
            "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, _
            ByVal lpString As String, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Returns the previous mix mode. Under R2_XORPEN or R2_NOTXORPEN, drawing the same figure
    ''' twice restores the original pixels.
    ''' </summary>
    Public Declare Function SetROP2 Lib "gdi32" (ByVal hDC As Integer, ByVal nDrawMode As Integer) As Integer
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hDC As Integer) As Integer
    Public Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpString1 As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString2 As String) As Integer
    Public Declare Function GetObject_Renamed Lib "gdi32" Alias "GetObjectA" (ByVal hObject As Integer, ByVal nCount As Integer, ByRef lpObject As Long) As Integer

    Public Function lstrcpy(ByRef StringDst As String, ByRef StringSrc As String) As Integer
        StringDst = StringSrc
        Return 1
    End Function

    ''' <summary>
    ''' Fills the metrics for the font currently selected into hDC, in that DC's logical units.
    ''' </summary>
    Public Declare Function GetTextMetrics Lib "gdi32" Alias "GetTextMetricsA" (ByVal hDC As Integer, ByRef lpMetrics As TEXTMETRIC) As Integer
    Public Declare Function ImmGetOpenStatus Lib "imm32.dll" (ByVal hImc As Integer) As Integer
    ''' <summary>
    ''' A nonzero b opens the IME for that context and 0 closes it.
    ''' </summary>
    Public Declare Function ImmSetOpenStatus Lib "imm32.dll" (ByVal hImc As Integer, ByVal b As Integer) As Integer
    ''' <summary>
    ''' Returns 0 when the window has no input context; each nonzero result must be handed back
    ''' through ImmReleaseContext.
    ''' </summary>
    Public Declare Function ImmGetContext Lib "imm32.dll" (ByVal hWnd As Integer) As Integer
    Public Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hWnd As Integer, ByVal hImc As Integer) As Integer


    ''' <summary>
    ''' Flags for OpenFile's wStyle: access in the low bits, sharing in &amp;H10 to &amp;H40,
    ''' actions from &amp;H100 up. They combine with Or, so OF_READ Or OF_SHARE_DENY_NONE is
    ''' &amp;H40.
    ''' </summary>
    Public Const OF_READ As Integer = &H0
    Public Const OF_WRITE As Integer = &H1
    Public Const OF_READWRITE As Integer = &H2
    Public Const OF_SHARE_COMPAT As Integer = &H0
    Public Const OF_SHARE_EXCLUSIVE As Integer = &H10
    Public Const OF_SHARE_DENY_WRITE As Integer = &H20
    Public Const OF_SHARE_DENY_READ As Integer = &H30
    Public Const OF_SHARE_DENY_NONE As Integer = &H40
    Public Const OF_PARSE As Integer = &H100
    Public Const OF_DELETE As Integer = &H200
    Public Const OF_VERIFY As Integer = &H400
    Public Const OF_CANCEL As Integer = &H800
    Public Const OF_CREATE As Integer = &H1000
    Public Const OF_PROMPT As Integer = &H2000
    Public Const OF_EXIST As Integer = &H4000
    Public Const OF_REOPEN As Integer = &H8000


    '-----modFont-declare

    ' === LOGFONT ===
    Public Const LF_FACESIZE As Short = 32
    ''' <summary>
    ''' Font-creation codes for LOGFONT and CreateFont: output and clip precision, quality, pitch,
    ''' charset, weight and family. A pitch and a family are merged with Or, so FIXED_PITCH Or
    ''' FF_MODERN is 49.
    ''' </summary>
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const OUT_STRING_PRECIS As Short = 1
    Public Const OUT_CHARACTER_PRECIS As Short = 2
    Public Const OUT_STROKE_PRECIS As Short = 3
    Public Const OUT_TT_PRECIS As Short = 4
    Public Const OUT_DEVICE_PRECIS As Short = 5
    Public Const OUT_RASTER_PRECIS As Short = 6
    Public Const OUT_TT_ONLY_PRECIS As Short = 7
    Public Const OUT_OUTLINE_PRECIS As Short = 8
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_CHARACTER_PRECIS As Short = 1
    Public Const CLIP_STROKE_PRECIS As Short = 2
    Public Const CLIP_MASK As Integer = &HF
    Public Const CLIP_LH_ANGLES As Short = 16
    Public Const CLIP_TT_ALWAYS As Short = 32
    Public Const CLIP_EMBEDDED As Short = 128
    ''' <summary>
    ''' Option bits for ExtTextOut's wOptions; they may be combined, as in ETO_OPAQUE Or ETO_CLIPPED
    ''' = 6.
    ''' </summary>
    Public Const ETO_GRAYED As Short = 1
    Public Const ETO_OPAQUE As Short = 2
    Public Const ETO_CLIPPED As Short = 4
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DRAFT_QUALITY As Short = 1
    Public Const PROOF_QUALITY As Short = 2
    Public Const DEFAULT_PITCH As Short = 0
    Public Const FIXED_PITCH As Short = 1
    Public Const VARIABLE_PITCH As Short = 2
    Public Const ANSI_CHARSET As Short = 0
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const SYMBOL_CHARSET As Short = 2
    Public Const SHIFTJIS_CHARSET As Short = 128
    Public Const HANGEUL_CHARSET As Short = 129
    Public Const CHINESEBIG5_CHARSET As Short = 136
    Public Const OEM_CHARSET As Short = 255
    ''' <summary>
    ''' Weights run from 100 to 900 in steps of 100; 0 lets the font mapper choose.
    ''' </summary>
    Public Const FW_DONTCARE As Short = 0
    Public Const FW_THIN As Short = 100
    Public Const FW_EXTRALIGHT As Short = 200
    Public Const FW_LIGHT As Short = 300
    Public Const FW_NORMAL As Short = 400
    Public Const FW_MEDIUM As Short = 500
    Public Const FW_SEMIBOLD As Short = 600
    Public Const FW_BOLD As Short = 700
    Public Const FW_EXTRABOLD As Short = 800
    Public Const FW_HEAVY As Short = 900
    Public Const FF_SWISS As Short = 32
    Public Const FF_MODERN As Short = 48
    Public Const FF_SCRIPT As Short = 64
    Public Const FF_DECORATIVE As Short = 80

    '-----end-of-declare

    '-----moduleMain.vb
    Public cutterOption As Byte
    Public appTitle As String
    ''' <summary>
    ''' Dynamic arrays start as Nothing; indexing them or calling UBound on them throws until the
    ''' first ReDim.
    ''' </summary>
    Public obj() As OBJECTDATA
    Public tempObj As OBJECTDATA
    Public objectindex() As OBJINDEX
    Public obj2() As OBJECTDATA2
    Public formheader As FORMFILEHEADER
    Public wformheader As FORMFILEHEADER
    Public bFormEdit As Boolean
    Public bScrollClick As Boolean
    Public formDirectory As String
    Public orgx As Single
    Public orgy As Single
    Public nRecord As Integer
    Public currentRecord As Integer

    ''' <summary>
    ''' Equals the 128-byte marshaled length of OFSTRUCT.szPathName.
    ''' </summary>
    Public Const OFS_MAXPATHNAME As Short = 128

    ''' <summary>
    ''' Equals the top index of DIBHANDLE.hDib after Initialize, so indices 0 to MAXOBJECT cover all
    ''' 255 slots.
    ''' </summary>
    Public Const MAXOBJECT As Short = 254
    Public Const SELECTMODE As Short = 1
    Public Const SelGroup3 As Short = 100
    ''' <summary>
    ''' An Integer 0 usable wherever a null handle is expected, as in InvalidateRgn(hWnd, NULL, 1).
    ''' </summary>
    Public Const NULL As Integer = 0
    ''' <summary>
    ''' Object type codes are multiples of 10, with groups at 100; SelGroup3 carries the same value
    ''' as GROUPOBJECT.
    ''' </summary>
    Public Const LINEOBJECT1 As Short = 10
    Public Const LINEOBJECT2 As Short = 20
    Public Const RECTOBJECT As Short = 30
    Public Const IMAGEOBJECT As Short = 40
    Public Const BARCODEOBJECT As Short = 50
    Public Const TEXTOBJECT As Short = 60
    Public Const GROUPOBJECT As Short = 100
    Public Const CIRCLEOBJECT As Short = 70

    ' Values of mode (the drawing tool), the same codes as the object types.
    Public Const MODE_SELECT As Byte = 1
    ''' <summary>
    ''' A Byte mode compared with a Short type code widens, so a mode of 30 tests equal to
    ''' RECTOBJECT.
    ''' </summary>
    Public Const MODE_LINE1 As Byte = 10
    Public Const MODE_LINE2 As Byte = 20
    Public Const MODE_RECT As Byte = 30
    Public Const MODE_IMAGE As Byte = 40
    Public Const MODE_BARCODE As Byte = 50
    Public Const MODE_TEXT As Byte = 60
    Public Const MODE_CIRCLE As Byte = 70

    ''' <summary>
    ''' PICTUREBOX has the same value as IMAGEOBJECT and MODE_IMAGE, and TEXTBOX the same as
    ''' TEXTOBJECT and MODE_TEXT.
    ''' </summary>
    Public Enum ObjectType As Byte
        PICTUREBOX = 40
        TEXTBOX = 60
    End Enum

    Public Const FORMMARGINE As Short = 8
    ''' <summary>
    ''' TWPERPX below divides this same 14400 by the screen's twips per pixel.
    ''' </summary>
    Public Const PERINCH As Short = 14400
    ''' <summary>
    ''' When this bare file name is passed to the private-profile calls, it is resolved in the
    ''' Windows directory, not the program's directory.
    ''' </summary>
    Public Const INIFILE As String = "D5500fml.ini"
    Public Const FORM_ENV As String = "P400LFRM"
    Public Const COMMON_ENV As String = "COMMON"
    Public Const IMAGE_DIR As String = "ImageFile"
    Public Const MAIN_POS_X As String = "MainLeftPos"
    Public Const MAIN_POS_Y As String = "MainTopPos"
    Public Const MAIN_W As String = "MainWidth"
    Public Const MAIN_H As String = "MainHeight"
    Public Const MAIN_WIN As String = "MainSize"

    '定数は上から保存されている順番に並べてください
    Public Const PREV_POS_X As String = "PreviewLeftPos"
    ''' <summary>
    ''' These names parallel the MAIN_ ones, with a Preview prefix in place of Main.
    ''' </summary>
    Public Const PREV_POS_Y As String = "PreviewTopPos"
    Public Const PREV_W As String = "PreviewWidth"
    Public Const PREV_H As String = "PreviewHeight"
    Public Const PREV_WIN As String = "PreviewSize"
    Public Const Cutter As String = "CutterOption"

    ' Bit-Blt Raster Operation
    Public Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' Ternary raster codes whose high word is the operation's truth table: &amp;HCC in SRCCOPY
    ''' means result = source, and &amp;H00 in BLACKNESS means all zero.
    ''' </summary>
    Public Const SRCPAINT As Integer = &HEE0086
    Public Const SRCAND As Integer = &H8800C6
    Public Const SRCINVERT As Integer = &H660046
    Public Const SRCERASE As Integer = &H440328
    Public Const NOTSRCCOPY As Integer = &H330008
    Public Const NOTSRCERASE As Integer = &H1100A6
    Public Const MERGECOPY As Integer = &HC000CA
    Public Const MERGEPAINT As Integer = &HBB0226
    Public Const PATCOPY As Integer = &HF00021
    Public Const PATPAINT As Integer = &HFB0A09
    Public Const PATINVERT As Integer = &H5A0049
    Public Const DSTINVERT As Integer = &H550009
    Public Const BLACKNESS As Integer = &H42
    Public Const WHITENESS As Integer = &HFF0062

    '-----modDefine.bas


    '-------------------------------
    'pen and brush? 
    '-------------------------------
    Public Const WHITE_BRUSH As Short = 0
    ''' <summary>
    ''' Indices for GetStockObject. NULL_BRUSH and HOLLOW_BRUSH share 5 and name the same object.
    ''' </summary>
    Public Const LTGRAY_BRUSH As Short = 1
    Public Const GRAY_BRUSH As Short = 2
    Public Const DKGRAY_BRUSH As Short = 3
    Public Const BLACK_BRUSH As Short = 4
    Public Const NULL_BRUSH As Short = 5
    Public Const HOLLOW_BRUSH As Short = 5
    Public Const WHITE_PEN As Short = 6
    Public Const BLACK_PEN As Short = 7
    Public Const NULL_PEN As Short = 8
    Public Const OEM_FIXED_FONT As Short = 10
    Public Const ANSI_FIXED_FONT As Short = 11
    Public Const ANSI_VAR_FONT As Short = 12
    Public Const SYSTEM_FONT As Short = 13
    Public Const DEVICE_DEFAULT_FONT As Short = 14
    Public Const DEFAULT_PALETTE As Short = 15
    Public Const SYSTEM_FIXED_FONT As Short = 16
    Public Const STOCK_LAST As Short = 16

    ''' <summary>
    ''' Styles sit in the low nibble (PS_STYLE_MASK); end-cap, join and type bits occupy the higher
    ''' nibbles isolated by the other masks.
    ''' </summary>
    Public Const PS_SOLID As Short = 0
    Public Const PS_DASH As Short = 1
    Public Const PS_DOT As Short = 2
    Public Const PS_DASHDOT As Short = 3
    Public Const PS_DASHDOTDOT As Short = 4
    Public Const PS_NULL As Short = 5
    Public Const PS_INSIDEFRAME As Short = 6
    Public Const PS_USERSTYLE As Short = 7
    Public Const PS_ALTERNATE As Short = 8
    Public Const PS_STYLE_MASK As Integer = &HF
    Public Const PS_ENDCAP_ROUND As Integer = &H0
    Public Const PS_ENDCAP_SQUARE As Integer = &H100
    Public Const PS_ENDCAP_FLAT As Integer = &H200
    Public Const PS_ENDCAP_MASK As Integer = &HF00
    Public Const PS_JOIN_ROUND As Integer = &H0
    Public Const PS_JOIN_BEVEL As Integer = &H1000
    Public Const PS_JOIN_MITER As Integer = &H2000
    Public Const PS_JOIN_MASK As Integer = &HF000
    Public Const PS_COSMETIC As Integer = &H0
    Public Const PS_GEOMETRIC As Integer = &H10000
    Public Const PS_TYPE_MASK As Integer = &HF0000

    ' map mode
    Public Const MM_TEXT As Short = 1
    ''' <summary>
    ''' MM_TEXT is one unit per pixel with y growing downward; MM_LOMETRIC to MM_TWIPS use fixed
    ''' physical units with y growing upward, so MM_LOENGLISH counts 0.01 inch per unit and positive
    ''' y lies above the origin.
    ''' </summary>
    Public Const MM_LOMETRIC As Short = 2
    Public Const MM_HIMETRIC As Short = 3
    Public Const MM_LOENGLISH As Short = 4
    Public Const MM_HIENGLISH As Short = 5
    Public Const MM_TWIPS As Short = 6
    Public Const MM_ISOTROPIC As Short = 7
    Public Const MM_ANISOTROPIC As Short = 8

    ''' <summary>
    ''' Values for SetBkMode.
    ''' </summary>
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2
    Public Const BKMODE_LAST As Short = 2

    ''' <summary>
    ''' Values for LOGBRUSH.lbStyle; BS_NULL and BS_HOLLOW are the same value.
    ''' </summary>
    Public Const BS_SOLID As Short = 0
    Public Const BS_NULL As Short = 1
    Public Const BS_HOLLOW As Short = 1
    Public Const BS_HATCHED As Short = 2
    Public Const BS_PATTERN As Short = 3
    Public Const BS_INDEXED As Short = 4
    Public Const BS_DIBPATTERN As Short = 5
    Public Const BS_DIBPATTERNPT As Short = 6
    Public Const BS_PATTERN8X8 As Short = 7
    Public Const BS_DIBPATTERN8X8 As Short = 8

    ''' <summary>
    ''' Values for LOGBRUSH.lbHatch, read only when lbStyle is BS_HATCHED.
    ''' </summary>
    Public Const HS_HORIZONTAL As Short = 0
    Public Const HS_VERTICAL As Short = 1
    Public Const HS_FDIAGONAL As Short = 2
    Public Const HS_BDIAGONAL As Short = 3
    Public Const HS_CROSS As Short = 4
    Public Const HS_DIAGCROSS As Short = 5
    Public Const HS_FDIAGONAL1 As Short = 6
    Public Const HS_BDIAGONAL1 As Short = 7
    Public Const HS_SOLID As Short = 8
    Public Const HS_DENSE1 As Short = 9
    Public Const HS_DENSE2 As Short = 10
    Public Const HS_DENSE3 As Short = 11
    Public Const HS_DENSE4 As Short = 12
    Public Const HS_DENSE5 As Short = 13
    Public Const HS_DENSE6 As Short = 14
    Public Const HS_DENSE7 As Short = 15
    Public Const HS_DENSE8 As Short = 16
    Public Const HS_NOSHADE As Short = 17
    Public Const HS_HALFTONE As Short = 18
    Public Const HS_SOLIDCLR As Short = 19
    Public Const HS_DITHEREDCLR As Short = 20
    Public Const HS_SOLIDTEXTCLR As Short = 21
    Public Const HS_DITHEREDTEXTCLR As Short = 22
    Public Const HS_SOLIDBKCLR As Short = 23
    Public Const HS_DITHEREDBKCLR As Short = 24
    Public Const HS_API_MAX As Short = 25

    ' GetDeviceCap()
    Public Const DRIVERVERSION As Short = 0
    ''' <summary>
    ''' Indices for GetDeviceCaps. HorzSize and VertSize are in millimetres and HorzRes and VertRes
    ''' in pixels, so HorzRes / HorzSize * 25.4 estimates pixels per inch.
    ''' </summary>
    Public Const TECHNOLOGY As Short = 2
    Public Const HorzSize As Short = 4
    Public Const VertSize As Short = 6
    Public Const HorzRes As Short = 8
    Public Const VertRes As Short = 10
    Public Const BITSPIXEL As Short = 12
    Public Const PLANES As Short = 14
    Public Const NUMBRUSHES As Short = 16
    Public Const NUMPENS As Short = 18
    Public Const NUMMARKERS As Short = 20
    Public Const NUMFONTS As Short = 22
    Public Const NUMCOLORS As Short = 24
    Public Const PDEVICESIZE As Short = 26
    Public Const CURVECAPS As Short = 28
    Public Const LINECAPS As Short = 30
    Public Const POLYGONALCAPS As Short = 32
    Public Const TEXTCAPS As Short = 34
    Public Const CLIPCAPS As Short = 36
    Public Const RASTERCAPS As Short = 38
    Public Const ASPECTX As Short = 40
    Public Const ASPECTY As Short = 42
    Public Const ASPECTXY As Short = 44
    Public Const LOGPIXELSX As Short = 88
    Public Const LOGPIXELSY As Short = 90
    Public Const SIZEPALETTE As Short = 104
    Public Const NUMRESERVED As Short = 106
    Public Const COLORRES As Short = 108

    ' ROP2 code
    Public Const R2_BLACK As Short = 1
    ''' <summary>
    ''' Mix modes for SetROP2 run from 1 to 16; R2_COPYPEN (13) draws in the plain pen colour.
    ''' </summary>
    Public Const R2_NOTMERGEPEN As Short = 2
    Public Const R2_MASKNOTPEN As Short = 3
    Public Const R2_NOTCOPYPEN As Short = 4
    Public Const R2_MASKPENNOT As Short = 5
    Public Const R2_NOT As Short = 6
    Public Const R2_XORPEN As Short = 7
    Public Const R2_NOTMASKPEN As Short = 8
    Public Const R2_MASKPEN As Short = 9
    Public Const R2_NOTXORPEN As Short = 10
    Public Const R2_NOP As Short = 11
    Public Const R2_MERGENOTPEN As Short = 12
    Public Const R2_COPYPEN As Short = 13
    Public Const R2_MERGEPENNOT As Short = 14
    Public Const R2_MERGEPEN As Short = 15
    Public Const R2_WHITE As Short = 16
    Public Const R2_LAST As Short = 16

    ''' <summary>
    ''' Modes for CombineRgn: RGN_DIFF keeps the part of the first source not in the second, and
    ''' RGN_COPY copies the first source and ignores the second.
    ''' </summary>
    Public Const RGN_AND As Short = 1
    Public Const RGN_OR As Short = 2
    Public Const RGN_XOR As Short = 3
    Public Const RGN_DIFF As Short = 4
    Public Const RGN_COPY As Short = 5
    Public Const RGN_MIN As Short = 1
    Public Const RGN_MAX As Short = 5

    ''' <summary>
    ''' Fill rules for CreatePolygonRgn: ALTERNATE fills between odd and even edge crossings, and
    ''' WINDING fills wherever the winding number is nonzero.
    ''' </summary>
    Public Const ALTERNATE As Short = 1
    Public Const WINDING As Short = 2
    Public Const POLYFILL_LAST As Short = 2

    Public Const RATIO As Short = 2

    Public sTate As String
    Public fTate As Short
    Public fLogFile As Short
    Public FormFile() As String
    Public FormFileIndex As Short
    Public CurrentFormFile As String
    Public SaveImgFilename As String
    Public dimg() As Byte

    Public nVariableField As Short

    Public pbarHeight As Integer
    Public ptoolbarheight As Integer
    Public pstatusbarheight As Integer
    Public pmbMenubarheight As Integer
    Public giPreYscrPos As Integer
    Public giPreXscrPos As Integer
    Public ObjCopyCnt As Integer
    Public ObjCopyBarcodeCnt As Integer
    Public ObjCopyVFieldCnt As Integer

    '-----moduleDraw.bas
    Public hMsgFont As Integer
    ''' <summary>
    ''' GDI handles kept as Integer; each is 0 until some code assigns it.
    ''' </summary>
    Public hBlackPen As Integer
    Public hBlackDotPen As Integer
    Public hGrayPen As Integer
    Public hDotPen As Integer
    Public hMarginePen As Integer
    Public hGridLinePen As Integer
    Public hNullBrush As Integer
    Public hBlackBrush As Integer
    Public hWhiteBrush As Integer

    ''' <summary>
    ''' VB array bounds are upper bounds, so this has two pens, 0 and 1; pattenBitmap holds 5 and
    ''' colorTable 129 (0 to 128).
    ''' </summary>
    Public hBarcodeFramePen(1) As Integer
    Public hTextFramePen(1) As Integer
    Public pattenBitmap(4) As Integer
    Public colorTable(128) As Integer
    ''' <summary>
    ''' New on a Structure does not call Initialize, so dh.hDib stays Nothing until dh.Initialize()
    ''' runs.
    ''' </summary>
    Public dh As New DIBHANDLE

    ' for font card
    Public fCard(4) As FONTCARD

    Public groupMinRect As RECT
    Public bFormModify As Boolean
    Public dispmode As Byte
    ''' <summary>
    ''' dispmode is a Byte and starts at 0, which is not EXPAND_DISP.
    ''' </summary>
    Public Const EXPAND_DISP As Byte = 1
    Public bRightButtonClick As Boolean

    Public gridType As Byte
    Public bEnglish As Boolean

    Public logOrgX As Single
    Public logOrgY As Single
    Public DpiX As Integer
    Public DpiY As Integer
    Public gridUnitX As Integer
    Public gridUnitY As Integer
    Public nDim As Short
    Public nImage As Short

    Public SelectOfeOutPrinter As String

    ''' <summary>
    ''' Computed once, when the module is first initialized, and equal to ten times the screen DPI:
    ''' at 96 DPI TwipsPerPixelX is 15 and 14400 / 15 = 960; at 120 DPI it is 12, giving 1200.
    ''' CShort rounds any fraction.
    ''' </summary>
    Public TWPERPX As Short = CShort(14400 / VB6.TwipsPerPixelX())

    Public CustomColors As Integer() = Nothing
    ''' <summary>
    ''' ArrayList stores Object, so adding a structure boxes a copy; later changes to the original
    ''' do not reach the stored element, and reading it back needs a cast.
    ''' </summary>
    Public ObjindexCopyTbl As New ArrayList
    Public ObjCopyTbl As New ArrayList

    ''' <summary>
    ''' fi.reserve stays Nothing until fi.Initialize(); PrintStart receives fi by reference.
    ''' </summary>
    Public fi As FORMATINFO_760

    Public Declare Function GetBarcodeHeight Lib "LDN550BR.DLL" (ByRef lpBARCODEINFO As BARCODEINFO, ByVal Height As Short, ByVal lpString As String) As Integer
    ''' <summary>
    ''' BARCODEINFO goes by reference, so the library works on the caller's own structure.
    ''' </summary>
    Public Declare Function GetBarcodeWidth Lib "LDN550BR.DLL" (ByVal lpString As String, ByRef lpBARCODEINFO As BARCODEINFO, ByVal n As Short, ByVal mode As Short) As Integer
    ''' <summary>
    ''' Position and height are Short, so values above 32767 throw on conversion before the call.
    ''' </summary>
    Public Declare Function BarcodePrintCA Lib "LDN550BR.DLL" (ByVal hDC As Integer, ByVal X As Short, ByVal Y As Short, ByVal h As Short, ByRef lpBARCODEINFO As BARCODEINFO, ByVal lpS As String, ByVal Dpi As Short, ByRef lpRect As RECT, ByVal windowsFont As Byte, ByVal leftCharPitch As Short, ByVal rightCharPitch As Short) As Integer


    'CFT-API
    Public Declare Function CreateDibPalette Lib "CFTAPIMG.DLL" (ByVal hDib As Integer) As Integer
    Public Declare Function OpenDIB Lib "CFTAPIMG.DLL" (<MarshalAs(UnmanagedType.LPStr)> ByVal szFile As String, ByVal Rotate As Byte) As Integer
    Public Declare Function BitmapFromDib Lib "CFTAPIMG.DLL" (ByVal hDib As Integer) As Integer
    Public Declare Function DrawBitmap Lib "CFTAPIMG.DLL" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal hbm As Integer, ByVal hpal As Integer, ByVal rop As Integer) As Integer
    Public Declare Function DrawDIB Lib "CFTAPIMG.DLL" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal hDib As Integer, ByVal rop As Integer) As Integer
    ''' <summary>
    ''' dh.Initialize() gives hDib the 255 elements that its SizeConst:=255 layout describes.
    ''' </summary>
    Public Declare Function DibAddFile Lib "CFTAPIMG.DLL" (<MarshalAs(UnmanagedType.LPStr)> ByVal filename As String, ByRef lpDibHandle As DIBHANDLE) As Integer
    Public Declare Function ReadDibFile Lib "CFTAPIMG.DLL" (<MarshalAs(UnmanagedType.LPStr)> ByVal filename As String, ByRef lpDibHandle As DIBHANDLE, ByVal pos As Integer) As Integer
    Public Declare Function GetDibInfo Lib "CFTAPIMG.DLL" (ByVal hDib As Integer, ByRef lpbi As BITMAPINFOHEADER) As Integer

    '  textprint
    Public Declare Function TextPlace Lib "CFTAPPRN.dll" (ByVal hDC As Integer, ByRef r As RECT, <MarshalAs(UnmanagedType.LPStr)> ByVal s As String, ByVal windowsFont As Byte, ByVal leftCharPitch As Integer, ByVal rightCharPitch As Integer, ByVal textPos As Byte, ByVal fontEscapement As Byte, ByVal fontOrientation As Byte, ByVal linePitch As Integer) As Integer
    ''' <summary>
    ''' Same signature as TextPlace, but s uses the Declare default marshaling, which for Declare is
    ''' also ANSI.
    ''' </summary>
    Public Declare Function TextPlaceX Lib "CFTAPPRN.dll" (ByVal hDC As Integer, ByRef r As RECT, ByVal s As String, ByVal windowsFont As Byte, ByVal leftCharPitch As Integer, ByVal rightCharPitch As Integer, ByVal textPos As Byte, ByVal fontEscapement As Byte, ByVal fontOrientation As Byte, ByVal linePitch As Integer) As Integer
    Public Declare Function ConvAToK Lib "CFTAPPRN.dll" (ByVal s As String, ByVal d As String, ByVal flg As Short) As Integer

    Public Declare Function PrintStart Lib "D5500PRN.dll" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpPrinterName As String, ByVal lpJobName As String, ByRef lpFormInfo As FORMATINFO_760) As Integer
    '------------
    Public Declare Function PrintEnd Lib "D5500PRN.dll" (ByVal shdc As Integer) As Short


    ' === OFSTRUCT ===
    Public Structure OFSTRUCT
        ''' <summary>
        ''' OpenFile writes into this structure: nErrCode holds the error code and szPathName the
        ''' full path.
        ''' </summary>
        Public cBytes As Byte
        Public fFixedDisk As Byte
        Public nErrCode As Short
        Public Reserved1 As Short
        Public Reserved2 As Short
        <VBFixedArray(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public szPathName() As Byte
        Public Sub Initialize()
            ' ReDim takes an upper bound, so this makes 129 elements, 0 to 128.
            ReDim szPathName(128)
        End Sub
    End Structure

    ''' <summary>
    ''' A record layout whose field order and types fix the bytes written by VB file I/O, so
    ''' reordering or retyping a field changes the file format. ID is padded or cut to 10
    ''' characters.
    ''' </summary>
    Public Structure FORMFILEHEADER
        <VBFixedString(10), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=10)> Public ID As String
        Public PaperType As Byte
        Public paperWidth As Short
        Public paperHeight As Short
        Public paperGap As Short
        Public labelLayout As Byte
        Public nHorzSheet As Byte
        Public OverlayMode As Byte
        Public optCutter As Short
        Public numCut As Short
        Public leftGap As Short
        Public rightGap As Short
        Public nObject As Short
        Public horzAdjust As Short
        Public vertAdjust As Short
        Public printOrientation As Short
        Public paperRotation As Short
        Public offset1 As Integer
        ''' <summary>
        ''' An upper bound of 4 gives five Shorts.
        ''' </summary>
        <VBFixedArray(4)> Public reserve() As Short
        Public Sub Initialize()
            ReDim reserve(4)
        End Sub
    End Structure

    ''' <summary>
    ''' An index entry of Byte fields plus 5 reserve Shorts and 9 RECTs in mark; the arrays exist
    ''' only after Initialize or Preserve.
    ''' </summary>
    Public Structure OBJINDEX
        Public objtype As Byte
        Public fieldType As Byte
        Public objno As Byte
        Public GrpNo As Byte
        Public locked As Byte
        <VBFixedArray(4)> Public reserve() As Short
        <VBFixedArray(8)> Public mark() As RECT
        Public Sub Initialize()
            ReDim reserve(4)
            ReDim mark(8)
        End Sub
        ''' <summary>
        ''' Unlike Initialize, this keeps the existing reserve values and marks and only ensures
        ''' their upper bounds. On arrays that are Nothing it simply allocates them.
        ''' </summary>
        Public Sub [Preserve]()
            ' Longer arrays are cut down to 5 and 9 elements, dropping the values beyond them.
            ReDim Preserve reserve(4)
            ReDim Preserve mark(8)
        End Sub
    End Structure

    ''' <summary>
    ''' Holds one object's text, geometry, pen, brush, barcode, image and font settings; s is fixed
    ''' at 1008 characters, fieldName at 20 and windowsFontFaceName at 32.
    ''' </summary>
    Public Structure OBJECTDATA
        <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Public fieldName As String
        Public fieldNumber As Short
        Public referenceField As Short
        Public r As RECT
        <VBFixedString(1008), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1008)> Public s As String
        Public roundRectMode As Byte
        Public penWidth As Integer
        Public penColor As Byte
        Public brushStyle As Byte
        Public brushColor As Byte
        Public barcodeDirection As Byte
        Public barcodeType As Byte
        Public checkDigit As Byte
        Public narrowBarSize As Integer
        Public barcodeHeight As Integer
        Public narrowPerWide As Byte
        Public charPrint As Byte
        Public imageDirection As Byte
        Public imageCentering As Byte
        Public imageUpdate As Byte
        Public windowsFont As Byte
        Public internationalChar As Byte
        Public leftCharPitch As Integer
        Public rightCharPitch As Integer
        Public textPos As Byte
        Public usedBackColor As Byte
        Public fontEscapement As Byte
        Public fontOrientation As Byte
        Public fontType As Byte
        Public deviceFontColor As Byte
        Public deviceFontBackColor As Byte
        Public deviceFontSize As Byte
        Public deviceFontNumber As Byte
        Public windowsFontHeight As Integer
        Public windowsFontColor As Integer
        Public windowsFontBackColor As Integer
        Public windowsFontCharSet As Byte
        Public windowsFontPitchAndFamily As Byte
        <VBFixedString(32), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public windowsFontFaceName As String
        Public nconv As Short
        Public textVertCentering As Short
        Public linePitch As Short
        Public fontBaseSize As Short
        Public checkPrint As Short
        Public startCodeSet As Short
        <VBFixedArray(2)> Public reserve() As Short
        Public barHeight As Integer
        Public barcodewidth As Integer
        Public deviceFontHeight As Integer
        Public bmw As Integer
        Public bmh As Integer
        ''' <summary>
        ''' Raw GDI or DIB handle values, meaningful only inside the process that created them.
        ''' </summary>
        Public hfont As Integer
        Public hpen As Integer
        Public hbrush As Integer
        Public hDib As Integer
        Public Sub Initialize()
            ReDim reserve(2)
        End Sub
        Public Sub [Preserve]()
            ReDim Preserve reserve(2)
        End Sub
    End Structure

    ''' <summary>
    ''' The same fields as OBJECTDATA, but the strings are Char arrays and s is only 128 long.
    ''' Initialize allocates only reserve, so fieldName, s and windowsFontFaceName stay Nothing
    ''' until assigned.
    ''' </summary>
    Public Structure OBJECTDATA2
        <VBFixedString(20), MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Public fieldName() As Char
        Public fieldNumber As Short
        Public referenceField As Short
        Public r As RECT
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public s() As Char
        Public roundRectMode As Byte
        Public penWidth As Integer
        Public penColor As Byte
        Public brushStyle As Byte
        Public brushColor As Byte
        Public barcodeDirection As Byte
        Public barcodeType As Byte
        Public checkDigit As Byte
        Public narrowBarSize As Integer
        Public barcodeHeight As Integer
        Public narrowPerWide As Byte
        Public charPrint As Byte
        Public imageDirection As Byte
        Public imageCentering As Byte
        Public imageUpdate As Byte
        Public windowsFont As Byte
        Public internationalChar As Byte
        Public leftCharPitch As Integer
        Public rightCharPitch As Integer
        Public textPos As Byte
        Public usedBackColor As Byte
        Public fontEscapement As Byte
        Public fontOrientation As Byte
        Public fontType As Byte
        Public deviceFontColor As Byte
        Public deviceFontBackColor As Byte
        Public deviceFontSize As Byte
        Public deviceFontNumber As Byte
        Public windowsFontHeight As Integer
        Public windowsFontColor As Integer
        Public windowsFontBackColor As Integer
        Public windowsFontCharSet As Byte
        Public windowsFontPitchAndFamily As Byte
        <VBFixedString(32), MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public windowsFontFaceName() As Char
        Public nconv As Short
        Public textVertCentering As Short
        Public linePitch As Short
        Public fontBaseSize As Short
        Public checkPrint As Short
        Public startCodeSet As Short
        <VBFixedArray(2)> Public reserve() As Short
        Public barHeight As Integer
        Public barcodewidth As Integer
        Public deviceFontHeight As Integer
        Public bmw As Integer
        Public bmh As Integer
        Public hfont As Integer
        Public hpen As Integer
        Public hbrush As Integer
        Public hDib As Integer
        Public Sub Initialize()
            ReDim reserve(2)
        End Sub
    End Structure

    Public Structure PATTERN
        ''' <summary>
        ''' An upper bound of 8 gives nine Shorts, matching SizeConst:=9.
        ''' </summary>
        <VBFixedArray(8), MarshalAs(UnmanagedType.ByValArray, SizeConst:=9)> Public p() As Short
        Public Sub Initialize()
            ReDim p(8)
        End Sub
    End Structure

    Public Structure DIBHANDLE
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=255)> Public hDib() As Integer
        Public Sub Initialize()
            ReDim hDib(254)
        End Sub
    End Structure

    ''' <summary>
    ''' A differently laid-out object record: it adds roundRectSize, WindowsPenColor,
    ''' WindowsBrushColor and textLayout, keeps Integer reserves, and has no fieldName,
    ''' referenceField or handle fields.
    ''' </summary>
    Public Structure OBJECTDATA_640
        Public fieldNumber As Short
        Public r As RECT
        <VBFixedString(1008), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1008)> Public s As String
        Public roundRectMode As Byte
        Public roundRectSize As Short
        Public penWidth As Integer
        Public penColor As Byte
        Public WindowsPenColor As Integer
        Public brushStyle As Byte
        Public brushColor As Byte
        Public WindowsBrushColor As Integer
        Public barcodeDirection As Byte
        Public barcodeType As Byte
        Public checkDigit As Byte
        Public narrowBarSize As Integer
        Public barcodeHeight As Integer
        Public narrowPerWide As Byte
        Public charPrint As Byte
        Public checkPrint As Short
        Public imageDirection As Byte
        Public leftCharPitch As Integer
        Public rightCharPitch As Integer
        Public textPos As Byte
        Public usedBackColor As Byte
        Public fontEscapement As Byte
        Public fontOrientation As Byte
        Public fontType As Byte
        Public windowsFontHeight As Integer
        Public windowsFontColor As Integer
        Public windowsFontBackColor As Integer
        Public windowsFontCharSet As Byte
        Public windowsFontPitchAndFamily As Byte
        <VBFixedString(32), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public windowsFontFaceName As String
        Public nconv As Short
        Public textVertCentering As Short
        Public linePitch As Short
        Public textLayout As Short
        Public startCodeSet As Short
        Public reserve1 As Short
        <VBFixedArray(3)> Public reserve() As Integer
        Public Sub Initialize()
            ReDim reserve(3)
        End Sub
    End Structure

    ''' <summary>
    ''' Passed by reference to PrintStart. OverlayFile is a fixed 128-character field and reserve
    ''' holds four Integers once Initialize runs.
    ''' </summary>
    Public Structure FORMATINFO_760
        Public cpsMedia As Short
        Public cpsMGLength As Short
        Public cpsWidth As Short
        Public cpsLength As Short
        Public cpsTop As Short
        Public cpsBottom As Short
        Public cpsLeft As Short
        Public cpsRight As Short
        Public cpsMountLeft As Short
        Public cpsMountRight As Short
        Public Orientation As Short
        Public Rotate As Short
        Public OverlayMode As Short
        Public FormOverlay As Short
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public OverlayFile As String
        Public Cutter As Short
        Public CutterInterval As Short
        <VBFixedArray(3), MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public reserve() As Integer
        Public Sub Initialize()
            ReDim reserve(3)
        End Sub
    End Structure

    ' barcode type
    Public Structure BARCODEINFO
        ''' <summary>
        ''' The b-prefixed fields are 4-byte Integers, while the other fields are Short or Byte.
        ''' </summary>
        Public barType As Short
        Public magnification As Short
        Public NarrowbarWidth As Short
        Public WidePerNarrow As Short
        Public GapPerNarrow As Short
        Public QuietZone As Short
        Public bPrnDir As Integer
        Public bCheck As Integer
        Public bCharPrint As Integer
        Public bCheckPrint As Integer
        Public bBbarPrint As Integer
        Public StartChar As Short
        Public StopChar As Short
        Public BarWidthAdj As Short
        Public CharPos As Byte
        Public specialChar As Byte
        Public errorPercentage As Short
    End Structure

    Public Structure BITMAP
        ''' <summary>
        ''' GetObject fills this for a bitmap handle; bmWidthBytes is always even because rows are
        ''' word-aligned.
        ''' </summary>
        Public bmType As Integer
        Public bmWidth As Integer
        Public bmHeight As Integer
        Public bmWidthBytes As Integer
        Public bmPlanes As Short
        Public bmBitsPixel As Short
        Public bmBits As Integer
    End Structure

    Public Structure BITMAPINFOHEADER
        Public biSize As Integer
        Public biWidth As Integer
        ''' <summary>
        ''' A positive biHeight means the rows are stored bottom-up and a negative one means
        ''' top-down; biSize must hold 40, the size of this header.
        ''' </summary>
        Public biHeight As Integer
        Public biPlanes As Short
        Public biBitCount As Short
        Public biCompression As Integer
        Public biSizeImage As Integer
        Public biXPelsPerMeter As Integer
        Public biYPelsPerMeter As Integer
        Public biClrUsed As Integer
        Public biClrImportant As Integer
    End Structure

    Public Structure FONTCARD
        ''' <summary>
        ''' Has no Initialize, so both Char arrays are Nothing until assigned, including in each of
        ''' the five fCard entries.
        ''' </summary>
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public font() As Char
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public displayfont() As Char
        Public fSize As Short
    End Structure

    Public Structure FORMFILEHEADER_640
        ''' <summary>
        ''' A header of only the 10-character ID and an object count, in place of FORMFILEHEADER's
        ''' full paper and cutter fields.
        ''' </summary>
        <VBFixedString(10), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=10)> Public ID As String
        Public nObject As Short
    End Structure

    Public Structure LOGBRUSH
        ''' <summary>
        ''' Input to CreateBrushIndirect; which fields count depends on lbStyle.
        ''' </summary>
        Public lbStyle As Integer
        Public lbColor As Integer
        Public lbHatch As Integer
    End Structure

    Public Structure LOGFONT
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        ''' <summary>
        ''' LF_FACESIZE is 32 including the terminator, so at most 31 characters of face name reach
        ''' GDI.
        ''' </summary>
        <VBFixedString(32), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public lfFaceName As String
    End Structure

    Public Structure OBJINDEX_640
        ''' <summary>
        ''' Fieldnumber and type as Shorts plus one Integer reserve, with no marks or group number.
        ''' </summary>
        Public fieldNumber As Short
        Public objtype As Short
        Public reserve As Integer
    End Structure

    Public Structure POINTAPI
        Public X As Integer
        Public Y As Integer
    End Structure

    Public Structure PRINTER_INFO_2
        ''' <summary>
        ''' Laid out like the Win32 PRINTER_INFO_2; no declaration in this module takes it.
        ''' </summary>
        Public pServerName As String
        Public pPrinterName As String
        Public pShareName As String
        Public pPortName As String
        Public pDriverName As String
        Public pComment As String
        Public pLocation As String
        Public pDevMode As IntPtr
        Public pSepFile As String
        Public pPrintProcessor As String
        Public pDatatype As String
        Public pParameters As String
        Public pSecurityDescriptor As IntPtr
        Public Attributes As UInteger
        Public Priority As UInteger
        Public DefaultPriority As UInteger
        Public StartTime As UInteger
        Public UntilTime As UInteger
        Public Status As UInteger
        Public cJobs As UInteger
        Public AveragePPM As UInteger
    End Structure

    Public Structure RECT
        ''' <summary>
        ''' Right and Bottom are exclusive in the GDI and user32 calls above.
        ''' </summary>
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Structure SIZE
        Public cx As Integer
        Public cy As Integer
    End Structure

    'textmetric
    Public Structure TEXTMETRIC
        ''' <summary>
        ''' The ANSI layout, so the character fields are single Bytes.
        ''' </summary>
        Public tmHeight As Integer
        Public tmAscent As Integer
        Public tmDescent As Integer
        Public tmInternalLeading As Integer
        Public tmExternalLeading As Integer
        Public tmAveCharWidth As Integer
        Public tmMaxCharWidth As Integer
        Public tmWeight As Integer
        Public tmOverhang As Integer
        Public tmDigitizedAspectX As Integer
        Public tmDigitizedAspectY As Integer
        Public tmFirstChar As Byte
        Public tmLastChar As Byte
        Public tmDefaultChar As Byte
        Public tmBreakChar As Byte
        Public tmItalic As Byte
        Public tmUnderlined As Byte
        Public tmStruckOut As Byte
        Public tmPitchAndFamily As Byte
        Public tmCharSet As Byte
    End Structure

End Module
