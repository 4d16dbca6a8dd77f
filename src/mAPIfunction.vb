'***********************************************************************************************
'Modul mAPIfunction.BAS
Option Strict Off
Option Explicit On


''' <summary>
''' Exposes GDI and user32 calls to the rest of the program. Some are direct Declare imports and
''' others are thin wrappers that pass their arguments unchanged to the same-named member of W32 and
''' return its result. The constants and structures here are the flag values and record layouts
''' those calls expect.
''' </summary>
Module mAPIfunction
	
	''' <summary>
	''' CombineRgn writes into an existing destination region, so hDestRgn must already exist, for
	''' example from CreateRectRgn. SelectClipRgn copies the region into the DC, so the caller still
	''' owns hRgn and may delete it afterwards.
	''' </summary>
	Public Declare Function CreateRectRgn Lib "gdi32" (ByVal nLefRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer) As Integer
	Public Declare Function SelectClipRgn Lib "gdi32" (ByVal hDC As Integer, ByVal hRgn As Integer) As Integer
	Public Declare Function ExcludeClipRect Lib "gdi32" (ByVal hDC As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
	Public Declare Function CombineRgn Lib "gdi32" (ByVal hDestRgn As Integer, ByVal hSrcRgn1 As Integer, ByVal hSrcRgn2 As Integer, ByVal nCombineMode As Integer) As Integer
	''' <summary>
	''' The CreatePolygonRgn function further down takes a POINTAPI array, and VB picks between that
	''' function and this Declare by argument type.
	''' </summary>
	Public Declare Function CreatePolygonRgn Lib "gdi32" (ByRef lppt As Point, ByVal cPoints As Integer, ByVal fnPolyFillMode As Integer) As Integer
	Public Declare Function FillRgn Lib "gdi32" (ByVal hdc As Integer, ByVal hRgn As Integer, ByVal hBrush As Integer) As Integer
	
	''' <summary>
	''' Colors are COLORREF values laid out as &amp;H00BBGGRR, so pure red is &amp;HFF and pure blue
	''' is &amp;HFF0000.
	''' </summary>
	Public Function CreatePen(ByVal fnPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
		Return W32.CreatePen(fnPenStyle, nWidth, crColor)
	End Function
	''' <summary>
	''' Objects from CreatePen, CreateSolidBrush, CreateFont and the region calls must be released
	''' here. They must not be deleted while still selected into a DC.
	''' </summary>
	Public Function DeleteObject(ByVal hObject As Integer) As Integer
		Return W32.DeleteObject(hObject)
	End Function
	Public Function CreateFont(ByVal h As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal C As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByRef F As String) As Integer
		Return W32.CreateFont(h, W, E, O, p4, i, u, S, C, OP, CP, Q, PAF, F)
	End Function
	''' <summary>
	''' Returns the object previously selected in the DC. Reselect it before deleting the new object
	''' so that object is no longer in use.
	''' </summary>
	Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
		Return W32.SelectObject(hdc, hObject)
	End Function
	Public Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByRef lpString As String, ByVal nCount As Integer) As Integer
		Return W32.TextOut(hdc, x, y, lpString, nCount)
	End Function
	
	''' <summary>
	''' Stretch modes control how StretchBlt drops or blends pixels when scaling. STRETCH_HALFTONE
	''' averages source pixels.
	''' </summary>
	Public Const STRETCH_DELETESCANS As Integer = 3
	Public Const STRETCH_HALFTONE As Integer = 4
	
	Function SetTextColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
		Return W32.SetTextColor(hdc, crColor)
	End Function
	
	Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
		Return W32.CreateSolidBrush(crColor)
	End Function
	
	''' <summary>
	''' Values for the iUsage argument of CreateDIBSection. DIB_RGB_COLORS means the bmiColors table
	''' holds literal RGBQUAD colors.
	''' </summary>
	Public Const DIB_PAL_COLORS As Integer = 1
	Public Const DIB_RGB_COLORS As Integer = 0
	
	
	
	Structure BITMAPINFO
		Dim bmiHeader As BITMAPINFOHEADER
		''' <summary>
		''' Marshals inline as exactly 256 entries. Initialize allocates indices 0 to 255 to match,
		''' and it must run before the structure is passed, because a new structure holds no array.
		''' </summary>
		<VBFixedArray(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=256)> Public bmiColors() As RGBQUAD
		Public Sub Initialize()
			ReDim bmiColors(255)
		End Sub
	End Structure
	
	
	
	''' <summary>
	''' Field order and widths follow the Win32 header: nine Integers (36 bytes) plus two Shorts (4
	''' bytes). That is why the caller must set biSize to 40.
	''' </summary>
	Structure BITMAPINFOHEADER
		Dim biSize As Integer
		Dim biWidth As Integer
		Dim biHeight As Integer
		Dim biPlanes As Short
		Dim biBitCount As Short
		Dim biCompression As Integer
		Dim biSizeImage As Integer
		Dim biXPelsPerMeter As Integer
		Dim biYPelsPerMeter As Integer
		Dim biClrUsed As Integer
		Dim biClrImportant As Integer
	End Structure
	
	
	
	
	
	''' <summary>
	''' Byte order is blue, green, red, reserved, which is the order of a DIB color table entry.
	''' </summary>
	Structure RGBQUAD
		Dim rgbBlue As Byte
		Dim rgbGreen As Byte
		Dim rgbRed As Byte
		Dim rgbReserved As Byte
	End Structure
	
	''' <summary>
	''' On success, ppvBits receives the address of the section's pixel memory, which stays valid
	''' until the bitmap is deleted.
	''' </summary>
	Public Function CreateDIBSection(ByVal hdc As IntPtr, ByRef pbmi As BITMAPINFO, ByVal iUsage As Integer, ByRef ppvBits As Integer, ByVal hSection As Integer, ByVal dwOffset As Integer) As Integer
		Return W32.CreateDIBSection(hdc, pbmi, iUsage, ppvBits, hSection, dwOffset)
	End Function
	
	''' <summary>
	''' Raster operation codes for the dwRop argument. SRCCOPY copies the source, WHITENESS fills
	''' white, and PATCOPY paints with the brush selected in the DC.
	''' </summary>
	Public Const SRCCOPY As Integer = &HCC0020
	Public Const WHITENESS As Integer = &HFF0062
	Public Const PATCOPY As Integer = &HF00021
	
	Public Function PatBlt(ByVal hdc As Integer, ByVal nXLeft As Integer, ByVal nYLeft As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal dwRop As Integer) As Integer
		Return W32.PatBlt(hdc, nXLeft, nYLeft, nWidth, nHeight, dwRop)
	End Function
	Public Function BitBlt(ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
		Return W32.BitBlt(hDestDC, x, y, nWidth, nHeight, hSrcDC, xSrc, ySrc, dwRop)
	End Function
	Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
	''' <summary>
	''' The memory DC returned here must be released with DeleteDC, not DeleteObject.
	''' </summary>
	Public Function CreateCompatibleDC(ByVal hdc As Integer) As Integer
		Return W32.CreateCompatibleDC(hdc)
	End Function
	Public Function DeleteDC(ByVal hdc As Integer) As Integer
		Return W32.DeleteDC(hdc)
	End Function
	
	''' <summary>
	''' Used as the uType argument of MessageBeep to choose which system sound plays.
	''' </summary>
	Public Const MB_ICONEXCLAMATION As Integer = &H30s
	Public Const MB_ICONASTERISK As Integer = &H40s
	Public Const MB_ICONHAND As Short = &H10s
	Public Const MB_ICONQUESTION As Short = &H20s
	
	
	Public Function MessageBeep(ByVal uType As Integer) As Integer
		Return W32.MessageBeep(uType)
	End Function
	Public Declare Function MsgWaitForMultipleObjects Lib "user32" (ByVal nCount As Integer, ByVal pHandles As Integer, ByVal fWaitAll As Integer, ByVal dwMilliseconds As Integer, ByVal dwWakeMask As Integer) As Integer
	
	''' <summary>
	''' X3 and Y3 are the width and height of the ellipse that rounds each corner.
	''' </summary>
	Public Function CreateRoundRectRgn(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer) As Integer
		Return W32.CreateRoundRectRgn(X1, Y1, X2, Y2, X3, Y3)
	End Function
	Public Function Ellipse(ByVal hDC As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
		Return W32.Ellipse(hDC, X1, Y1, X2, Y2)
	End Function
	
	''' <summary>
	''' FW_NORMAL and FW_BOLD are weights for the fifth CreateFont argument. OPAQUE and TRANSPARENT
	''' are the modes for SetBkMode.
	''' </summary>
	Public Const DEFAULT_PITCH As Short = 0
	Public Const DEFAULT_CHARSET As Short = 1
	Public Const SHIFTJIS_CHARSET As Short = 128
	Public Const DEFAULT_QUALITY As Short = 0
	Public Const FW_NORMAL As Short = 400
	Public Const FW_BOLD As Short = 700
	Public Const OPAQUE As Integer = 2
	Public Const TRANSPARENT As Integer = 1
	Public Const ANSI_CHARSET As Short = 0
	Public Const OUT_DEFAULT_PRECIS As Short = 0
	Public Const CLIP_DEFAULT_PRECIS As Short = 0
	
	Public Function SetBkMode(ByVal hdc As Integer, ByVal iBkMode As Integer) As Integer
		Return W32.SetBkMode(hdc, iBkMode)
	End Function
	Public Declare Function SetBkColor Lib "gdi32" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function SetMapMode Lib "gdi32" (ByVal hdc As Integer, ByVal nMapMode As Integer) As Integer
	
	''' <summary>
	''' The ANSI variant counts cbString in characters. System.Drawing.Size has the same two-Integer
	''' layout as the Win32 SIZE that receives the width and height.
	''' </summary>
	Public Declare Function GetTextExtentPoint32 Lib "gdi32" Alias "GetTextExtentPoint32A" (ByVal hDC As Integer, ByVal lpString As String, ByVal cbString As Integer, ByRef lpSize As System.Drawing.Size) As Integer
	
	''' <summary>
	''' With DT_CALCRECT in dwDTFormat, this measures the text and adjusts lprc instead of drawing.
	''' Passing 0 for lpDTParams supplies no extra parameters.
	''' </summary>
	Public Function DrawTextExLong(ByVal hdc As Integer, ByVal lpchText As String, ByVal cchText As Integer, ByRef lprc As RectEx, ByVal dwDTFormat As Integer, ByVal lpDTParams As Integer) As Integer
		Return W32.DrawTextEx(hdc, lpchText, cchText, lprc, dwDTFormat, lpDTParams)
	End Function
	
	Public Function SetRect(ByRef lpRect As RectEx, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
		Return W32.SetRect(lpRect, X1, Y1, X2, Y2)
	End Function
	''' <summary>
	''' Positive amounts grow each side. Inflating (10,10,50,50) by 2 and 3 gives (8,7,52,53).
	''' </summary>
	Public Declare Function InflateRect Lib "user32" (ByRef lpRect As RectEx, ByVal X As Integer, ByVal Y As Integer) As Integer
	Public Function OffsetRect(ByRef lpRect As RectEx, ByVal X As Integer, ByVal Y As Integer) As Integer
		Return W32.OffsetRect(lpRect, X, Y)
	End Function
	Public Declare Function CopyRect Lib "user32" (ByRef lpDestRect As RectEx, ByRef lpSourceRect As RectEx) As Integer
	''' <summary>
	''' A point on the right or bottom edge counts as outside, so (50,20) is not in (10,10,50,50).
	''' </summary>
	Public Declare Function PtInRect Lib "user32" (ByRef lpRect As RectEx, ByVal X As Integer, ByVal Y As Integer) As Integer
	
	Public Const PS_SOLID As Short = 0
	Public Const PS_DASH As Short = 1
	Public Const PS_DOT As Short = 2
	Public Const PS_DASHDOT As Short = 3
	Public Const PS_NULL As Short = 5
	
	''' <summary>
	''' These values equal the PS_ constants above, so a cPenStyle can be passed where CreatePen
	''' expects fnPenStyle.
	''' </summary>
	Public Enum cPenStyle
		mm_PS_SOLID = 0
		mm_PS_DASH = 1
		mm_PS_DOT = 2
		mm_PS_DASHDOT = 3
		mm_PS_NULL = 5
	End Enum
	
	''' <summary>
	''' Flags are combined with Or. For example, DT_CENTER Or DT_VCENTER Or DT_SINGLELINE is &amp;H1
	''' Or &amp;H4 Or &amp;H20 = &amp;H25, which centers one line. Flags at &amp;H8000 and above are
	''' Integers because they would not fit a positive Short.
	''' </summary>
	Public Const DT_BOTTOM As Short = &H8s
	Public Const DT_CALCRECT As Short = &H400s
	Public Const DT_CENTER As Short = &H1s
	Public Const DT_EDITCONTROL As Short = &H2000s
	Public Const DT_END_ELLIPSIS As Integer = &H8000
	Public Const DT_EXPANDTABS As Short = &H40s
	Public Const DT_EXTERNALLEADING As Short = &H200s
	Public Const DT_INTERNAL As Short = &H1000s
	Public Const DT_LEFT As Short = &H0s
	Public Const DT_MODIFYSTRING As Integer = &H10000
	Public Const DT_NOCLIP As Short = &H100s
	Public Const DT_PATH_ELLIPSIS As Short = &H4000s
	Public Const DT_NOPREFIX As Short = &H800s
	Public Const DT_RIGHT As Short = &H2s
	Public Const DT_RTLREADING As Integer = &H20000
	Public Const DT_SINGLELINE As Short = &H20s
	Public Const DT_TABSTOP As Short = &H80s
	Public Const DT_TOP As Short = &H0s
	Public Const DT_VCENTER As Short = &H4s
	Public Const DT_WORDBREAK As Short = &H10s
	Public Const DT_WORD_ELLIPSIS As Integer = &H40000 ' This flag is not supported by DrawTextEx.
	''' <summary>
	''' Cap and join flags are combined with PS_GEOMETRIC and a base style for ExtCreatePenInt.
	''' PS_GEOMETRIC Or PS_ENDCAP_FLAT Or PS_JOIN_MITER gives &amp;H12200. The round variants are
	''' zero, so they apply when nothing is Or'd in.
	''' </summary>
	Public Const PS_ENDCAP_ROUND As Short = &H0s
	Public Const PS_ENDCAP_SQUARE As Short = &H100s
	Public Const PS_ENDCAP_FLAT As Short = &H200s
	
	Public Const PS_JOIN_BEVEL As Short = &H1000s
	Public Const PS_JOIN_MITER As Short = &H2000s
	Public Const PS_JOIN_ROUND As Short = &H0s
	
	Public Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer
	Public Const SM_CYCAPTION As Long = 4 ' height of normal caption
	
	Public Function RectangleEx(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
		Return W32.RectangleEx(hdc, X1, Y1, X2, Y2)
	End Function
	
	
	''' <summary>
	''' Fill modes for the nPolyFillMode argument. They differ only for self-intersecting polygons.
	''' </summary>
	Public Const ALTERNATE As Integer = 1 ' Selects alternate mode (fills area between
	' odd-numbered and even-numbered polygon sides
	' on each scan line)
	Public Const WINDING As Integer = 2 ' Selects winding mode (fills any region that
	' has a nonzero winding value)
	
	Public Function CreatePolygonRgn(ByVal lpPoint() As POINTAPI, ByVal nCount As Integer, ByVal nPolyFillMode As Integer) As Integer
		' This overload takes a POINTAPI array rather than the single Point used by the Declare
		' above.
		Return W32.CreatePolygonRgn(lpPoint, nCount, nPolyFillMode)
	End Function
	
	Function PaintRgn(ByVal hdc As Integer, ByVal hRgn As Integer) As Integer
		Return W32.PaintRgn(hdc, hRgn)
	End Function
	
	
	
	Public Const PS_GEOMETRIC As Integer = &H10000
	
	Public Const PS_USERSTYLE As Short = 7
	
	''' <summary>
	''' Brush styles for LOGBRUSH.lbStyle. BS_HOLLOW paints nothing.
	''' </summary>
	Public Const BS_SOLID As Integer = 0
	Public Const BS_HOLLOW As Integer = 1
	
	''' <summary>
	''' dwStyleCount must be 0, and lpStyle 0, unless dwPenStyle includes PS_USERSTYLE.
	''' </summary>
	Function ExtCreatePenInt(ByVal dwPenStyle As Integer, ByVal dwWidth As Integer, ByRef lplb As LOGBRUSH, ByVal dwStyleCount As Integer, ByVal lpStyle As Integer) As Integer
		Return W32.ExtCreatePen(dwPenStyle, dwWidth, lplb, dwStyleCount, lpStyle)
	End Function
	
	''' <summary>
	''' Passing 0 re-enables drawing in the locked window.
	''' </summary>
	Declare Function LockWindowUpdate Lib "user32" (ByVal hWnd As Integer) As Integer
	
	''' <summary>
	''' Indexes for GetDeviceCaps. HORZRES and VERTRES are in pixels and HORZSIZE and VERTSIZE in
	''' millimetres, so 1920 / 508 gives about 3.78 pixels per millimetre. The PHYSICAL indexes
	''' report a printer page and its unprintable margins in device units.
	''' </summary>
	Public Const HORZRES As Integer = 8
	Public Const HORZSIZE As Integer = 4
	Public Const VERTRES As Integer = 10
	Public Const VERTSIZE As Integer = 6
	Public Const PHYSICALOFFSETX As Integer = 112
	Public Const PHYSICALOFFSETY As Integer = 113
	Public Const PHYSICALWIDTH As Integer = 110
	Public Const PHYSICALHEIGHT As Integer = 111
	
	Public Declare Function GetDeviceCaps Lib "gdi32" (ByVal hDC As Integer, ByVal nIndex As Integer) As Integer
	
	''' <summary>
	''' Two Integers, matching the Win32 POINT layout.
	''' </summary>
	Public Structure POINTAPI
		Dim XX As Integer
		Dim YY As Integer
	End Structure
	
	''' <summary>
	''' lbHatch is ignored when lbStyle is BS_SOLID or BS_HOLLOW.
	''' </summary>
	Public Structure LOGBRUSH
		Dim lbStyle As Integer
		Dim lbColor As Integer
		Dim lbHatch As Integer
	End Structure
End Module
