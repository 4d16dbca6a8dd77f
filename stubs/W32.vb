' Stand-in for the gdi32/user32/shell32 functions the program calls (the Declare lines of
' mAPIfunction.vb, mInitial.2.vb and frmPreview.vb now call these), done over System.Drawing and
' Windows Forms, since those DLLs do not exist under Mono. Handles are small Integers into one table:
' device contexts on a Graphics the program hands over (GetHdc), memory DCs that draw into the bitmap
' selected into them, and pens, brushes, fonts, bitmaps and regions. Only what the callers use is done.
Public NotInheritable Class W32

    Private Class DC
        Public G As Graphics, State As Drawing2D.GraphicsState
        Public Pen As Integer = 1, Brush As Integer = 2, Font As Integer = 3, Bitmap As Integer = 4
        Public Pos As Point, TextColor As Color = Color.Black, BkMode As Integer = 2
    End Class

    Private Class FontObj
        Public Font As Font, Height As Integer, Escapement As Integer
    End Class

    ' Stock objects 1-4 (black pen, white brush, default font, 1x1 bitmap) are what a new DC holds.
    Private Shared ReadOnly Objects As New Dictionary(Of Integer, Object) From {{1, New Pen(Color.Black, 1)}, {2, New SolidBrush(Color.White)}, {3, New FontObj With {.Font = New Font(FontFamily.GenericSansSerif, 12, GraphicsUnit.Pixel), .Height = 16}}, {4, New Bitmap(1, 1)}}
    Private Shared NextHandle As Integer = 5

    Private Shared Function Add(ByVal o As Object) As Integer
        NextHandle += 1
        Objects(NextHandle) = o
        Return NextHandle
    End Function

    Private Shared Function D(ByVal hdc As Integer) As DC
        Return CType(Objects(hdc), DC)
    End Function

    ' ---- device contexts ----
    Public Shared Function GetHdc(ByVal g As Graphics) As Integer
        Dim x As New DC With {.G = g, .State = g.Save()}
        g.SmoothingMode = Drawing2D.SmoothingMode.None
        Return Add(x)
    End Function

    Public Shared Sub ReleaseHdc(ByVal hdc As Integer)
        D(hdc).G.Restore(D(hdc).State)
        Objects.Remove(hdc)
    End Sub

    Public Shared Sub ReleaseHdc(ByVal hdc As IntPtr)
        ReleaseHdc(hdc.ToInt32)
    End Sub

    Public Shared Function CreateCompatibleDC(ByVal hdc As Integer) As Integer
        Return Add(New DC With {.G = Graphics.FromImage(CType(Objects(4), Bitmap))})
    End Function

    Public Shared Function DeleteDC(ByVal hdc As Integer) As Integer
        D(hdc).G.Dispose()
        Objects.Remove(hdc)
        Return 1
    End Function

    Public Shared Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
        Dim x As DC = D(hdc), o As Object = Nothing, prev As Integer = 0
        If Not Objects.TryGetValue(hObject, o) Then Return 0
        If TypeOf o Is Pen Then prev = x.Pen : x.Pen = hObject
        If TypeOf o Is SolidBrush Then prev = x.Brush : x.Brush = hObject
        If TypeOf o Is FontObj Then prev = x.Font : x.Font = hObject
        If TypeOf o Is Bitmap Then
            prev = x.Bitmap : x.Bitmap = hObject
            x.G.Dispose()
            x.G = Graphics.FromImage(CType(o, Bitmap))
            x.G.SmoothingMode = Drawing2D.SmoothingMode.None
        End If
        Return prev
    End Function

    ' An object still selected into a DC is not deleted (as in GDI), nor are the stock objects.
    Public Shared Function DeleteObject(ByVal hObject As Integer) As Integer
        If hObject <= 4 OrElse Not Objects.ContainsKey(hObject) Then Return 0
        If Objects.Values.OfType(Of DC).Any(Function(x) x.Pen = hObject Or x.Brush = hObject Or x.Font = hObject Or x.Bitmap = hObject) Then Return 0
        Dim o As Object = Objects(hObject)
        If TypeOf o Is FontObj Then o = CType(o, FontObj).Font
        CType(o, IDisposable).Dispose()
        Objects.Remove(hObject)
        Return 1
    End Function

    ' ---- pens, brushes, fonts, bitmaps ----
    ' Wider than 1 is a round-capped solid pen; at width 1 PS_DASH is 18 on/6 off and PS_DOT 3 on/3 off.
    Public Shared Function CreatePen(ByVal fnPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
        Dim p As New Pen(ColorTranslator.FromWin32(crColor), Math.Max(nWidth, 1))
        If nWidth > 1 Then
            p.StartCap = Drawing2D.LineCap.Round : p.EndCap = Drawing2D.LineCap.Round : p.LineJoin = Drawing2D.LineJoin.Round
        ElseIf fnPenStyle = 1 Or fnPenStyle = 2 Then
            p.DashPattern = If(fnPenStyle = 1, New Single() {18, 6}, New Single() {3, 3})
        End If
        Return Add(p)
    End Function

    ' Geometric pen with bevel joins; the dashes scale with the width. The square end caps asked for
    ' are left flat, since libgdiplus puts the caps on every dash and would close the gaps.
    Friend Shared Function ExtCreatePen(ByVal dwPenStyle As Integer, ByVal dwWidth As Integer, ByRef lplb As LOGBRUSH, ByVal dwStyleCount As Integer, ByVal lpStyle As Integer) As Integer
        Dim p As New Pen(ColorTranslator.FromWin32(lplb.lbColor), Math.Max(dwWidth, 1))
        p.LineJoin = Drawing2D.LineJoin.Bevel
        If (dwPenStyle And 15) = 1 Then p.DashStyle = Drawing2D.DashStyle.Dash
        If (dwPenStyle And 15) = 2 Then p.DashStyle = Drawing2D.DashStyle.Dot
        Return Add(p)
    End Function

    Public Shared Function CreateSolidBrush(ByVal crColor As Integer) As Integer
        Return Add(New SolidBrush(ColorTranslator.FromWin32(crColor)))
    End Function

    ' h is the cell height in pixels; E (escapement) is in tenths of a degree, counter-clockwise.
    Public Shared Function CreateFont(ByVal h As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal weight As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal C As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal face As String) As Integer
        Dim style As FontStyle = If(weight >= 600, FontStyle.Bold, FontStyle.Regular)
        Dim fam As FontFamily = New Font(face, 10, style, GraphicsUnit.Pixel).FontFamily
        Dim em As Single = h * fam.GetEmHeight(style) / (fam.GetCellAscent(style) + fam.GetCellDescent(style))
        Return Add(New FontObj With {.Font = New Font(fam, em, style, GraphicsUnit.Pixel), .Height = h, .Escapement = E})
    End Function

    ' A DIB of the size and depth asked for, or 0 when it cannot be had (plotform then asks smaller).
    Friend Shared Function CreateDIBSection(ByVal hdc As IntPtr, ByRef pbmi As BITMAPINFO, ByVal iUsage As Integer, ByRef ppvBits As Integer, ByVal hSection As Integer, ByVal dwOffset As Integer) As Integer
        Try
            Return Add(New Bitmap(pbmi.bmiHeader.biWidth, pbmi.bmiHeader.biHeight, If(pbmi.bmiHeader.biBitCount = 24, Imaging.PixelFormat.Format24bppRgb, Imaging.PixelFormat.Format32bppRgb)))
        Catch ex As Exception When TypeOf ex Is OutOfMemoryException Or TypeOf ex Is ArgumentException
            Return 0
        End Try
    End Function

    ' Image.FromHbitmap: a copy, so the handle can be deleted afterwards.
    Public Shared Function ImageFromHbitmap(ByVal hBitmap As Integer) As Image
        Return New Bitmap(CType(Objects(hBitmap), Bitmap))
    End Function

    ' ---- drawing ----
    Public Shared Function MoveToEx(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As Point) As Integer
        lpPoint = D(hdc).Pos
        D(hdc).Pos = New Point(x, y)
        Return 1
    End Function

    ' A zero-length line with a pen wider than 1 is a dot of the pen's width.
    Public Shared Function LineTo(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
        Dim dc As DC = D(hdc), p As Pen = CType(Objects(dc.Pen), Pen)
        If dc.Pos.X = x And dc.Pos.Y = y Then
            If p.Width > 1 Then
                Using b As New SolidBrush(p.Color)
                    dc.G.FillEllipse(b, x - p.Width / 2, y - p.Width / 2, p.Width, p.Width)
                End Using
            End If
        Else
            dc.G.DrawLine(p, dc.Pos, New Point(x, y))
        End If
        dc.Pos = New Point(x, y)
        Return 1
    End Function

    Public Shared Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        D(hdc).G.FillEllipse(CType(Objects(D(hdc).Brush), Brush), X1, Y1, X2 - X1 - 1, Y2 - Y1 - 1)
        D(hdc).G.DrawEllipse(CType(Objects(D(hdc).Pen), Pen), X1, Y1, X2 - X1 - 1, Y2 - Y1 - 1)
        Return 1
    End Function

    Public Shared Function RectangleEx(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        D(hdc).G.FillRectangle(CType(Objects(D(hdc).Brush), Brush), X1, Y1, X2 - X1, Y2 - Y1)
        D(hdc).G.DrawRectangle(CType(Objects(D(hdc).Pen), Pen), X1, Y1, X2 - X1 - 1, Y2 - Y1 - 1)
        Return 1
    End Function

    ' Only WHITENESS is used.
    Public Shared Function PatBlt(ByVal hdc As Integer, ByVal nXLeft As Integer, ByVal nYLeft As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal dwRop As Integer) As Integer
        D(hdc).G.FillRectangle(Brushes.White, nXLeft, nYLeft, nWidth, nHeight)
        Return 1
    End Function

    ' Only SRCCOPY is used. The source is the bitmap selected into hSrcDC, clipped to its bounds.
    Public Shared Function BitBlt(ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
        Dim bmp As Bitmap = CType(Objects(D(hSrcDC).Bitmap), Bitmap), g As Graphics = D(hDestDC).G
        Dim sr As Rectangle = Rectangle.Intersect(New Rectangle(xSrc, ySrc, nWidth, nHeight), New Rectangle(0, 0, bmp.Width, bmp.Height))
        D(hSrcDC).G.Flush()
        Dim mode As Drawing2D.CompositingMode = g.CompositingMode
        g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        g.DrawImage(bmp, New Rectangle(x + sr.X - xSrc, y + sr.Y - ySrc, sr.Width, sr.Height), sr, GraphicsUnit.Pixel)
        g.CompositingMode = mode
        g.Flush()
        Return 1
    End Function

    ' Fills with the selected brush the 4-connected area around (x,y) bounded by crColor (FLOODFILLBORDER).
    ' Only a memory DC has pixels to read; on a page DC it does nothing.
    Public Shared Function ExtFloodFill(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal crColor As Integer, ByVal wFillType As Integer) As Integer
        Dim dc As DC = D(hdc), bmp As Bitmap = CType(Objects(dc.Bitmap), Bitmap)
        If dc.Bitmap = 4 OrElse x < 0 OrElse y < 0 OrElse x >= bmp.Width OrElse y >= bmp.Height Then Return 0
        dc.G.Flush()
        Dim w As Integer = bmp.Width, border As Integer = ColorTranslator.FromWin32(crColor).ToArgb() And &HFFFFFF
        Dim fill As Integer = CType(Objects(dc.Brush), SolidBrush).Color.ToArgb()
        Dim bd As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, w, bmp.Height), Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format32bppArgb)
        Dim px(w * bmp.Height - 1) As Integer, seen(px.Length - 1) As Boolean
        Runtime.InteropServices.Marshal.Copy(bd.Scan0, px, 0, px.Length)
        Dim todo As New Stack(Of Integer)
        todo.Push(y * w + x)
        While todo.Count > 0
            Dim k As Integer = todo.Pop()
            If seen(k) OrElse (px(k) And &HFFFFFF) = border Then Continue While
            seen(k) = True : px(k) = fill
            If k Mod w > 0 Then todo.Push(k - 1)
            If k Mod w < w - 1 Then todo.Push(k + 1)
            If k >= w Then todo.Push(k - w)
            If k + w < px.Length Then todo.Push(k + w)
        End While
        Runtime.InteropServices.Marshal.Copy(px, 0, bd.Scan0, px.Length)
        bmp.UnlockBits(bd)
        Return 1
    End Function

    ' ---- regions ----
    Friend Shared Function CreatePolygonRgn(ByVal lpPoint() As POINTAPI, ByVal nCount As Integer, ByVal nPolyFillMode As Integer) As Integer
        Dim path As New Drawing2D.GraphicsPath(If(nPolyFillMode = 1, Drawing2D.FillMode.Alternate, Drawing2D.FillMode.Winding))
        path.AddPolygon(lpPoint.Take(nCount).Select(Function(p) New Point(p.XX, p.YY)).ToArray())
        Return Add(path)
    End Function

    Public Shared Function PaintRgn(ByVal hdc As Integer, ByVal hRgn As Integer) As Integer
        D(hdc).G.FillPath(CType(Objects(D(hdc).Brush), Brush), CType(Objects(hRgn), Drawing2D.GraphicsPath))
        Return 1
    End Function

    Public Shared Function CreateRoundRectRgn(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer) As Integer
        Dim path As New Drawing2D.GraphicsPath
        path.AddArc(X1, Y1, X3, Y3, 180, 90)
        path.AddArc(X2 - X3, Y1, X3, Y3, 270, 90)
        path.AddArc(X2 - X3, Y2 - Y3, X3, Y3, 0, 90)
        path.AddArc(X1, Y2 - Y3, X3, Y3, 90, 90)
        Return Add(path)
    End Function

    ' The window's Region becomes a copy of the region, so the caller may delete it.
    Public Shared Function SetWindowRgn(ByVal hWnd As Integer, ByVal hRgn As Integer, ByVal bRedraw As Boolean) As Integer
        Control.FromHandle(New IntPtr(hWnd)).Region = New Region(CType(Objects(hRgn), Drawing2D.GraphicsPath))
        Return 1
    End Function

    ' ---- text ----
    Public Shared Function SetTextColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
        SetTextColor = ColorTranslator.ToWin32(D(hdc).TextColor)
        D(hdc).TextColor = ColorTranslator.FromWin32(crColor)
    End Function

    Public Shared Function SetBkMode(ByVal hdc As Integer, ByVal iBkMode As Integer) As Integer
        SetBkMode = D(hdc).BkMode
        D(hdc).BkMode = iBkMode
    End Function

    ' (x,y) is the top left of the text cell; nCount (a Shift_JIS byte count) always covers the whole
    ' string. An escapement turns the text about (x,y). OPAQUE mode (2) paints the white background.
    Public Shared Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
        Dim dc As DC = D(hdc), f As FontObj = CType(Objects(dc.Font), FontObj)
        Dim state As Drawing2D.GraphicsState = dc.G.Save()
        dc.G.TranslateTransform(x, y)
        dc.G.RotateTransform(-f.Escapement / 10.0F)
        If dc.BkMode = 2 Then dc.G.FillRectangle(Brushes.White, 0, 0, dc.G.MeasureString(lpString, f.Font, PointF.Empty, StringFormat.GenericTypographic).Width, f.Height)
        Using b As New SolidBrush(dc.TextColor)
            dc.G.DrawString(lpString, f.Font, b, 0, 0, StringFormat.GenericTypographic)
        End Using
        dc.G.Restore(state)
        Return 1
    End Function

    ' dwDTFormat: DT_CALCRECT (&H400) only measures into lprc (lines x cell height); otherwise the text
    ' is drawn left/centre/right (&H0/&H1/&H2) in lprc, clipped, wrapped at words with DT_WORDBREAK (&H10).
    Friend Shared Function DrawTextEx(ByVal hdc As Integer, ByVal lpchText As String, ByVal cchText As Integer, ByRef lprc As RECTEx, ByVal dwDTFormat As Integer, ByVal lpDTParams As Integer) As Integer
        Dim dc As DC = D(hdc), f As FontObj = CType(Objects(dc.Font), FontObj)
        If lpchText Is Nothing Then lpchText = ""   ' a missing text draws nothing
        Dim sf As New StringFormat(StringFormat.GenericTypographic)
        sf.FormatFlags = If((dwDTFormat And &H10) = 0, StringFormatFlags.NoWrap, 0)
        sf.Alignment = CType(dwDTFormat And 3, StringAlignment)
        If (dwDTFormat And &H400) <> 0 Then
            lprc.intRight = lprc.intLeft + CInt(Math.Ceiling(dc.G.MeasureString(lpchText, f.Font, PointF.Empty, sf).Width))
            lprc.intBottom = lprc.intTop + f.Height * lpchText.Split(ChrW(10)).Length
        Else
            ' DT_EDITCONTROL (&H2000): like an edit control, the first line shows whole in a shorter rectangle.
            Dim h As Integer = If((dwDTFormat And &H2000) <> 0, Math.Max(lprc.intBottom - lprc.intTop, f.Height), lprc.intBottom - lprc.intTop)
            Using b As New SolidBrush(dc.TextColor)
                dc.G.DrawString(lpchText, f.Font, b, New RectangleF(lprc.intLeft, lprc.intTop, lprc.intRight - lprc.intLeft, h), sf)
            End Using
        End If
        Return lprc.intBottom - lprc.intTop
    End Function

    Friend Shared Function SetRect(ByRef lpRect As RECTEx, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        lpRect.intLeft = X1 : lpRect.intTop = Y1 : lpRect.intRight = X2 : lpRect.intBottom = Y2
        Return 1
    End Function

    Friend Shared Function OffsetRect(ByRef lpRect As RECTEx, ByVal X As Integer, ByVal Y As Integer) As Integer
        lpRect.intLeft += X : lpRect.intRight += X : lpRect.intTop += Y : lpRect.intBottom += Y
        Return 1
    End Function

    ' ---- user32 / shell32 ----
    ' Only CSIDL_PERSONAL (My Documents) is asked for.
    Public Shared Function SHGetSpecialFolderPath(ByVal hwndOwner As Integer, ByRef lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer
        lpszPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Return 1
    End Function

    ' WM_VSCROLL (&H115) SB_PAGEUP (2) / SB_PAGEDOWN (3) to a PrintPreviewControl: Mono's control
    ' ignores the message and scrolls with its private vbar, so that is moved by a page.
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        If MSG <> &H115 Or (wParam <> 2 And wParam <> 3) Then Return 0
        Dim bar As ScrollBar = CType(GetType(PrintPreviewControl).GetField("vbar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Control.FromHandle(New IntPtr(hWnd))), ScrollBar)
        If Not bar.Visible Then Return 0
        bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum - bar.LargeChange + 1, bar.Value + If(wParam = 3, 1, -1) * bar.LargeChange))
        Return 0
    End Function

    Public Shared Function MessageBeep(ByVal uType As Integer) As Integer
        System.Media.SystemSounds.Exclamation.Play()
        Return 1
    End Function

    ' A window's system menu is the window itself. Deleting its close item (SC_CLOSE, by command)
    ' takes the close box off the window; other items have nothing to remove here.
    Public Shared Function GetSystemMenu(ByVal hWnd As Integer, ByVal bRevert As Integer) As Integer
        Return hWnd
    End Function

    Public Shared Function DeleteMenu(ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
        Dim f As Form = TryCast(Control.FromHandle(New IntPtr(hMenu)), Form)
        If f Is Nothing Or wFlags <> MF_BYCOMMAND Or nPosition <> SC_CLOSE Then Return 0
        ' Mono redraws a shown window's frame only when its border style changes.
        Dim style As FormBorderStyle = f.FormBorderStyle
        f.ControlBox = False
        f.FormBorderStyle = FormBorderStyle.None
        f.FormBorderStyle = style
        Return 1
    End Function

    Public Shared Function DrawMenuBar(ByVal hWnd As Integer) As Integer
        Return 0
    End Function
End Class
