' Holds the shared state of a rockfall simulation display and the routines that paint it into GDI
' bitmaps. The state covers slope geometry, screen and scale factors, chart series and analysis
' options. The routines draw the slope profile with its grid and rock, the trajectories, the EH
' charts, the h-V and h-β scatter charts, and histograms with fitted normal and log-normal curves.
' Every drawing routine selects a caller-owned bitmap into a memory DC, draws, restores the DC's
' original objects, deletes the DC and refreshes the control. Data moves between routines through
' module fields, so calls must keep their order: a histogram calculation, then ヒストグラム表示, then
' 分布グラフ表示, which reads the layout and curve arrays the first two left behind. 外部変数初期化 and FileNew
' return this state to its starting values.
Option Strict Off
Option Explicit On
Module mDraw
    ''' <summary>
    ''' Label offsets in pixels. In 斜面形状描画, HX is subtracted from a horizontal-axis label's x and HY
    ''' (times m_SCY) is added below the origin. VX and VY play the same part for vertical-axis
    ''' labels. Elsewhere only zahyo(1).HX and HY serve as a scratch text position.
    ''' </summary>
    Public Structure ZahyoDef
        Dim HX, HY As Integer
        Dim VX As Integer
        Dim VY As Integer
    End Structure
    Public FlagPassWord As Boolean
    Public NewFormCaption As String
    Public NewFormBitmapWidth As Integer = 0
    Public NewFormBitmapHeight As Integer = 0
    Public EHtableBitmapWidth As Integer = 0
    Public EHtableBitmapHeight As Integer = 0
    Public M1(49), M2(49), M3(49), M4(49) As Single '各エレメントの部材長
    Public R1(49), R2(49), R3(49), R4(49) As Single '座標変換後の各エレメントの部材長
    Public PitchArray(15) As Integer
    ''' <summary>
    ''' 0.5 is compared with the fractional part of scaDV in グラフグリッド描画. When the row step ends in
    ''' .5, only the even rows get a label.
    ''' </summary>
    Public Const dd = 0.5
    ''' <summary>
    ''' Slope point coordinates before transformation. 斜面形状描画 searches them for the segment that
    ''' holds the rock's start Xst, and their y values grow downward, as H0 − y in CirclePlot shows.
    ''' </summary>
    Public x(50), y(50) As Single '各エレメントの座標
    ''' <summary>
    ''' Transformed slope points, indexed 1 to NP, that every profile and fill routine turns into
    ''' pixels. In CirclePlot, parameters of the same names hide these arrays.
    ''' </summary>
    Public X1(50), Y1(50) As Single '座標変換後の各エレメントの座標
    ''' <summary>
    ''' NP is the number of slope points. Profile loops run from 1 to NP, and FillPaint walks the
    ''' segments from 2 to NP.
    ''' </summary>
    Public NP, NL As Integer
    Public Xck(3), Yck(3) As Single
    Public tXck(3), tYck(3) As Single
    Public tLineNO(3) As Integer
    Public L(3), LineTH(3) As Single
    Public LineNO(3) As Integer
    Public FlagTH(3) As Integer
    Public FlagtestLine(3) As Boolean
    ''' <summary>
    ''' r is the rock radius in world units. It offsets the rock centre from the slope surface and
    ''' sets the drawn circle's size.
    ''' </summary>
    Public r, Ak As Single
    Public ss(10) As Integer 'CDOの改行が257文字以上一行をできない
    Public SlopeColor(50) As Integer '各エレメントの色
    Public strXYShape(50, 2) As String '円形状の座標
    Public RockM As Single '岩石のマス
    Public RockW As Single
    Public GM As Single    '車両のマス
    Public MaxFlyAngle As Single '90deg-PT
    Public PT As Single 'pitched
    ''' <summary>
    ''' H0 is the reference height for downward-measured y values: trajectory and rock points are
    ''' plotted at height H0 − y.
    ''' </summary>
    Public H0 As Single
    ''' <summary>
    ''' Slope angle per segment in radians, passed to Math.Tan, Sin and Cos when the rock is placed
    ''' on segment i.
    ''' </summary>
    Public Koubai() As Single
    ''' <summary>
    ''' All four are late-bound Objects under Option Strict Off; 斜面形状描画 converts Xst with CSng
    ''' before using it in arithmetic. x00 and y00 hold the rock centre where every trajectory
    ''' starts.
    ''' </summary>
    Public x00, y00, Xst, Yst As Object
    Public VH0, VV0 As Single
    ''' <summary>
    ''' Subtracted from the rock centre's downward y, so the drawn rock sits fallH higher than the
    ''' surface contact.
    ''' </summary>
    Public fallH As Single
    Public EXck, EYck As Single
    Public MenuLineNO As Integer
    Public FlagNewEHtable As Boolean
    Public CmbIndex(49) As Integer
    Public ParaName(11) As String
    Public IMCmbIndex(11) As Integer
    Public TableNO As Integer
    Public Beta As Single
    Public ParaMatrix(11, 9) As String
    Public strMu(49) As String
    Public Mu(49) As Single
    Public strCL(49) As String
    Public cl(49) As Single
    ''' <summary>
    ''' π in the Box–Muller draw of brnd and in every normal and log-normal density.
    ''' </summary>
    Public Const pai = 3.1415926532
    Public Const g = 9.8
    Public VVmin As Single
    ''' <summary>
    ''' pitchXY is the world-unit value of one grid step. Grdpitch0 is that step's length in pixels
    ''' at zoom 1.
    ''' </summary>
    Public pitchXY, Grd, Grdpitch0, Grdpitch2, Grdpitch3 As Integer
    Public Xsizemax, Ysizemax, Xsizemin, Ysizemin As Single
    ''' <summary>
    ''' World coordinate at the grid origin, subtracted before scaling, so labels read SmallX +
    ''' pitchXY·i.
    ''' </summary>
    Public SmallX, SmallY, LargeX, LargeY, GrdX1, GrdY1, GrdX2, GrdY2 As Integer
    ''' <summary>
    ''' Pixels per world unit for the main plot, set in Plot画面初期グリッド描画 as Grdpitch0 / pitchXY · B0i.
    ''' </summary>
    Public ScaleXY As Single
    ''' <summary>
    ''' XY0max is the plot side length in pixels and is rounded to a whole number of grid pitches.
    ''' MaxScaleHeight and MaxScaleWidth are set at the end of 解像度変数設定.
    ''' </summary>
    Public MaxRow, MaxScaleWidth, MaxScaleHeight, Xorg, Yorg, XY0max As Integer
    Public ScreenYsize, ScreenXsize As Integer
    Public ScreenBTY, ScreenBTX As Single
    ''' <summary>
    ''' 解像度変数設定 moves MDIX by 265 when the screen height changes to or from 600.
    ''' </summary>
    Public MDIY, MDIX As Integer           '最小化時MDI画面の隙間
    Public slopeLeft, slopeTop As Integer
    ''' <summary>
    ''' Per-axis layout factors chosen by screen size in 解像度変数設定. m_SCY scales the EH chart rows and
    ''' label offsets.
    ''' </summary>
    Public m_SCY, m_SCX As Single                   'もとの解像度と新環境の解像度との比率(X,Y 方向)
    ''' <summary>
    ''' Layout factors that stay 1 except on small screens. They scale the fixed chart positions in
    ''' 関係図 and ヒストグラム表示.
    ''' </summary>
    Public SCY1, SCX1 As Single '倍率の係数
    ''' <summary>
    ''' 20, used in several roles: the minimum sample count for a histogram, the log-normal
    ''' fine-sampling factor T1, and a label offset.
    ''' </summary>
    Public Const BT1 = 20
    Public XX1org, XX2org As Integer
    Public Const XX12orgf = 60
    Public YY1org, YY1orgf As Integer
    Public Const YY2orgf = 260
    Public YY2org As Integer
    Public PX2max, PY2max As Integer
    Public XXorg, YYorg As Integer
    Public PX3max, PY3max As Integer
    Public scaxy, xysca As Single
    Public Xstep() As Single
    ''' <summary>
    ''' EH chart series plotted against Xstep: E1/DD1 by 最大値表示, E2/DD2 by 正規分布信頼値, E3/DD3 by
    ''' 対数正規分布信頼値. A value of −1 marks a gap in the line.
    ''' </summary>
    Public h1(), E1(), DD1(), E2(), DD2(), E3(), DD3() As Single
    Public mp As Integer
    ''' <summary>
    ''' Pixels per unit for the energy and jump-height curves, set by グラフグリッド描画 from the row values
    ''' scaEV and scaDV.
    ''' </summary>
    Public scaE1, scaDD1, scaEV, scaDV As Single
    Public AA1, BB2 As Single
    ''' <summary>
    ''' The single plot window. NewFormShow disposes any previous instance before it creates a new
    ''' one.
    ''' </summary>
    Public NewForm As plotform
    Public strDataName, strTitle, strComment As String
    Public VSmove(5) As Integer
    Public frmMainworkScaleHeight, frmMainworkScaleWidth, frmMainWS As Integer

    ''' <summary>
    ''' RGB yields Win32 COLORREF integers, which the GDI pen and brush calls take directly; ToColor
    ''' turns them back into Color values.
    ''' </summary>
    Public ActiveColor As Integer = RGB(192, 255, 255)
    Public GridColor As Integer = RGB(192, 192, 192)
    Public DarkGreen As Integer = RGB(0, 128, 0)
    Public Vslope, Hslope As Integer
    Public Vmove1, Hmove1 As Integer
    Public Vmove2, Hmove2 As Integer
    Public Vmove3, Hmove3 As Integer
    Public Vmove4 As Integer
    Public EHtableCurrTop As Integer
    ''' <summary>
    ''' Converts a point size to a pixel height: fonts in this module are created at 9 or 11 times
    ''' this factor.
    ''' </summary>
    Public CPointToPixelX As Single
    Public CPointToPixelY As Single
    Public m_ReturnDialog As System.Windows.Forms.DialogResult
    Public NewFormXorgOffset As Integer
    Public NewFormYorgOffset As Integer
    ''' <summary>最大漢字数(シフトJIS用)をカウントする
    ''' </summary>
    Public Function GetLenB(ByVal strTarget As String) As Integer
        '最大漢字数(シフトJIS用)をカウントする
        If strTarget Is Nothing Then Return 0

        '(Shift-JISの場合)
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strTarget)
    End Function

    ''' <summary>グループボックスの外形枠線内線を表示する
    ''' </summary>
    Public Sub GroupBoxDraw3DStyle(ByVal GroupBox1 As GroupBox, ByVal g As Graphics)

        Dim sz As SizeF
        ' The caption's measured height positions the border so that its top edge runs through the
        ' middle of the caption text.
        sz = g.MeasureString(GroupBox1.Text, GroupBox1.Font)
        ' Clipping out the caption rectangle, which starts 5 pixels from the left, keeps the
        ' etched line from striking through the text.
        g.ExcludeClip(New Rectangle(5, 0, CInt(sz.Width), CInt(sz.Height)))
        ' Example: a caption 12 pixels high starts the border at y 6, and the border is Height − 6
        ' tall.
        ControlPaint.DrawBorder3D(g, 0, CInt(sz.Height / 2), GroupBox1.Width, GroupBox1.Height - CInt(sz.Height / 2), Border3DStyle.Etched)
    End Sub

    ''' <summary>フォームを透過にする
    ''' </summary>
    Public Sub DoOpacity(ByVal frm As Form)
        'フォームを透過にする
        frm.Opacity = 0
        ' Refresh and DoEvents let the fully transparent state be painted before control returns
        ' to the caller.
        frm.Refresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>指定のフォームが既に起動しているか
    ''' </summary>
    Public Function IsFormShown(ByVal FormName As String) As Boolean
        Dim i As Integer
        Dim Name As String
        ' Counts down over the open forms and returns on the first match.
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            'フォームが表示されているとき
            Name = Application.OpenForms.Item(i).Name
            ' Compares the form's Name property, not its caption, ignoring case.
            If FormName.ToLower.Equals(Name.ToLower) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>線種を設定する
    ''' </summary>
    Public Function SetPenStyle( _
        ByVal emPenStyle As cPenStyle, _
        ByVal emLineWeight As Single, _
        ByVal emLineColor As Integer) As Integer

        Dim newPen As Integer
        Dim penMode As Integer
        'ペンスタイルを作成
        penMode = mAPIfunction.CreatePen(emPenStyle, emLineWeight, emLineColor)
        'ペンスタイルを設定
        newPen = penMode
        ' The pen is a GDI handle. Each caller in this module selects it, restores the previous
        ' pen afterwards, and then deletes it.
        Return newPen
    End Function

    ''' <summary>カラーコードに対応するColor構造体を返す
    ''' </summary>
    Public Function ToColor(ByVal RGB As Integer) As Drawing.Color
        Dim color1 As System.Drawing.Color
        'COLORREF型からColor構造体へ変換
        color1 = System.Drawing.ColorTranslator.FromWin32(RGB)
        Return color1
    End Function

    ''' <summary>Color構造体に対応するカラーコードを返す
    ''' </summary>
    Public Function FromColor(ByVal nColor As Drawing.Color) As Integer
        Dim RGB As Integer
        'Color構造体からCOLORREF型へ変換
        RGB = System.Drawing.ColorTranslator.ToWin32(nColor)
        Return RGB
    End Function

    '新規画面作成
    Public Sub NewFormShow()
        ' Disposing the old window first keeps only one plot window alive under frmMain.
        If Not NewForm Is Nothing Then '描画画面の開放（すべて)
            NewForm.Dispose()
            NewForm = Nothing
        End If
        '描画画面作成
        NewForm = New plotform
        ' The new window is an MDI child of frmMain.
        NewForm.MdiParent = frmMain
        NewForm.Show()
    End Sub

    '描画画面の開放（すべて)
    Public Sub DisposeNewform()
        ' Expects NewForm to exist: unlike NewFormShow, this routine has no Nothing check.
        NewForm.Close()
        NewForm.Dispose()
        NewForm = Nothing
    End Sub

    Sub FileExit()
        Dim i As Integer
        ' Closing a form removes it from Application.OpenForms, so counting down keeps the
        ' remaining indexes valid.
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            Dim nwForm As System.Windows.Forms.Form
            nwForm = Application.OpenForms.Item(i)
            nwForm.Close()
        Next

    End Sub

    '新規作成
    ''' <summary>
    ''' Starts a new, empty project: the state the program starts in. The callers close the views
    ''' first. The file name is forgotten, so 上書き保存 asks for one.
    ''' </summary>
    Public Sub FileNew()
        ' Resets the analysis state, Combo1, the title, Pic6/Pic7 and the result buttons and menus.
        外部変数初期化()

        ' flg(3) gates the rock drawing in 斜面形状描画, so a new project shows no rock.
        flg(0) = False : flg(1) = False : flg(2) = False : flg(3) = False
        ' B0i multiplies ScaleXY in Plot画面初期グリッド描画, so 1 restores the unzoomed scale.
        B0i = 1
        Xst = 0   ' the rock's start position of a new project
        strDataName = "" : strTitle = "" : strComment = ""
        ' Array.Clear sets string elements to Nothing and numeric elements to 0.
        System.Array.Clear(strXYShape, 0, strXYShape.Length)
        System.Array.Clear(strMu, 0, strMu.Length)
        System.Array.Clear(strCL, 0, strCL.Length)
        For k As Integer = 0 To CmbIndex.Length - 1 : CmbIndex(k) = -1 : Next   ' -1 = 区分なし
        System.Array.Clear(ParaName, 0, ParaName.Length)
        System.Array.Clear(ParaMatrix, 0, ParaMatrix.Length)
        System.Array.Clear(IMCmbIndex, 0, IMCmbIndex.Length)
        ' With path and name empty, the next save has no file to reuse.
        mFileSave.m_EvlatiaFilePath = ""
        mFileSave.m_EvlatiaFileName = ""
        NewFormCaption = ""

        With frmMain
            ' The old images are disposed before the references are dropped, which frees their GDI
            ' memory at once.
            If .Pic1.Image IsNot Nothing Then .Pic1.Image.Dispose() : .Pic1.Image = Nothing
            If .Pic2.Image IsNot Nothing Then .Pic2.Image.Dispose() : .Pic2.Image = Nothing
            ' Step lamps: red until a step is done, grey until the run can start.
            .Pic1G.Visible = False : .Pic1R.Visible = True
            .Pic2G.Visible = False : .Pic2R.Visible = True
            .Pic3G.Visible = False : .Pic3R.Visible = True
            .Pic4D.Visible = True : .Pic4W.Visible = False : .Pic4Y.Visible = False
            .Pic5D.Visible = True : .Pic5W.Visible = False
            ' Resets every control in Frame4 and Frame1 to a white background, whatever colour
            ' marked it before.
            For Each btn As Control In .Frame4.Controls : btn.BackColor = System.Drawing.Color.White : Next
            For Each btn As Control In .Frame1.Controls : btn.BackColor = System.Drawing.Color.White : Next
            ' The start button is enabled even though 外部変数初期化 has just disabled the result menus.
            .開始.Enabled = True
            .Text1.Text = ""
            .Text2.Text = ""
        End With
    End Sub

    Public Sub 解像度変数設定(ByVal SCXold As Single, ByVal SCYold As Single)

        ' Defaults for sizes that no Case below lists: factors 1, slopeLeft 137 and slopeTop 50.
        m_SCX = 1
        m_SCY = 1

        SCX1 = 1
        SCY1 = 1

        ' 137 equals 2055 / 15, which is what the 1280-wide case computes with m_SCX 1.
        slopeLeft = 137
        slopeTop = 50

        ' The width selects m_SCX. slopeLeft grows with it as 2055·m_SCX / 15, rounded on
        ' assignment to an Integer.
        Select Case ScreenXsize

            Case 1920
                m_SCX = 1.5
                ' Example: 2055 × 1.5 / 15 = 205.5, which rounds to the even value 206.
                slopeLeft = 2055 * m_SCX / 15

            Case 1680
                m_SCX = 1.3125
                slopeLeft = 2055 * m_SCX / 15

            Case 1440
                m_SCX = 1.125
                slopeLeft = 2055 * m_SCX / 15

            Case 1280
                m_SCX = 1
                slopeLeft = 2055 * m_SCX / 15

            Case 1152
                m_SCX = 0.9
                slopeLeft = 2055 * m_SCX / 15

            ' Widths 1024 and 800 share one case, with a narrower base: 500 × 0.8 / 15 ≈ 26.7,
            ' stored as 27.
            Case 1024, 800
                m_SCX = 0.8
                SCX1 = 0.8888889
                slopeLeft = 500 * m_SCX / 15

        End Select

        ' The height selects m_SCY, and slopeTop = 750·m_SCY / 15, i.e. 50·m_SCY, so 1024 gives
        ' the default 50.
        Select Case ScreenYsize

            Case 1200

                ' The 265 offset is removed when the previous height was 600. Case 600 below adds
                ' it when coming from another height, so it applies only while the height is 600.
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 1.171875
                ' Example: 750 × 1.171875 / 15 ≈ 58.6, stored as 59.
                slopeTop = 750 * m_SCY / 15

            Case 1024
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 1
                slopeTop = 750 * m_SCY / 15

            Case 1050
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 1.0253906
                slopeTop = 750 * m_SCY / 15

            Case 960
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 0.9375
                slopeTop = 750 * m_SCY / 15

            Case 900
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 0.87890625
                slopeTop = 750 * m_SCY / 15

            Case 864
                If SCYold = 600 Then MDIX -= 265
                m_SCY = 0.84375
                slopeTop = 750 * m_SCY / 15

            Case 800
                If SCYold = 600 Then MDIX -= 265

                m_SCY = 0.78125
                SCY1 = 0.89592594

                slopeTop = 750 * m_SCY / 15

            Case 768
                If SCYold = 600 Then MDIX -= 265

                m_SCY = 0.75
                SCY1 = 0.85888886

                ' Heights 768 and 600 use a base of 100: 100 × 0.75 / 15 = 5.
                slopeTop = 100 * m_SCY / 15

            Case 600

                ' Adds the 265 offset only on a change to 600, so repeated calls at 600 do not add
                ' it twice.
                If SCYold <> 600 Then
                    MDIX += 265
                End If

                m_SCY = 0.75
                SCY1 = 0.85888886

                slopeTop = 100 * m_SCY / 15

        End Select
        ' Usable client area: screen size minus the border allowances and the MDI gaps.
        MaxScaleHeight = ScreenYsize - (ScreenBTY + MDIY)
        MaxScaleWidth = ScreenXsize - (ScreenBTX + MDIX)

    End Sub

    Public Sub Plot画面初期グリッド描画(ByVal hBitmap As Integer, ByVal BitmapWidth As Integer, _
                                   ByVal BitmapHeight As Integer)

        '---------描画画面の初期設定-----------
        Dim TextLen, hFont, hMemoryDC, hOldFont, hOldBrush As Integer
        Dim FontSizeY As Single

        Dim ptTemp As Point
        Dim NewformHDC As Integer
        '-------------スケール変更なし-------
        Dim zahyo(3) As ZahyoDef
        Dim pen1, penMode As Integer
        Dim i As Integer
        Dim xorg1, yorg1 As Single
        ' Local copies of the shared origin, in pixels, from which the axes and grid are drawn.
        xorg1 = Xorg
        yorg1 = Yorg

        Dim gr As Graphics = NewForm.pict.CreateGraphics()
        Dim mswidth As Single
        Dim bRtn As Integer = 1
        ' Without a bitmap there is nothing to draw into. The Graphics object has already been
        ' created by this point.
        If hBitmap = 0 Then
            Exit Sub
        End If

        ' The picture box's DC serves only as a template for the memory DC and is released at
        ' once.
        NewformHDC = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
        W32.ReleaseHdc(NewformHDC)

        hOldBrush = SelectObject(hMemoryDC, hBitmap)
        Const WHITENESS As Integer = &HFF0062
        ' The WHITENESS raster operation paints the whole bitmap white before anything is drawn.
        bRtn = PatBlt(hMemoryDC, 0, 0, BitmapWidth, BitmapHeight, WHITENESS)

        pitchXY = 10
        SmallX = 0
        SmallY = 0
        Grd = 10
        ' Integer assignment rounds: XY0max 507 gives a pitch of 51 and then XY0max 510, so the
        ' plot side becomes an exact multiple of the pitch.
        Grdpitch0 = XY0max / Grd
        XY0max = Grd * Grdpitch0
        ' Example: a pitch of 50 pixels, pitchXY 10 and B0i 1 give 5 pixels per unit.
        ScaleXY = (Grdpitch0 / pitchXY * mSimulation.B0i)  '5(m)/50pixel(=Grdpitch0)
        '1pixel=0.1m

        ' '---------------目盛り描画------------
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        ' The axes are drawn in black first. The grid pen is gray, and its lines later pass over
        ' the axes.
        pen1 = SelectObject(hMemoryDC, penMode)
        MoveToEx(hMemoryDC, xorg1, yorg1, ptTemp)
        LineTo(hMemoryDC, xorg1, yorg1 - XY0max)
        MoveToEx(hMemoryDC, xorg1, yorg1, ptTemp)
        LineTo(hMemoryDC, xorg1 + XY0max, yorg1)
        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, GridColor)
        pen1 = SelectObject(hMemoryDC, penMode)

        '----------グリッドスケール-------------
        FontSizeY = 400
        ' A 9-point font at weight 400 for the axis numbers.
        mswidth = 9 * CPointToPixelY
        hFont = CreateFont(CInt(mswidth), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(hMemoryDC, hFont)
        SetTextColor(hMemoryDC, RGB(0, 0, 0))
        ' Mode 1 is transparent, so the label text does not paint a background box over the grid
        ' lines.
        SetBkMode(hMemoryDC, 1)
        ' Draws Grd + 1 horizontal lines from the origin upward, each with its value to the left
        ' of the axis.
        For i = 0 To Grd
            MoveToEx(hMemoryDC, xorg1, yorg1 - Grdpitch0 * i, ptTemp)
            LineTo(hMemoryDC, xorg1 + XY0max, yorg1 - Grdpitch0 * i)
            zahyo(1).HY = yorg1 - Grdpitch0 * i - 4
            ' Wider numbers move further left, 6 pixels per digit: 0 starts 18 pixels left of the
            ' axis, 100 starts 30 pixels left.
            If pitchXY * i <= 9 Then
                zahyo(1).HX = xorg1 - 18
            ElseIf pitchXY * i <= 99 Then
                zahyo(1).HX = xorg1 - 24
            ElseIf pitchXY * i <= 999 Then
                zahyo(1).HX = xorg1 - 30

            Else
                zahyo(1).HX = xorg1 - 36
            End If
            ' TextOut takes a byte count. For ASCII digits, the Shift_JIS byte count equals the
            ' character count.
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallX + pitchXY * i).ToString())
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, (SmallX + pitchXY * i).ToString(), TextLen)
        Next i
        ' Vertical lines and their values under the axis, each label centred by a 6-pixel shift
        ' left.
        For i = 0 To Grd
            MoveToEx(hMemoryDC, xorg1 + Grdpitch0 * i, yorg1 - XY0max, ptTemp)
            LineTo(hMemoryDC, xorg1 + Grdpitch0 * i, yorg1)
            zahyo(1).HX = xorg1 + Grdpitch0 * i - 6
            zahyo(1).HY = yorg1 + 10
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallX + pitchXY * i).ToString())

            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, (SmallX + pitchXY * i).ToString(), TextLen)
        Next i
        ' Pen, font and bitmap go back into the DC in reverse order before their handles are
        ' deleted, so no deleted object stays selected.
        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)
        SelectObject(hMemoryDC, hOldFont)
        DeleteObject(hFont)

        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)
        ' The picture box shows the bitmap, and the refresh makes the new grid appear.
        NewForm.Refresh()

    End Sub

    Public Sub 斜面形状描画(ByVal hBitmap As Integer, ByVal pict As PictureBox, _
                             ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                             ByVal tmpGrdpitch As Integer, ByVal tmpGrdX As Integer, _
                             ByVal tmpGrdY As Integer, ByVal tmpPXmax As Integer, _
                             ByVal tmpPYmax As Integer, _
                             ByVal BitmapWidth As Integer, ByVal BitmapHeight As Integer, _
                             ByVal tmpBi As Single, ByVal tmpZahyoDef As ZahyoDef)

        '------------新規画面表示の場合描画面初期表示--------
        Dim gr As Graphics
        Dim hMemoryDC, bRtn, TextLen, hFont, hOldFont As Integer
        Dim hOldBrush As Integer
        Dim NewformHDC, newPen, penMode As Integer
        Dim ptTemp As Point
        Dim temp As Object = Nothing
        Dim tx As Object = Nothing
        Dim ty As Object = Nothing
        Dim endX, endY As Integer
        Dim tscaxy, px, py As Single
        Dim scap As Integer
        Dim i, j As Integer
        Dim HX, HY As Integer
        Dim mswidth As Single

        ' The Graphics object exists only to supply a compatible DC.
        gr = pict.CreateGraphics

        If hBitmap = 0 Then
            Exit Sub
        End If

        ' Pixels per world unit at this zoom. Example: a 50-pixel pitch, pitchXY 10 and tmpBi 2
        ' give 10.
        tscaxy = tmpGrdpitch / pitchXY * tmpBi
        ' The memory DC is compatible with the picture box. The box's own DC is returned right
        ' away.
        NewformHDC = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
        W32.ReleaseHdc(NewformHDC)

        ' The previous bitmap is kept and put back before DeleteDC, which leaves the caller's
        ' bitmap free for the next routine.
        hOldBrush = SelectObject(hMemoryDC, hBitmap)
        Const WHITENESS As Integer = &HFF0062
        bRtn = PatBlt(hMemoryDC, 0, 0, BitmapWidth, BitmapHeight, WHITENESS)

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)

        ' World to pixel: x grows right from tmpXorg and y grows upward from tmpYorg. The pen
        ' starts at point 1 before the loop.
        px = tmpXorg + (X1(1) - SmallX) * tscaxy
        py = tmpYorg - (Y1(1) - SmallY) * tscaxy
        MoveToEx(hMemoryDC, px, py, ptTemp)
        For i = 1 To NP
            px = tmpXorg + (X1(i) - SmallX) * tscaxy
            py = tmpYorg - (Y1(i) - SmallY) * tscaxy
            LineTo(hMemoryDC, px, py)
        Next
        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)

        ' The fill runs while only black lines are on the bitmap, because the flood fill stops at
        ' black. Drawing the gray grid afterwards keeps it visible over the fill.
        Call FillPaint(hMemoryDC, tmpXorg, tmpYorg, tscaxy, BitmapWidth, BitmapHeight)

        '----------グリッド描画--------
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, GridColor)
        newPen = SelectObject(hMemoryDC, penMode)
        ' Rows and columns span tmpPXmax and tmpPYmax, which are scaled by tmpBi.
        For j = 0 To tmpGrdY
            MoveToEx(hMemoryDC, tmpXorg, tmpYorg - tmpGrdpitch * j * tmpBi, ptTemp)
            LineTo(hMemoryDC, tmpXorg + tmpPXmax * tmpBi, tmpYorg - tmpGrdpitch * j * tmpBi)
        Next
        For i = 0 To tmpGrdX
            MoveToEx(hMemoryDC, tmpXorg + tmpGrdpitch * i * tmpBi, tmpYorg - tmpPYmax * tmpBi, ptTemp)
            LineTo(hMemoryDC, tmpXorg + tmpGrdpitch * i * tmpBi, tmpYorg)
        Next
        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)

        '----------グリッドスケール-------------

        If tmpBi = 1 Then
            ' Labels are drawn only at zoom 1. At other zooms only the lines appear.
            scap = 400
            mswidth = 9 * CPointToPixelY
            hFont = CreateFont(CInt(mswidth), 0, 0, 0, scap, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hFont)
            SetTextColor(hMemoryDC, RGB(0, 0, 0))
            SetBkMode(hMemoryDC, 1)
            For j = 0 To tmpGrdY
                ' Vertical-axis labels sit VY·m_SCY above their grid line.
                HY = tmpYorg - tmpGrdpitch * j * tmpBi - tmpZahyoDef.VY * m_SCY
                ' Each extra digit moves the label 6 pixels further left, keeping the numbers
                ' right-aligned against the axis.
                If SmallY + pitchXY * j <= 9 Then
                    HX = tmpXorg - tmpZahyoDef.VX
                ElseIf SmallY + pitchXY * j <= 99 Then
                    HX = tmpXorg - (tmpZahyoDef.VX + 6)
                ElseIf SmallY + pitchXY * j <= 999 Then
                    HX = tmpXorg - (tmpZahyoDef.VX + 12)
                Else
                    HX = tmpXorg - (tmpZahyoDef.VX + 18)
                End If
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallY + pitchXY * j).ToString())
                TextOut(hMemoryDC, HX, HY, (SmallY + pitchXY * j).ToString(), TextLen)
            Next j
            For i = 0 To tmpGrdX
                ' Horizontal-axis labels are shifted HX pixels left and drawn HY·m_SCY below the
                ' origin.
                HX = CInt(tmpXorg + tmpGrdpitch * i * tmpBi - tmpZahyoDef.HX)
                HY = tmpYorg + tmpZahyoDef.HY * m_SCY
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallX + pitchXY * i).ToString())
                TextOut(hMemoryDC, HX, HY, (SmallX + pitchXY * i).ToString(), TextLen)
            Next i
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hFont)
        End If

        ' The profile is drawn in black again because the grid has just been drawn over it.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)

        px = tmpXorg + (X1(1) - SmallX) * tscaxy
        py = tmpYorg - (Y1(1) - SmallY) * tscaxy
        MoveToEx(hMemoryDC, px, py, ptTemp)
        ' This second pass traces points 1 to NP − 1.
        For i = 1 To NP - 1
            px = tmpXorg + (X1(i) - SmallX) * tscaxy
            py = tmpYorg - (Y1(i) - SmallY) * tscaxy
            LineTo(hMemoryDC, px, py)
        Next

        ' Baseline at tmpYorg between the first and last points, plus verticals from both end
        ' points down to it. This is the same closed outline FillPaint drew, now over the grid.
        px = tmpXorg + (X1(1) - SmallX) * tscaxy
        py = tmpYorg - (Y1(1) - SmallY) * tscaxy
        endX = tmpXorg + (X1(NP) - SmallX) * tscaxy
        endY = tmpYorg - (Y1(NP) - SmallY) * tscaxy
        MoveToEx(hMemoryDC, px, tmpYorg, ptTemp)
        LineTo(hMemoryDC, endX, tmpYorg)
        MoveToEx(hMemoryDC, px, py, ptTemp)
        LineTo(hMemoryDC, px, tmpYorg)
        MoveToEx(hMemoryDC, endX, endY, ptTemp)
        LineTo(hMemoryDC, endX, tmpYorg)
        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)

        ' flg(3) set means the rock is drawn at its start position.
        If flg(3) = True Then
            For i = 1 To NP
                ' Finds the first segment whose x range holds Xst.
                If CSng(Xst) >= x(i) And CSng(Xst) <= x(i + 1) Then
                    temp = Koubai(i)
                    ' The surface height at Xst follows the segment line: y(i) + tan(angle)·(Xst −
                    ' x(i)). Example: y(i) 10, tan 0.5 and Xst 1 past x(i) give 10.5.
                    Yst = y(i) + Math.Tan(temp) * (CSng(Xst) - x(i))
                    ' The centre is offset by r along the surface normal. With y measured
                    ' downward, subtracting r·cos puts it above the surface; on a flat segment it
                    ' sits exactly r above.
                    tx = CSng(Xst) + r * Math.Sin(temp)
                    ty = CSng(Yst) - r * Math.Cos(temp)
                    Exit For
                End If
            Next i
            ' Lifts the centre by fallH. The result becomes the shared rock start x00, y00 that
            ' trajectories begin from.
            ty = ty - fallH
            x00 = tx
            y00 = ty
            ' The rock is drawn in red at the same scale as the slope.
            Call CirclePlot(hMemoryDC, tmpXorg, tmpYorg, tscaxy, x00, y00, r, RGB(255, 0, 0))

        End If
        ' Restores the original bitmap and frees the DC; the picture box then refreshes to show
        ' the result.
        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)

        pict.Refresh()

    End Sub
    ''' <summary>軌跡拡大縮小表示
    ''' 
    ''' </summary>
    ''' <param name="hBitmap"></param>
    ''' <param name="pict"></param>
    ''' <param name="tmpXorg"></param>
    ''' <param name="tmpYorg"></param>
    ''' <param name="tmpScaleXY"></param>
    ''' <remarks></remarks>
    Public Sub 軌跡拡大縮小表示(ByVal hBitmap As Integer, ByVal pict As PictureBox, _
                                     ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                                     ByVal tmpScaleXY As Single)

        '----------軌跡--------
        Dim gr As Graphics
        Dim newPen, penMode As Integer
        Dim hMemoryDC, hOldBrush As Integer
        Dim ptTemp As Point
        Dim i, j As Integer
        Dim X, Y As Single

        gr = pict.CreateGraphics

        ' Flag0 marks that simulation results exist. Without them nothing is drawn, and the bitmap
        ' keeps whatever the slope routine painted.
        If Flag0 = True Then
            ' This routine does not clear the bitmap, so trajectories land on top of the slope
            ' drawn before.
            Dim NewformHDC As Integer = W32.GetHdc(gr)
            hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
            W32.ReleaseHdc(NewformHDC)
            gr.Dispose()

            hOldBrush = SelectObject(hMemoryDC, hBitmap)
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, DarkGreen)
            newPen = SelectObject(hMemoryDC, penMode)

            ' Each trajectory starts at the rock centre and continues through its IndexNum(i)
            ' stored points.
            For i = 1 To Ns
                X = tmpXorg + (x00 - SmallX) * tmpScaleXY
                ' Heights are stored as depth below H0: with H0 30, a y of 10 plots at height 20.
                Y = tmpYorg - (H0 - y00 - SmallY) * tmpScaleXY
                MoveToEx(hMemoryDC, X, Y, ptTemp)
                For j = 1 To IndexNum(i)
                    X = tmpXorg + (XXa(i, j) - SmallX) * tmpScaleXY
                    Y = tmpYorg - (H0 - YYa(i, j) - SmallY) * tmpScaleXY
                    LineTo(hMemoryDC, X, Y)
                Next j
                ' After every 20th trajectory the DC is released and the picture refreshed, so
                ' drawing progress shows during long runs; a new DC and pen are then set up.
                If i Mod 20 = 0 Then
                    SelectObject(hMemoryDC, newPen)
                    DeleteObject(penMode)
                    SelectObject(hMemoryDC, hOldBrush)
                    DeleteDC(hMemoryDC)
                    pict.Refresh()
                    ' A memory DC compatible with the screen, since the picture box's DC is not
                    ' fetched again.
                    hMemoryDC = mAPIfunction.CreateCompatibleDC(0)
                    hOldBrush = SelectObject(hMemoryDC, hBitmap)
                    penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, DarkGreen)
                    newPen = SelectObject(hMemoryDC, penMode)

                End If
            Next

            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)

            ' A 5-pixel red pen for marking end points.
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 5, RGB(255, 0, 0))
            newPen = SelectObject(hMemoryDC, penMode)

            For i = 1 To Ns
                X = tmpXorg + (XXa(i, IndexNum(i)) - SmallX) * tmpScaleXY
                Y = tmpYorg - (H0 - YYa(i, IndexNum(i)) - SmallY) * tmpScaleXY
                ' A zero-length line with the wide pen leaves a dot at each trajectory's last
                ' point.
                MoveToEx(hMemoryDC, X, Y, ptTemp)
                LineTo(hMemoryDC, X, Y)
            Next
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)

            SelectObject(hMemoryDC, hOldBrush)
            DeleteDC(hMemoryDC)
            pict.Refresh()

        End If

    End Sub

    Public Sub EHtable軌跡表示(ByVal hBitmap As Integer, ByVal pict As System.Windows.Forms.PictureBox, _
                       ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                       ByVal tmpGrdpitch As Integer, ByVal tmpGrdX As Integer, _
                       ByVal tmpGrdY As Integer, ByVal tmpPXmax As Integer, _
                       ByVal tmpPYmax As Integer, _
                       ByVal BitmapWidth As Integer, ByVal BitmapHeight As Integer, _
                       ByVal tmpBi As Single)

        Dim tScale As Single
        Dim tmpZahyoDef As ZahyoDef

        ' Fixed label offsets for the slope drawing in this view.
        tmpZahyoDef.HX = 6
        tmpZahyoDef.HY = 7
        tmpZahyoDef.VX = 18
        tmpZahyoDef.VY = 5

        ' The same pixels-per-unit value that 斜面形状描画 computes, so the trajectories line up with
        ' the slope.
        tScale = tmpGrdpitch / pitchXY * tmpBi

        ' The slope call clears the bitmap, so it must come before the trajectories that are drawn
        ' over it.
        Call 斜面形状描画(hBitmap, pict, tmpXorg, tmpYorg, tmpGrdpitch, tmpGrdX, tmpGrdY, tmpPXmax, _
                          tmpPYmax, BitmapWidth, BitmapHeight, tmpBi, tmpZahyoDef)

        Call 軌跡拡大縮小表示(hBitmap, pict, tmpXorg, tmpYorg, tScale)

    End Sub

    ''' <summary>EH図描画(ヒストグラムタイプ)
    ''' </summary>
    Public Sub EHtableグラフ表示(ByVal hBitmap As Integer, ByVal pict As System.Windows.Forms.PictureBox, _
                       ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                       ByVal tmpGrdpitch As Integer, ByVal tmpGrdX As Integer, ByVal tmpGrdY As Integer, _
                       ByVal BitmapWidth As Integer, ByVal BitmapHeight As Integer, _
                       ByVal tmpBi As Single)

        Dim tScale As Single

        ' Pixels per unit along x, the same formula as the slope view.
        tScale = tmpGrdpitch / pitchXY * tmpBi

        ' The grid clears the bitmap and sets scaE1 and scaDD1, which the curve routines below
        ' read, so it must run first.
        Call グラフグリッド描画(hBitmap, pict, tmpXorg, tmpYorg, tmpGrdpitch, tmpGrdX, BitmapWidth, BitmapHeight, tmpBi)

        ' ComboData 0 plots the maximum series, 1 the normal confidence series, and any other
        ' value the log-normal series.
        If ComboData = 0 Then
            Call 最大値表示(hBitmap, pict, tmpXorg, tmpYorg, tScale)
        ElseIf ComboData = 1 Then
            Call 正規分布信頼値(hBitmap, pict, tmpXorg, tmpYorg, tScale)
        Else
            Call 対数正規分布信頼値(hBitmap, pict, tmpXorg, tmpYorg, tScale)
        End If
    End Sub

    Public Sub グラフグリッド描画(ByVal hBitmap As Integer, ByVal pict As PictureBox, _
                                 ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                                 ByVal tmpGrdpitch As Integer, ByVal tmpGrdX As Integer, _
                                 ByVal BitmapWidth As Integer, _
                                 ByVal BitmapHeight As Integer, ByVal tmpBi As Single)

        '----------EH図(h-V関係)描画--------
        Dim gr As Graphics
        Dim bRtn As Integer
        Dim hMemoryDC, hFont, hOldFont As Integer

        gr = pict.CreateGraphics
        ' Returns before creating any DC when no bitmap is given.
        If hBitmap = 0 Then
            Exit Sub
        End If
        Dim lfWeight As Integer = 400

        Dim ptTemp As Point
        Dim j, i As Integer
        Dim newPen, NewformHDC2, penMode As Integer
        Dim hOldBrush As Integer
        '----------グリッドスケール-------------
        Dim TextLen As Integer
        Dim zahyo(3) As ZahyoDef

        Dim FontSizeY As Single

        Dim EH1 As Single
        ' EH1 is computed here, but the row and column layout below uses m_SCY and tmpGrdpitch
        ' directly.
        EH1 = tmpGrdpitch / pitchXY * tmpBi

        ' Same memory-DC pattern as the other routines, with the box's DC released at once.
        NewformHDC2 = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC2)
        W32.ReleaseHdc(NewformHDC2)

        hOldBrush = SelectObject(hMemoryDC, hBitmap)
        Const WHITENESS As Integer = &HFF0062
        bRtn = PatBlt(hMemoryDC, 0, 0, BitmapWidth, BitmapHeight, WHITENESS)

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, GridColor)
        newPen = SelectObject(hMemoryDC, penMode)
        Dim mswidth As Single
        FontSizeY = 400
        mswidth = 9 * CPointToPixelY
        hFont = CreateFont(CInt(mswidth), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(hMemoryDC, hFont)
        SetTextColor(hMemoryDC, RGB(0, 0, 0))
        SetBkMode(hMemoryDC, 1)

        ' Both expressions reduce to 20·m_SCY divided by the row value. Example: m_SCY 1 and scaEV
        ' 50 give 0.4 pixels per unit, so the top line, 200 pixels up, is 500.
        scaE1 = 20 * m_SCY * 10 / (scaEV * 10)
        scaDD1 = 20 * m_SCY * 10 / (scaDV * 10)

        ' Eleven horizontal lines, 20·m_SCY pixels apart, for ten rows in all.
        For j = 0 To 10

            MoveToEx(hMemoryDC, tmpXorg, tmpYorg - 20 * m_SCY * j, ptTemp)

            LineTo(hMemoryDC, tmpXorg + PX2max * tmpBi, tmpYorg - 20 * m_SCY * j)

        Next j
        ' The column count comes from the module-level GrdX1, and column labels read SmallX +
        ' pitchXY·i.
        For i = 0 To GrdX1

            MoveToEx(hMemoryDC, tmpXorg + tmpGrdpitch * i * tmpBi, tmpYorg - 20 * m_SCY * 10, ptTemp)
            LineTo(hMemoryDC, tmpXorg + tmpGrdpitch * i * tmpBi, tmpYorg)
            zahyo(1).HX = tmpXorg + tmpGrdpitch * i * tmpBi - 10
            zahyo(1).HY = tmpYorg + 7 * m_SCY
            ' Each label is centred 10 pixels left of its column and placed 7·m_SCY below the
            ' axis.
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallX + pitchXY * i).ToString())
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, (SmallX + pitchXY * i).ToString(), TextLen)

        Next i

        ' Switches to a black pen for the frame drawn over the gray grid.
        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)

        ' Left and right edges: the right one is at column GrdX1, while the top and bottom lines
        ' run to PX2max·tmpBi.
        MoveToEx(hMemoryDC, tmpXorg, tmpYorg - 20 * m_SCY * 10, ptTemp)
        LineTo(hMemoryDC, tmpXorg, tmpYorg)
        ' The right edge sits on the last grid column.
        MoveToEx(hMemoryDC, tmpXorg + tmpGrdpitch * GrdX1 * tmpBi, tmpYorg - 20 * m_SCY * 10, ptTemp)
        LineTo(hMemoryDC, tmpXorg + tmpGrdpitch * GrdX1 * tmpBi, tmpYorg)

        MoveToEx(hMemoryDC, tmpXorg, tmpYorg, ptTemp)
        LineTo(hMemoryDC, tmpXorg + PX2max * tmpBi, tmpYorg)

        MoveToEx(hMemoryDC, tmpXorg, tmpYorg - 20 * m_SCY * 10, ptTemp)
        LineTo(hMemoryDC, tmpXorg + PX2max * tmpBi, tmpYorg - 20 * m_SCY * 10)

        If tmpBi = 1 Then
            Dim howlong As Integer

            '段ずつの文字列が違う
            howlong = (scaEV * 10).ToString().Length
            ' The vertical caption clears the widest right-hand label. For scaEV 50, the top label
            ' "500" has 3 characters, so the caption starts 6·3 + 20 = 38 pixels right of the
            ' plot.
            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + BT1)
            zahyo(1).HY = tmpYorg - 140 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("エ")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "エ", TextLen)

            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + BT1)
            zahyo(1).HY = tmpYorg - 125 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("ネ")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "ネ", TextLen)

            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + BT1)
            zahyo(1).HY = tmpYorg - 110 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("ル")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "ル", TextLen)

            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + BT1)
            zahyo(1).HY = tmpYorg - 95 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("ギ")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "ギ", TextLen)

            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + BT1)
            zahyo(1).HY = tmpYorg - 80 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("｜")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "｜", TextLen)

            ' "(KJ)" is wider than one character, so it starts 6 pixels further left than the
            ' letters above it.
            zahyo(1).HX = tmpXorg + PX2max * tmpBi + (6 * howlong + 14)
            zahyo(1).HY = tmpYorg - 60 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("(KJ)")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "(KJ)", TextLen)

            '------------横方向ラベル----------
            For j = 0 To 10
                ' Right-hand energy labels, j·scaEV on row j, right-aligned using the width of the
                ' largest label.
                ZahyoR(hMemoryDC, tmpXorg, tmpYorg, tmpBi, j * scaEV, j, howlong)

            Next j

            '------------縦方向ラベル----------
            zahyo(1).HX = tmpXorg - 38
            ' Caption letters left of the plot, stacked 15·m_SCY apart, one character per line.
            zahyo(1).HY = tmpYorg - 140 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("跳")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "跳", TextLen)

            zahyo(1).HX = tmpXorg - 38
            zahyo(1).HY = tmpYorg - 125 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("躍")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "躍", TextLen)

            zahyo(1).HX = tmpXorg - 38
            zahyo(1).HY = tmpYorg - 110 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("量")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "量", TextLen)

            zahyo(1).HX = tmpXorg - 41
            zahyo(1).HY = tmpYorg - 90 * m_SCY
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("(m)")
            TextOut(hMemoryDC, zahyo(1).HX, zahyo(1).HY, "(m)", TextLen)

            ' A row value ending in .5 would give half values on odd rows, which the "##0" label
            ' format cannot show. Example: scaDV 2.5 labels only rows 0, 2, 4…, reading 0, 5, 10….
            If (scaDV - Int(scaDV)) <> dd Then
                For j = 0 To 10
                    ZahyoL(hMemoryDC, tmpXorg, tmpYorg, j * scaDV, j)
                Next j
            Else
                ' Only even rows are labelled when the row value ends in .5.
                For j = 0 To 10
                    If j Mod 2 = 0 Then
                        ZahyoL(hMemoryDC, tmpXorg, tmpYorg, scaDV * j, j)
                    End If
                Next j
            End If
        End If

        SelectObject(hMemoryDC, hOldFont)
        DeleteObject(hFont)
        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)

        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)

    End Sub

    Private Sub ZahyoR(ByVal hMemoryDC As Integer, ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                       ByVal tmpBi As Single, ByVal EN As Single, ByVal i As Integer, ByVal j As Integer)
        Dim HX, HY, TextLen As Integer
        ' The label is centred on row i by lifting it 4·m_SCY.
        HY = tmpYorg - 20 * m_SCY * i - 4 * m_SCY
        ' Parameter j is the character count of the largest label, and each extra digit of EN
        ' moves the label 6 pixels left. Example with j 3: 500 starts at +8 and 0 starts at +20,
        ' so both end together.
        If EN <= 9 Then
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * j + 2))
        ElseIf EN <= 99 Then
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * (j - 1) + 2))
        ElseIf EN <= 999 Then
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * (j - 2) + 2))
        ElseIf EN <= 9999 Then
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * (j - 3) + 2))
        ElseIf EN <= 99999 Then
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * (j - 4) + 2))
        Else
            HX = CInt(tmpXorg + PX2max * tmpBi + (6 * (j - 5) + 2))
        End If
        ' "##0" prints whole numbers with no leading zeros.
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(EN.ToString("##0"))
        TextOut(hMemoryDC, HX, HY, EN.ToString("##0"), TextLen)

    End Sub

    Private Sub ZahyoL(ByVal hMemoryDC As Integer, ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                       ByVal EN As Single, ByVal i As Integer)

        Dim HX, HY, TextLen As Integer
        ' Same vertical placement as ZahyoR, for labels left of the plot.
        HY = tmpYorg - 20 * m_SCY * i - 4 * m_SCY
        ' About 6 pixels further left per digit: 5 starts 12 pixels left of the origin and 25
        ' starts 18.
        If EN <= 9 Then
            HX = tmpXorg - 12
        ElseIf EN <= 99 Then
            HX = tmpXorg - 18

        ElseIf EN <= 999 Then
            HX = tmpXorg - 24
        ElseIf EN <= 9999 Then
            HX = tmpXorg - 30
        ElseIf EN <= 99999 Then
            HX = tmpXorg - 35
        Else
            HX = tmpXorg - 41
        End If
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(EN.ToString("##0"))
        TextOut(hMemoryDC, HX, HY, EN.ToString("##0"), TextLen)

    End Sub

    Public Sub 最大値表示(ByVal hBitmap As Integer, ByVal pict As System.Windows.Forms.PictureBox, _
                       ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, ByVal tmpScaleXY As Single)

        '----------h-V関係--------
        Dim gr As Graphics
        Dim newPen, penMode As Integer
        Dim hMemoryDC, hOldBrush As Integer
        Dim ptTemp As Point
        Dim j As Integer

        ' Draws over the grid bitmap from グラフグリッド描画 without clearing it.
        gr = pict.CreateGraphics
        Dim NewformHDC As Integer = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
        W32.ReleaseHdc(NewformHDC)

        ' Keeps the caller's previous bitmap so it can be selected back before DeleteDC.
        hOldBrush = SelectObject(hMemoryDC, hBitmap)

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(255, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)
        Dim X, Y As Single
        ' The pen moves to the first sample without drawing. Later samples are joined by lines.
        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        Y = tmpYorg - E1(0) * scaE1
        MoveToEx(hMemoryDC, X, Y, ptTemp)
        ' A value of −1 breaks the line: the pen jumps to sample j + 1, so a −1 at index mp reads
        ' index mp + 1. Example: {5, 8, −1, 6, 7} draws samples 0 to 1, then 3 to 4.
        For j = 1 To mp
            If E1(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - E1(j) * scaE1
                LineTo(hMemoryDC, X, Y)
            Else
                ' The jump target is drawn as a zero-length line on the next pass, and the line
                ' continues from it.
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - E1(j + 1) * scaE1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        ' The jump-height series in blue, scaled by scaDD1, with the same gap rule.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 255))
        newPen = SelectObject(hMemoryDC, penMode)

        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        ' Starts the blue line at sample 0.
        Y = tmpYorg - DD1(0) * scaDD1
        MoveToEx(hMemoryDC, X, Y, ptTemp)
        For j = 1 To mp
            If DD1(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD1(j) * scaDD1
                LineTo(hMemoryDC, X, Y)
            Else
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD1(j + 1) * scaDD1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)

    End Sub

    Public Sub 正規分布信頼値(ByVal hBitmap As Integer, ByVal pict As System.Windows.Forms.PictureBox, _
                       ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, ByVal tmpScaleXY As Single)

        Dim gr As Graphics
        Dim newPen, penMode As Integer
        Dim hMemoryDC, hOldBrush As Integer
        Dim ptTemp As Point
        Dim j As Integer

        ' Same drawing as 最大値表示, with the E2 and DD2 series.
        gr = pict.CreateGraphics
        Dim NewformHDC As Integer = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
        W32.ReleaseHdc(NewformHDC)

        hOldBrush = SelectObject(hMemoryDC, hBitmap)
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(255, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)
        Dim X, Y As Single

        ' Red energy line from the first sample, with −1 marking gaps.
        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        Y = tmpYorg - E2(0) * scaE1

        MoveToEx(hMemoryDC, X, Y, ptTemp)
        For j = 1 To mp
            If E2(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - E2(j) * scaE1
                LineTo(hMemoryDC, X, Y)
            Else
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - E2(j + 1) * scaE1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        ' Blue jump-height line with the same gap handling.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 255))
        newPen = SelectObject(hMemoryDC, penMode)

        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        Y = tmpYorg - DD2(0) * scaDD1

        MoveToEx(hMemoryDC, X, Y, ptTemp)
        For j = 1 To mp
            If DD2(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD2(j) * scaDD1
                LineTo(hMemoryDC, X, Y)
            Else
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD2(j + 1) * scaDD1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)

        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)

    End Sub

    Public Sub 対数正規分布信頼値(ByVal hBitmap As Integer, ByVal pict As System.Windows.Forms.PictureBox, _
                       ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, ByVal tmpScaleXY As Single)

        Dim gr As Graphics
        Dim newPen, penMode As Integer
        Dim hMemoryDC, hOldBrush As Integer
        Dim ptTemp As Point
        Dim j As Integer

        ' Same drawing as 最大値表示, with the E3 and DD3 series.
        gr = pict.CreateGraphics
        Dim NewformHDC As Integer = W32.GetHdc(gr)

        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC)
        W32.ReleaseHdc(NewformHDC)

        hOldBrush = SelectObject(hMemoryDC, hBitmap)
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(255, 0, 0))
        newPen = SelectObject(hMemoryDC, penMode)
        Dim X, Y As Single
        ' Red energy line; −1 values break it.
        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        Y = tmpYorg - E3(0) * scaE1

        MoveToEx(hMemoryDC, X, Y, ptTemp)
        For j = 1 To mp
            If E3(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - E3(j) * scaE1
                LineTo(hMemoryDC, X, Y)
            Else
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - E3(j + 1) * scaE1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        ' Blue jump-height line with the same gap rule.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 255))
        newPen = SelectObject(hMemoryDC, penMode)

        X = tmpXorg + (Xstep(0) - SmallX) * tmpScaleXY
        Y = tmpYorg - DD3(0) * scaDD1

        MoveToEx(hMemoryDC, X, Y, ptTemp)
        For j = 1 To mp
            If DD3(j) <> -1 Then
                X = tmpXorg + (Xstep(j) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD3(j) * scaDD1
                LineTo(hMemoryDC, X, Y)
            Else
                X = tmpXorg + (Xstep(j + 1) - SmallX) * tmpScaleXY
                Y = tmpYorg - DD3(j + 1) * scaDD1
                MoveToEx(hMemoryDC, X, Y, ptTemp)
            End If
        Next

        SelectObject(hMemoryDC, newPen)
        DeleteObject(penMode)
        SelectObject(hMemoryDC, hOldBrush)
        DeleteDC(hMemoryDC)

    End Sub

    'EH図用標線描画
    Public Sub FillPaint(ByVal pHDC As Integer, ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                         ByVal tmpScaleXY As Single, _
                         ByVal BitmapWidth As Integer, ByVal BitmapHeight As Integer)

        Dim penMode, newPen As Integer
        Dim i, lx, ly, rx, intFillX, intFillY As Integer
        Dim hBrush, hOldBrush As Integer
        Dim ResultPoint As Integer
        Dim ptTemp As Point
        Dim SPX1, SPY1, EPX1, EPY1, ii, jj As Integer
        Dim sx1 As Single
        Dim slopeX0, slopeY0, rightX0, rightY0, BitmapY As Integer

        ' Black lines are the boundary the flood fills stop at, so the closing lines must be
        ' black.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(pHDC, penMode)

        ' Pixel positions of the profile's first and last points.
        slopeX0 = CInt(tmpXorg + (X1(1) - SmallX) * tmpScaleXY)
        slopeY0 = CInt(tmpYorg - (Y1(1) - SmallY) * tmpScaleXY)
        rightX0 = CInt(tmpXorg + (X1(NP) - SmallX) * tmpScaleXY)
        rightY0 = CInt(tmpYorg - (Y1(NP) - SmallY) * tmpScaleXY)
        ' Both verticals and the baseline close the region under the profile.
        MoveToEx(pHDC, slopeX0, slopeY0, ptTemp)
        LineTo(pHDC, slopeX0, tmpYorg)
        MoveToEx(pHDC, rightX0, rightY0, ptTemp)
        LineTo(pHDC, rightX0, tmpYorg)
        MoveToEx(pHDC, slopeX0, tmpYorg, ptTemp)
        LineTo(pHDC, rightX0, tmpYorg)

        SelectObject(pHDC, newPen)
        DeleteObject(penMode)

        ' The fill's base row is the baseline clamped to the bitmap: tmpYorg 520 in a bitmap 500
        ' high uses 500, so fill seeds sit at y 499.
        If tmpYorg < BitmapHeight Then
            BitmapY = tmpYorg
        Else
            BitmapY = BitmapHeight
        End If
        ' jj is the bitmap's right edge; ii is the left end of the current region to fill.
        jj = BitmapWidth
        ii = slopeX0
        ' A profile that starts left of the bitmap begins its first region at x 0.
        If ii < 0 Then
            ii = 0
        End If
        '********************
        '*斜面形状塗りつぶし*
        '********************
        For i = 2 To NP
            ' Each segment runs from point i − 1 to point i in pixel coordinates.
            SPX1 = CInt(tmpXorg + (X1(i - 1) - SmallX) * tmpScaleXY)
            SPY1 = CInt(tmpYorg - (Y1(i - 1) - SmallY) * tmpScaleXY)
            EPX1 = CInt(tmpXorg + (X1(i) - SmallX) * tmpScaleXY)
            EPY1 = CInt(tmpYorg - (Y1(i) - SmallY) * tmpScaleXY)

            ' A segment is skipped only when both of its ends lie on the base row.
            If SPY1 <> BitmapY Or EPY1 <> BitmapY Then
                If SPX1 <> EPX1 Then
                    ' SIP2 gets this segment and a horizontal line at the base row, from SPX1 to
                    ' SPX1 + 500, in mode 1; its result is the x where the slope meets the base.
                    sx1 = SIP2(SPX1, SPY1, EPX1, EPY1, SPX1, BitmapY, SPX1 + 500, BitmapY, 1)
                    intFillX = CInt(sx1)
                Else
                    intFillX = SPX1
                End If
                If SPY1 <> EPY1 Then
                    ' In mode 2, SIP2 gets a vertical line at the right edge jj; its result is the
                    ' y where the profile crosses that edge.
                    sx1 = SIP2(SPX1, SPY1, EPX1, EPY1, jj, SPY1, jj, SPY1 + 500, 2)
                    intFillY = CInt(sx1)
                Else
                    intFillY = SPY1
                End If

                ' Horizontal and vertical segments get −100, which fails the range tests below.
                If SPY1 = EPY1 Then
                    intFillX = -100
                End If
                If SPX1 = EPX1 Then
                    intFillY = -100
                End If

                ' Only a crossing inside the segment's x span and inside the bitmap counts.
                If intFillX >= SPX1 And intFillX <= EPX1 And intFillX >= 0 And intFillX <= BitmapWidth Then
                    ' On screen the end is higher than the start, so the profile rises off the
                    ' base here. This crossing becomes the left end of the next region.
                    If SPY1 > EPY1 Then
                        ii = intFillX
                    Else
                        ' The profile comes down to the base, closing a region between ii and
                        ' here.
                        rx = intFillX
                        ' The seed is halfway across, one pixel above the base row. Example: ii
                        ' 100 and a crossing at 300 seed at (200, base − 1).
                        lx = CInt((ii + rx) / 2)
                        ly = BitmapY - 1
                        hBrush = CreateSolidBrush(RGB(255, 250, 170))
                        hOldBrush = SelectObject(pHDC, hBrush)

                        ' Mode 0 fills outward until black pixels. The light yellow brush selected
                        ' above is the fill colour.
                        ResultPoint = ExtFloodFill(pHDC, lx, ly, RGB(0, 0, 0), 0)
                        SelectObject(pHDC, hOldBrush)
                        DeleteObject(hBrush)
                    End If
                End If
                ' The last segment ends above the base inside the bitmap, so the final region is
                ' closed at its end point.
                If i = NP And EPX1 <= jj And EPY1 < BitmapY Then

                    rx = EPX1
                    lx = CInt((ii + rx) / 2)
                    ' Keeps the seed off the black vertical at the end point: with ii equal to 400
                    ' and an end at 400, the seed moves to 399.
                    If lx = EPX1 Then
                        lx = lx - 1
                    End If
                    ly = BitmapY - 1
                    hBrush = CreateSolidBrush(RGB(255, 250, 170))
                    hOldBrush = SelectObject(pHDC, hBrush)

                    ResultPoint = ExtFloodFill(pHDC, lx, ly, RGB(0, 0, 0), 0)

                    SelectObject(pHDC, hOldBrush)
                    DeleteObject(hBrush)
                End If
                ' The segment crosses the right edge above the base. The region is filled from ii
                ' to the edge, and the loop stops because later segments lie off the bitmap.
                If SPX1 <= jj And EPX1 >= jj And intFillY < BitmapY Then
                    rx = jj
                    lx = CInt((ii + rx) / 2)
                    ly = BitmapY - 1
                    hBrush = CreateSolidBrush(RGB(255, 250, 170))
                    hOldBrush = SelectObject(pHDC, hBrush)
                    ResultPoint = ExtFloodFill(pHDC, lx, ly, RGB(0, 0, 0), 0)

                    SelectObject(pHDC, hOldBrush)
                    DeleteObject(hBrush)
                    ' No further segments are examined once the right edge is reached.
                    Exit For
                End If

            End If
        Next i

    End Sub
    Public Sub CirclePlot(ByVal pHDC As Integer, ByVal tmpXorg As Integer, ByVal tmpYorg As Integer, _
                          ByVal tmpScaleXY As Single, ByRef X1 As Object, _
                          ByRef Y1 As Object, ByVal radius As Single, ByVal RGBColor As Integer)
        Dim PX1, PY1, PR1 As Single
        Dim hPen, hOldPen, hBrush, hOldBrush, ResultPoint As Integer

        ' X1 and Y1 here are the rock centre passed ByRef, not the module's slope arrays.
        PX1 = tmpXorg + (X1 - SmallX) * tmpScaleXY
        ' y is measured downward from H0, as in the trajectory drawing.
        PY1 = tmpYorg - (H0 - Y1 - SmallY) * tmpScaleXY

        hPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGBColor)
        hOldPen = SelectObject(pHDC, hPen)
        hBrush = CreateSolidBrush(RGBColor)
        ' Pen and brush share the colour, so the ellipse is drawn as a solid disc.
        hOldBrush = SelectObject(pHDC, hBrush)

        ' Radius in pixels: r 0.5 at 5 pixels per unit gives 2.5.
        PR1 = radius * tmpScaleXY
        Ellipse(pHDC, CInt(PX1 - PR1), CInt(PY1 - PR1), CInt(PX1 + PR1), CInt(PY1 + PR1))

        ' The flood fill, bounded by the same colour, runs only for a pixel radius of at least 2.
        ' For example, 0.3 × 5 = 1.5 skips it.
        If PR1 >= 2 Then ResultPoint = ExtFloodFill(pHDC, CInt(PX1), CInt(PY1), RGBColor, 0)
        SelectObject(pHDC, hOldPen)
        DeleteObject(hPen)
        SelectObject(pHDC, hOldBrush)
        DeleteObject(hBrush)
    End Sub

    Public Function MyInt(ByVal tempX As Single, ByVal tempY As Single) As Single
        Dim dm, hm As Single
        Dim dn As Integer
        ' MyInt rounds tempX down to a multiple of tempY.
        dm = tempX / tempY
        hm = dm
        dn = CInt(hm)
        ' An exact multiple is returned as is, even when the division lands slightly under the
        ' whole number: 2.5 with step 0.5 gives 2.5.
        If tempX = dn * tempY Then
            MyInt = dn * tempY
        Else
            ' Otherwise it floors: 2.37 with step 0.5 gives Int(4.74) × 0.5 = 2.0, and −1.2 gives
            ' −3 × 0.5 = −1.5.
            MyInt = Int(dm) * tempY
        End If
    End Function

    Public Sub 外部変数初期化()
        'フラグ初期化
        Dim ComboIndex As Integer

        ' With Flag0 False, the trajectory drawing and every histogram entry point return without
        ' drawing.
        Flag0 = False
        ' Indicate(1) to Indicate(3) start at 1.
        For ComboIndex = 1 To 3
            Indicate(ComboIndex) = 1
        Next

        ' Combo1 ends with one item, "新規パターン", selected.
        With frmMain.Combo1
            .Items.Clear()
            .Items.Add("新規パターン")
            .SelectedIndex = 0

        End With

        Pn = 1
        ' ReDim gives fresh zeroed arrays with indexes 0 to 20, and Pn starts again at 1.
        ReDim Rnd1(20)
        ReDim Rnd2(20)
        ReDim PatternName(20)

        ' The window title is fixed text followed by NewVersion in lower case.
        frmMain.Text = "落石シミュレーションEvlatia.Net" & Space(1) & NewVersion.ToLower

        With frmMain
            .Pic6G.Visible = False
            .Pic6R.Visible = True
            .Pic7G.Visible = False
            .Pic7R.Visible = True
            ' Result buttons and menus start disabled; nothing in this routine re-enables them.
            .軌跡図表示.Enabled = False
            .計算過程表示.Enabled = False
            .照査点設定.Enabled = False
            .分析設定.Enabled = False
            .照査点1分析.Enabled = False
            .照査点2分析.Enabled = False
            .照査点3分析.Enabled = False
            .分析結果一覧.Enabled = False
            .mnuSimuStart.Enabled = False
            .mnuSimuHalt.Enabled = False
            .mnuTraceShow.Enabled = False
            .mnuMonitor.Enabled = False
            .mnuInspectPointSetting.Enabled = False
            .mnuAnalySetting.Enabled = False
            .mnuInspectAnaly1.Enabled = False
            .mnuInspectAnaly2.Enabled = False
            .mnuInspectAnaly3.Enabled = False
            .mnuresultShow.Enabled = False

        End With

        ' Opt7 of 0 lets the histogram calculations take the distribution choice from Opt3, Opt4
        ' and Opt5.
        For ComboIndex = 1 To 3
            For jj As Integer = 1 To 3
                Opt7(ComboIndex, jj) = 0
            Next
        Next
        For ComboIndex = 1 To 3
            Opt3(ComboIndex) = 0
            Opt4(ComboIndex) = 0
            Opt5(ComboIndex) = 0
        Next
        FlagtestLine(1) = False
        FlagtestLine(2) = False
        FlagtestLine(3) = False
        FlagTH(1) = 0
        FlagTH(2) = 0
        FlagTH(3) = 0
        ' With OptANL 1 and Opt7 0, the calculations set FlagNormDist and FlagLogDist from the
        ' Opt3/4/5 choice.
        OptANL = 1
        pV_Renamed = 0.05 '有意水準（有意確率α)
        sngDV = 5.991 'カイ二乗値
        OptD7 = 0
        ' Fixed bin count, used whenever Opt67 is not 1.
        histDiv = 8
        ' Candidate bin widths for 分割数設定, ascending in 1-2-5 steps from 0.001 (the relation
        ' charts label steps of 0.01 and below with three decimals); each start is a multiple of
        ' its own width.
        For ComboIndex = 0 To 63
            ' Example: index 7 gives 2 × 10^(2 − 3) = 0.2, and index 9 gives 1.
            STW(ComboIndex) = CSng({1, 2, 5}(ComboIndex Mod 3) * 10 ^ (ComboIndex \ 3 - 3))
            ST(ComboIndex) = STW(ComboIndex)
        Next

        ' Opt89 True makes the histograms and relation charts read the analysis arrays sD, sV, sE
        ' and sB with DataNum, rather than the on-screen data with FNs.
        Opt56 = True
        ' Opt67 1 selects Sturges' rule for the bin count.
        Opt67 = 1
        Opt89 = True
        OptDA = True
        OptAB = True

        strProb = "95"
        ProbX = 1.644853 '正規化変量(信頼率）
        CMBListIndex = 4
        TableNO = 1
        VSmove(3) = 0
        VSmove(4) = 0
        VSmove(5) = 0

        Vmove1 = 0
        Hmove1 = 0
        Vmove2 = 0
        Hmove2 = 0
        Vmove3 = 0
        Hmove3 = 0

        Vmove4 = 0

        currTab(1) = 0
        currTab(2) = 0
        currTab(3) = 0

        HEHtable = 0
        VEHtable = 0
        ' ComboData 0 makes EHtableグラフ表示 plot the maximum series.
        ComboData = 0
        ' Bi back to 1.
        Bi = 1
        ' FlagNewEHtable True.
        FlagNewEHtable = True

        IndicateNO = 1
        monitorRow = 1
        ' Pattern arrays and Pn are reset again, after the options above have been set.
        ReDim Rnd1(20)
        ReDim Rnd2(20)
        ReDim PatternName(20)
        Pn = 1
        With frmMain.Combo1
            .Items.Clear()
            .Items.Add("新規パターン")
            .SelectedIndex = 0

        End With
    End Sub

    Public Sub brnd(ByVal sig As Single, ByVal m As Single, ByRef srn As Single, ByRef RndB As Single)

        ' Double keeps the division of the generator states by 2^32 in double precision.
        Dim Sm1, Sm2 As Double
        Do
            ' Two linear congruential generators, each computing (1664525·v + 1) mod 2^32 as v −
            ' Int(v / 2^32)·2^32. Their states persist between calls.
            XXn = 1664525 * XXn + 1# - Int((1664525 * XXn + 1#) / 4294967296.0#) * 4294967296.0#
            YYn = 1664525 * YYn + 1# - Int((1664525 * YYn + 1#) / 4294967296.0#) * 4294967296.0#
            ' A zero state is skipped, since Log(0) has no value.
            If (XXn <> 0 And YYn <> 0) Then
                Sm1 = XXn / 4294967296.0#
                Sm2 = YYn / 4294967296.0#
                RndB = Sm1
                ' Box–Muller: sqrt(−2 ln u1)·cos(2π u2) is standard normal, then scaled by sig and
                ' shifted by m. RndB returns u1.
                srn = sig * System.Math.Sqrt(-2.0# * System.Math.Log(Sm1)) * System.Math.Cos(2.0# * pai * Sm2) + m
                ' Draws are kept only within ±1.96·sig of m, with both generators advanced on each
                ' retry. Example: sig 2 and m 10 accept 6.08 to 13.92.
                If (srn >= -1.96 * sig + m And srn <= 1.96 * sig + m) Then
                    Exit Do
                End If
            End If
        Loop

    End Sub

    '跳ね量ヒストグラム作成
    Private Function 跳躍量ヒストグラム計算(ByVal tempNO As Integer, ByRef histnum As Integer, _
                                    ByRef histMin As Single, ByRef stepD As Single) As Boolean

        ' 計算データ中の最大値D1max、最小値D1minに丸める
        DistMax = 0
        Dim FN1 As Integer '山データ数
        Dim i, k, s As Integer
        Dim D1 As Integer
        Dim rowDDD As Single
        Dim histMax As Single
        ' Opt89 selects the analysis data sD(1…DataNum); otherwise the on-screen data sFD(1…FNs)
        ' is used.
        If Opt89 Then '解析データの場合
            D1max = 0
            D1min = 10000
            ' The range search starts from a minimum of 10000 and a maximum of 0.
            For k = 1 To DataNum
                If sD(k) > D1max Then
                    D1max = sD(k)
                End If
                If sD(k) < D1min Then
                    D1min = sD(k)
                End If
            Next k
            ' Fewer than BT1 (20) values returns False, and the callers draw nothing. D1max and
            ' D1min have already been updated.
            If DataNum < BT1 Then
                Return False
            End If
            FN1 = DataNum

        Else 'シミュレーション画面上のデータの場合
            D1max = 0
            D1min = 10000
            For k = 1 To FNs
                If sFD(k) > D1max Then
                    D1max = sFD(k)
                End If
                If sFD(k) < D1min Then
                    D1min = sFD(k)
                End If
            Next k
            If FNs < BT1 Then
                Return False
            End If
            FN1 = FNs

        End If

        ' Either rule gives the bin count. 分割数設定 then picks the width and start so that that many
        ' bins cover D1min to D1max.
        If Opt67 = 1 Then
            ' Example: 100 values give 8 bins.
            histnum = SturgesFomula(FN1)
            分割数設定(D1max, D1min, histnum, stepD, histMin)

        Else '

            histnum = histDiv
            分割数設定(D1max, D1min, histnum, stepD, histMin)
        End If

        '分割日と分割の最大値を自動設定するとき
        histMax = histMin + stepD * histnum

        ' Bins 1 to histnum are used; index 0 stays empty.
        ReDim hist(histnum)
        For s = 1 To histnum
            hist(s) = 0
        Next s

        '解析手法は自動の時、正規対数正規自動判定から分布グラフ画面の選択内容を要因第１行目のデータに当てる
        If OptANL = 1 And Opt7(1, tempNO) = 0 Then
            ' Opt3 1 fits normal, 2 log-normal, 3 both. Other values keep the flags from earlier
            ' calls.
            If Opt3(tempNO) = 1 Then
                FlagNormDist(1) = True
                FlagLogDist(1) = False
            ElseIf Opt3(tempNO) = 2 Then
                FlagNormDist(1) = False
                FlagLogDist(1) = True
            ElseIf Opt3(tempNO) = 3 Then
                FlagNormDist(1) = True
                FlagLogDist(1) = True
            End If

        End If

        ' Fills the bins from whichever data source was chosen above.
        If Opt89 Then
            For i = 1 To DataNum
                rowDDD = (sD(i) - histMin) / stepD
                ' Bins are 1-based: bin k holds values from histMin + (k − 1)·stepD up to just
                ' below histMin + k·stepD. Example: histMin 1.0, stepD 0.5 and a value of 2.3 give
                ' Int(2.6) + 1, which is bin 3. The last bin also holds its upper edge, where
                ' 分割数設定 puts the maximum when the span is an exact multiple of the width.
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            ' Converts counts to percentages of the sample: 7 of 35 gives 20.
            For i = 1 To histnum
                hist(i) = hist(i) / DataNum * 100
            Next i
            ' Curve parameters come from Ave1/Sigma1 for the normal fit and Ave2/Sigma2 for the
            ' log-normal fit. The log-normal density uses them as the mean and σ of Log(x).
            If FlagNormDist(1) = True Then
                正規分布計算(histnum, histMin, Ave1(1), Sigma1(1), stepD)
                正規累計分布(histnum, histMin, Ave1(1), Sigma1(1), stepD)
            End If
            If FlagLogDist(1) = True Then
                対数正規分布計算(histnum, histMin, Ave2(1), Sigma2(1), stepD)
                対数正規累計分布(histnum, histMin, Ave2(1), Sigma2(1), stepD)
            End If
        Else
            ' Same binning for the on-screen data, divided by FNs.
            For i = 1 To FNs
                rowDDD = (sFD(i) - histMin) / stepD
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            For i = 1 To histnum
                hist(i) = hist(i) / FNs * 100
            Next i
            If FlagNormDist(1) = True Then
                正規分布計算(histnum, histMin, Ave1(1), Sigma1(1), stepD)
                正規累計分布(histnum, histMin, Ave1(1), Sigma1(1), stepD)
            End If
            If FlagLogDist(1) = True Then
                対数正規分布計算(histnum, histMin, Ave2(1), Sigma2(1), stepD)
                対数正規累計分布(histnum, histMin, Ave2(1), Sigma2(1), stepD)

            End If
        End If

        ' DistMax already holds the highest fitted-curve sample, raised by 正規分布計算 and 対数正規分布計算.
        ' This loop raises it to the tallest bar if that is higher.
        For i = 1 To histnum
            If hist(i) > DistMax Then
                DistMax = hist(i)
            End If

        Next i
        ' DataMax picks the vertical scale step PitchH in ヒストグラム表示.
        DataMax = DistMax

        Return True

    End Function

    Public Sub 跳躍量ヒストグラム(ByVal hBitmap As Integer, ByVal Pict As PictureBox, ByVal tempNO As Integer)

        ' Without simulation results there is nothing to bin.
        If Flag0 = False Then Exit Sub

        Dim stepD As Single
        Dim histnum As Integer
        Dim histMin As Single

        ' The calculation comes first. ヒストグラム表示 then sets the layout fields that 分布グラフ表示 reads.
        If 跳躍量ヒストグラム計算(tempNO, histnum, histMin, stepD) = False Then
            Exit Sub
        End If

        ヒストグラム表示(hBitmap, Pict, histnum, histMin, stepD, 1)
        分布グラフ表示(hBitmap, Pict, histnum, FlagNormDist(1), FlagLogDist(1))

    End Sub

    Public Sub 印刷用跳躍量ヒストグラム(ByVal tempNO As Integer)

        ' Same guard as the on-screen version.
        If Flag0 = False Then Exit Sub

        Dim stepD As Single
        Dim histnum As Integer
        Dim histMin As Single

        If 跳躍量ヒストグラム計算(tempNO, histnum, histMin, stepD) = False Then
            Exit Sub
        End If

        ' The print routines read the same shared hist, Dist and CuDist arrays that the
        ' calculation just filled.
        mDrawHistgram.印刷用ヒストグラム表示(histnum, histMin, stepD, 1)
        mDrawHistgram.印刷用分布グラフ表示(histnum, FlagNormDist(1), FlagLogDist(1))

    End Sub

    '線速度用ヒストグラム
    Private Function 線速度ヒストグラム計算(ByVal tempNO As Integer, ByRef histnum As Integer, _
                                    ByRef histMin As Single, ByRef stepV As Single) As Boolean

        ' Same scheme as the jump histogram, applied to speeds sV or sFV, with quantity index 2.
        DistMax = 0

        Dim FN1 As Integer '山データ数
        Dim i, k, s As Integer
        Dim D1 As Integer
        Dim rowDDD As Single
        Dim histMax As Single

        ' Speed range from the analysis data, or from the on-screen data below.
        If Opt89 Then
            V1max = 0
            V1min = 10000
            For k = 1 To DataNum
                If sV(k) > V1max Then
                    V1max = sV(k)
                End If
                If sV(k) < V1min Then
                    V1min = sV(k)
                End If
            Next k
            If DataNum < BT1 Then
                Return False
            End If

            FN1 = DataNum
        Else
            V1max = 0
            V1min = 10000
            For k = 1 To FNs
                If sFV(k) > V1max Then
                    V1max = sFV(k)
                End If
                If sFV(k) < V1min Then
                    V1min = sFV(k)
                End If
            Next k
            If FNs < BT1 Then
                Return False
            End If
            FN1 = FNs
        End If

        If Opt67 = 1 Then
            histnum = SturgesFomula(FN1)
            分割数設定(V1max, V1min, histnum, stepV, histMin)
        Else '
            histnum = histDiv
            分割数設定(V1max, V1min, histnum, stepV, histMin)
        End If

        '分割日と分割の最大値を自動設定するとき
        histMax = histMin + stepV * histnum

        ReDim hist(histnum)
        For s = 1 To histnum
            hist(s) = 0
        Next s

        ' Here the distribution choice for speed comes from Opt4 and Opt7(2, tempNO).
        If OptANL = 1 And Opt7(2, tempNO) = 0 Then
            If Opt4(tempNO) = 1 Then
                FlagNormDist(2) = True
                FlagLogDist(2) = False
            ElseIf Opt4(tempNO) = 2 Then
                FlagNormDist(2) = False
                FlagLogDist(2) = True
            ElseIf Opt4(tempNO) = 3 Then
                FlagNormDist(2) = True
                FlagLogDist(2) = True
            End If
        End If

        If Opt89 Then
            For i = 1 To DataNum
                ' Bin k holds speeds from histMin + (k − 1)·stepV, and the top value is clamped
                ' into the last bin.
                rowDDD = (sV(i) - histMin) / stepV
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            For i = 1 To histnum
                hist(i) = hist(i) / DataNum * 100
            Next i
            If FlagNormDist(2) Then
                正規分布計算(histnum, histMin, Ave1(2), Sigma1(2), stepV)
                正規累計分布(histnum, histMin, Ave1(2), Sigma1(2), stepV)
            End If
            If FlagLogDist(2) Then
                対数正規分布計算(histnum, histMin, Ave2(2), Sigma2(2), stepV)
                対数正規累計分布(histnum, histMin, Ave2(2), Sigma2(2), stepV)
            End If
        Else
            For i = 1 To FNs
                rowDDD = (sFV(i) - histMin) / stepV
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            For i = 1 To histnum
                hist(i) = hist(i) / FNs * 100
            Next i
            If FlagNormDist(2) Then
                正規分布計算(histnum, histMin, Ave1(2), Sigma1(2), stepV)
                正規累計分布(histnum, histMin, Ave1(2), Sigma1(2), stepV)
            End If
            If FlagLogDist(2) Then
                対数正規分布計算(histnum, histMin, Ave2(2), Sigma2(2), stepV)
                対数正規累計分布(histnum, histMin, Ave2(2), Sigma2(2), stepV)
            End If
        End If

        For i = 1 To histnum
            If hist(i) > DistMax Then
                DistMax = hist(i)
            End If
        Next i

        DataMax = DistMax
        Return True

    End Function
    Public Sub 線速度ヒストグラム(ByVal hBitmap As Integer, ByVal Pict As PictureBox, ByVal tempNO As Integer, _
                 ByVal CP As Integer)
        ' Entry point for the speed histogram; it draws nothing without results.
        If Flag0 = False Then Exit Sub

        Dim stepV As Single
        Dim histnum As Integer
        Dim histMin As Single

        ' Calculation, bars and curves run in this order, with CP 2 giving the speed titles.
        If 線速度ヒストグラム計算(tempNO, histnum, histMin, stepV) = False Then
            Exit Sub
        End If

        ヒストグラム表示(hBitmap, Pict, histnum, histMin, stepV, 2)
        分布グラフ表示(hBitmap, Pict, histnum, FlagNormDist(2), FlagLogDist(2))

    End Sub

    Public Sub 印刷用線速度ヒストグラム(ByVal tempNO As Integer)
        If Flag0 = False Then Exit Sub

        Dim stepV As Single
        Dim histnum As Integer
        Dim histMin As Single

        If 線速度ヒストグラム計算(tempNO, histnum, histMin, stepV) = False Then
            Exit Sub
        End If

        ' Printing uses the same shared arrays, with the speed caption selected by 2.
        mDrawHistgram.印刷用ヒストグラム表示(histnum, histMin, stepV, 2)
        mDrawHistgram.印刷用分布グラフ表示(histnum, FlagNormDist(2), FlagLogDist(2))

    End Sub

    'エネルギーヒストグラム
    Private Function エネルギーヒストグラム計算(ByVal tempNO As Integer, ByRef histnum As Integer, _
                                    ByRef histMin As Single, ByRef stepE As Single) As Boolean

        ' Same scheme for energies sE or sFE, with quantity index 3. E1max and E1min are separate
        ' from the E1 series array.
        DistMax = 0

        Dim FN1 As Integer '山データ数
        Dim i, k, s As Integer
        Dim D1 As Integer
        Dim rowDDD As Single
        Dim histMax As Single
        ' Energy range from the chosen data source.
        If Opt89 Then
            E1max = 0
            E1min = 10000
            For k = 1 To DataNum
                If sE(k) > E1max Then
                    E1max = sE(k)
                End If
                If sE(k) < E1min Then
                    E1min = sE(k)
                End If
            Next k
            If DataNum < BT1 Then
                Return False
            End If
            FN1 = DataNum

        Else
            E1max = 0
            E1min = 10000
            For k = 1 To FNs
                If sFE(k) > E1max Then
                    E1max = sFE(k)
                End If
                If sFE(k) < E1min Then
                    E1min = sFE(k)
                End If
            Next k

            If FNs < BT1 Then
                Return False
            End If

            FN1 = FNs

        End If
        If Opt67 = 1 Then
            histnum = SturgesFomula(FN1)
            分割数設定(E1max, E1min, histnum, stepE, histMin)
        Else '
            histnum = histDiv
            分割数設定(E1max, E1min, histnum, stepE, histMin)
        End If
        '分割日と分割の最大値を自動設定するとき
        histMax = histMin + stepE * histnum

        ReDim hist(histnum)
        For s = 1 To histnum
            hist(s) = 0
        Next s
        ' The energy distribution choice comes from Opt5 and Opt7(3, tempNO).
        If OptANL = 1 And Opt7(3, tempNO) = 0 Then
            If Opt5(tempNO) = 1 Then
                FlagNormDist(3) = True
                FlagLogDist(3) = False
            ElseIf Opt5(tempNO) = 2 Then
                FlagNormDist(3) = False
                FlagLogDist(3) = True
            ElseIf Opt5(tempNO) = 3 Then
                FlagNormDist(3) = True
                FlagLogDist(3) = True
            End If
        End If
        If Opt89 Then
            For i = 1 To DataNum
                ' Bins energies the same way, clamping the top value into the last bin.
                rowDDD = (sE(i) - histMin) / stepE
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            For i = 1 To histnum
                hist(i) = hist(i) / DataNum * 100
            Next i
            If FlagNormDist(3) Then
                正規分布計算(histnum, histMin, Ave1(3), Sigma1(3), stepE)
                正規累計分布(histnum, histMin, Ave1(3), Sigma1(3), stepE)
            End If
            If FlagLogDist(3) Then
                対数正規分布計算(histnum, histMin, Ave2(3), Sigma2(3), stepE)
                対数正規累計分布(histnum, histMin, Ave2(3), Sigma2(3), stepE)
            End If

        Else
            For i = 1 To FNs
                rowDDD = (sFE(i) - histMin) / stepE
                D1 = Math.Min(CInt(Int(rowDDD) + 1), histnum)
                hist(D1) = hist(D1) + 1
            Next
            For i = 1 To histnum
                hist(i) = hist(i) / FNs * 100
            Next i
            If FlagNormDist(3) Then
                正規分布計算(histnum, histMin, Ave1(3), Sigma1(3), stepE)
                正規累計分布(histnum, histMin, Ave1(3), Sigma1(3), stepE)
            End If
            If FlagLogDist(3) Then
                対数正規分布計算(histnum, histMin, Ave2(3), Sigma2(3), stepE)
                対数正規累計分布(histnum, histMin, Ave2(3), Sigma2(3), stepE)
            End If
        End If

        For i = 1 To histnum
            If hist(i) > DistMax Then
                DistMax = hist(i)
            End If

        Next i

        ' DataMax sets the vertical scale for the energy bars.
        DataMax = DistMax
        Return True

    End Function

    Public Sub エネルギーヒストグラム(ByVal hBitmap As Integer, ByVal Pict As PictureBox, ByVal tempNO As Integer, _
                 ByVal CP As Integer)

        If Flag0 = False Then Exit Sub

        Dim stepE As Single
        Dim histnum As Integer
        Dim histMin As Single

        ' CP 3 selects the energy titles in ヒストグラム表示.
        If エネルギーヒストグラム計算(tempNO, histnum, histMin, stepE) = False Then
            Exit Sub
        End If

        ヒストグラム表示(hBitmap, Pict, histnum, histMin, stepE, 3)
        分布グラフ表示(hBitmap, Pict, histnum, FlagNormDist(3), FlagLogDist(3))

    End Sub

    Public Sub 印刷用エネルギーヒストグラム(ByVal tempNO As Integer)

        If Flag0 = False Then Exit Sub

        Dim stepE As Single
        Dim histnum As Integer
        Dim histMin As Single

        If エネルギーヒストグラム計算(tempNO, histnum, histMin, stepE) = False Then
            Exit Sub
        End If

        ' Printing path for the energy histogram.
        mDrawHistgram.印刷用ヒストグラム表示(histnum, histMin, stepE, 3)
        mDrawHistgram.印刷用分布グラフ表示(histnum, FlagNormDist(3), FlagLogDist(3))

    End Sub

    '関係図(h-V、h-β)
    Public Sub 関係図(ByVal hBitmap5 As Integer, ByVal Pict5 As PictureBox, ByVal hBitmap6 As Integer, ByVal Pict6 As PictureBox)

        Dim histMax, histMin, R1, R2, V1, V2 As Single
        Dim histnum As Short

        Dim X1org, Y1org, X1max, Y1max As Integer
        ' Plot box and origin scaled by SCX1 and SCY1. Example: SCX1 0.8888889 gives an origin at
        ' 53 and a width of 418.
        X1org = CInt(60 * SCX1)               'X orgin
        Y1org = CInt(270 * SCY1)              'Y orgin
        X1max = CInt(470 * SCX1)
        Y1max = CInt(230 * SCY1)              '縦の幅
        Dim i, j, s As Integer
        Dim stepX, stepY, stepB, minX, minY, maxX, maxY As Single
        Dim scaX, scaY, AAx, BBy As Single
        Dim PX, PY As Single
        '----------EH図(-V関係)描画--------

        Dim penMode, newPen As Integer
        Dim hOldBrush As Integer
        Dim ptTemp As Point

        Dim gr As Graphics
        Dim s1 As String
        Dim SHEIGHT As Single
        Dim FontSizeY As Single
        Dim hFont, hOldFont, TextLen As Integer
        Dim MenuY, MenuX, XaxisY As Integer
        Dim NewformHDC, NewformHDC1 As Integer

        ' Ranges of jump height h, speed V (R1 is the maximum, R2 the minimum) and angle β (V1 is
        ' the maximum, V2 the minimum).
        If Opt89 Then
            histMax = 0
            histMin = 10000
            For j = 1 To DataNum
                If sD(j) > histMax Then
                    histMax = sD(j)
                End If
                If sD(j) < histMin Then
                    histMin = sD(j)
                End If
            Next
            ' Speed range for the vertical axis of the h-V chart.
            R1 = 0
            R2 = 10000
            For j = 1 To DataNum
                If sV(j) > R1 Then
                    R1 = sV(j)
                End If
                If sV(j) < R2 Then
                    R2 = sV(j)
                End If
            Next
            ' β range for the second chart.
            V1 = 0
            V2 = 10000
            For j = 1 To DataNum
                If sB(j) > V1 Then
                    V1 = sB(j)
                End If
                If sB(j) < V2 Then
                    V2 = sB(j)
                End If
            Next
            ' s is the sample count used for Sturges' rule.
            s = DataNum
        Else 'シミュレーション画面上のデータの場合
            histMax = 0
            histMin = 10000
            For j = 1 To FNs
                If sFD(j) > histMax Then
                    histMax = sFD(j)
                End If
                If sFD(j) < histMin Then
                    histMin = sFD(j)
                End If
            Next
            R1 = 0
            R2 = 10000
            For j = 1 To FNs
                If sFV(j) > R1 Then
                    R1 = sFV(j)
                End If
                If sFV(j) < R2 Then
                    R2 = sFV(j)
                End If
            Next
            V1 = 0
            V2 = 10000
            For j = 1 To FNs
                If sFB(j) > V1 Then
                    V1 = sFB(j)
                End If
                If sFB(j) < V2 Then
                    V2 = sFB(j)
                End If
            Next
            s = FNs

        End If

        ' Both axes use the same bin count, but each gets its own width and start.
        If Opt67 = 1 Then
            ' Example: 100 samples give 8 rows and 8 columns.
            histnum = SturgesFomula(s)
            分割数設定(histMax, histMin, histnum, stepX, minX)
            分割数設定(R1, R2, histnum, stepY, minY)
        Else
            histnum = histDiv
            分割数設定(histMax, histMin, histnum, stepX, minX)
            分割数設定(R1, R2, histnum, stepY, minY)
        End If
        ' Upper ends of the two axes.
        maxX = minX + stepX * histnum
        maxY = minY + stepY * histnum

        ' Pixels per grid cell: 470 / 8 = 58.75.
        scaX = X1max / histnum
        scaY = Y1max / histnum

        gr = Pict5.CreateGraphics
        ' Memory DC for Pict5's bitmap, cleared to white over Pict5's size.
        NewformHDC1 = W32.GetHdc(gr)
        NewformHDC = mAPIfunction.CreateCompatibleDC(NewformHDC1)

        W32.ReleaseHdc(NewformHDC1)
        gr.Dispose()

        hOldBrush = SelectObject(NewformHDC, hBitmap5)
        Const WHITENESS As Integer = &HFF0062
        ' WHITENESS paints the whole bitmap white.
        Dim bRtn As Integer = PatBlt(NewformHDC, 0, 0, Pict5.Width, Pict5.Height, WHITENESS)

        ' Title in an 11-point bold (weight 700) font; axis text below uses 9 points at weight
        ' 400.
        FontSizeY = 700
        SHEIGHT = 11 * CPointToPixelY
        hFont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(NewformHDC, hFont)
        SetTextColor(NewformHDC, RGB(0, 0, 0))

        SetBkMode(NewformHDC, 1)

        ' Title position scaled by SCX1 and SCY1.
        MenuX = CInt(250 * SCX1)
        MenuY = CInt(8 * SCY1)
        s1 = ("h-V関係図")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        SelectObject(NewformHDC, hOldFont)
        DeleteObject(hFont)

        FontSizeY = 400
        SHEIGHT = 9 * CPointToPixelY
        hFont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(NewformHDC, hFont)

        '--------------スケール表記----------------

        MenuX = CInt(269 * SCX1)
        MenuY = CInt(297 * SCY1)
        s1 = ("跳躍量h(m)")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(136 * SCY1)
        s1 = ("線")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(151 * SCY1)
        s1 = ("速")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(166 * SCY1)
        s1 = ("度")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(15)
        MenuY = CInt(181 * SCY1)
        s1 = ("V")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = 6
        MenuY = CInt(191 * SCY1)
        s1 = ("(m/s)")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        ' The row-0 value is drawn on its own, 6 pixels above the axis so that it centres on it.
        MenuY = Y1org - 6
        ' With steps of 0.01 or less, labels start 6 pixels further left.
        If stepY > 0.01 Then
            If minY <= 9.99 Then
                MenuX = X1org - 22
            ElseIf minY <= 99.99 Then  '記入式要調整
                MenuX = X1org - 28
            Else
                MenuX = X1org - 34

            End If
            ' Two decimals on the speed axis.
            s1 = minY.ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        Else
            If minY < 9.99 Then
                MenuX = X1org - 28
            ElseIf minY < 99.99 Then  '記入式要調整
                MenuX = X1org - 34
            Else
                MenuX = X1org - 40

            End If
            s1 = minY.ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        End If

        ' Bottom-left value of h at the origin.
        If stepX > 0.01 Then
            MenuX = X1org - 10

            MenuY = Y1org + 7
            s1 = minX.ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        Else
            MenuX = X1org - 16
            MenuY = Y1org + 7
            s1 = minX.ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        End If

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, GridColor)
        newPen = SelectObject(NewformHDC, penMode)
        ' Rows 1 to histnum get gray lines and labels; row 0 is the black axis drawn later.
        For i = 1 To histnum
            MoveToEx(NewformHDC, X1org, CInt(Y1org - scaY * i), ptTemp)
            LineTo(NewformHDC, X1org + X1max, CInt(Y1org - scaY * i))

            MenuY = CInt(Y1org - scaY * i - 6)
            ' Larger values move the label left so it stays right-aligned.
            If stepY > 0.01 Then
                If minY + stepY * i <= 9.99 Then
                    MenuX = X1org - 22
                ElseIf minY + stepY * i <= 99.99 Then  '記入式要調整
                    MenuX = X1org - 28
                Else
                    MenuX = X1org - 34

                End If
                s1 = (minY + stepY * i).ToString("##0.00")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

            Else
                If minY + stepY * i < 9.99 Then
                    MenuX = X1org - 28
                ElseIf minY + stepY * i < 99.99 Then  '記入式要調整
                    MenuX = X1org - 34
                Else
                    MenuX = X1org - 40

                End If

                s1 = (minY + stepY * i).ToString("##0.00")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)

                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

            End If

        Next i

        ' Columns 1 to histnum, labelled at the grid lines.
        For i = 1 To histnum

            MoveToEx(NewformHDC, CInt(X1org + scaX * i), Y1org - Y1max, ptTemp)
            LineTo(NewformHDC, CInt(X1org + scaX * i), Y1org)

            If stepX > 0.01 Then
                MenuX = CInt(X1org + scaX * i - 10)

                MenuY = Y1org + 7
                s1 = (minX + stepX * i).ToString("##0.00")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
            Else
                MenuX = CInt(X1org + scaX * i - 16)
                MenuY = Y1org + 7
                ' Steps of 0.01 or less get three decimals, so neighbouring labels stay distinct.
                s1 = (minX + stepX * i).ToString("##0.000")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
            End If
        Next i

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)

        'X1max, Y1max表示

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(NewformHDC, penMode)

        ' Black frame around the plot box.
        MoveToEx(NewformHDC, X1org, Y1org, ptTemp)
        LineTo(NewformHDC, X1org, Y1org - Y1max)

        MoveToEx(NewformHDC, X1org, Y1org, ptTemp)
        LineTo(NewformHDC, X1org + X1max, Y1org)
        MoveToEx(NewformHDC, X1org + X1max, Y1org, ptTemp)

        LineTo(NewformHDC, X1org + X1max, Y1org - Y1max)
        MoveToEx(NewformHDC, X1org, Y1org - Y1max, ptTemp)

        LineTo(NewformHDC, X1org + X1max, Y1org - Y1max)

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)

        '-----------------座標変換------------------
        AAx = scaX / stepX
        ' Pixels per data unit on each axis. Example: 58.75 pixels per cell and a step of 0.5 give
        ' 117.5 per metre, so h = minX + 1.2 lands 141 pixels right of the origin.
        BBy = scaY / stepY

        '------------plot&領域塗りつぶし---------------------

        SelectObject(NewformHDC, hOldFont)
        DeleteObject(hFont)

        '-----------新規描画線種や色など設定--------------
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 5, RGB(0, 0, 255))
        ' A 5-pixel blue pen: each sample becomes a dot from a zero-length line.
        newPen = SelectObject(NewformHDC, penMode)

        SetTextColor(NewformHDC, RGB(0, 0, 255))
        ' Plots pairs from the same data source that set the ranges.
        If Opt89 Then
            For i = 1 To DataNum
                ' Points are placed relative to the axis minimums, not to zero.
                PX = X1org + (sD(i) - minX) * AAx
                PY = Y1org - (sV(i) - minY) * BBy
                MoveToEx(NewformHDC, PX, PY, ptTemp)
                LineTo(NewformHDC, PX, PY)

            Next
        Else
            For i = 1 To FNs
                PX = X1org + (sFD(i) - minX) * AAx
                PY = Y1org - (sFV(i) - minY) * BBy
                MoveToEx(NewformHDC, PX, PY, ptTemp)
                LineTo(NewformHDC, PX, PY)

            Next

        End If

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)

        ' The first chart's DC is released before the second is built on Pict6.
        SelectObject(NewformHDC, hOldBrush)
        DeleteDC(NewformHDC)
        '-------------------EH図(h-β関係)--------------------

        If Opt67 = 1 Then
            ' Same count s as before, so the bin count matches the h axis. β gets its own width
            ' stepB, and its start overwrites minY.
            histnum = SturgesFomula(s)
            分割数設定(V1, V2, histnum, stepB, minY)

        Else
            histnum = histDiv
            分割数設定(V1, V2, histnum, stepB, minY)
        End If
        maxY = minY + stepB * histnum

        ' Row height for the β axis.
        scaY = Y1max / histnum

        gr = Pict6.CreateGraphics
        NewformHDC1 = W32.GetHdc(gr)
        NewformHDC = mAPIfunction.CreateCompatibleDC(NewformHDC1)

        W32.ReleaseHdc(NewformHDC1)
        gr.Dispose()

        hOldBrush = SelectObject(NewformHDC, hBitmap6)

        ' Clears Pict6's bitmap to white.
        bRtn = PatBlt(NewformHDC, 0, 0, Pict6.Width, Pict6.Height, WHITENESS)

        FontSizeY = 700
        SHEIGHT = 11 * CPointToPixelY
        hFont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(NewformHDC, hFont)
        SetTextColor(NewformHDC, RGB(0, 0, 0))

        SetBkMode(NewformHDC, 1)

        MenuX = CInt(250 * SCX1)
        MenuY = CInt(8 * SCY1)
        s1 = ("h-β関係図")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
        SelectObject(NewformHDC, hOldFont)
        DeleteObject(hFont)

        FontSizeY = 400
        SHEIGHT = 9 * CPointToPixelY
        hFont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(NewformHDC, hFont)

        '--------------スケール表記----------------

        MenuX = CInt(269 * SCX1)
        MenuY = CInt(297 * SCY1)
        ' Horizontal axis caption for the second chart.
        s1 = ("跳躍量H(m)")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(136 * SCY1)
        s1 = ("通")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(150 * SCY1)
        s1 = ("過")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(164 * SCY1)
        s1 = ("角")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(178 * SCY1)
        s1 = ("度")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = CInt(14)
        MenuY = CInt(192 * SCY1)
        s1 = ("β")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        MenuX = 9
        MenuY = CInt(206 * SCY1)
        s1 = ("(°)")
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, GridColor)
        newPen = SelectObject(NewformHDC, penMode)
        ' This chart labels rows 0 to histnum in one loop, since β values can be negative.
        For i = 0 To histnum

            MoveToEx(NewformHDC, X1org, CInt(Y1org - scaY * i), ptTemp)
            LineTo(NewformHDC, X1org + X1max, CInt(Y1org - scaY * i))
            MenuY = CInt(Y1org - scaY * i - 6)

            ' Offsets depend on sign and magnitude: −10 or less starts 28 pixels left, other
            ' negatives 22, 0 to 9 start 16 pixels left, and larger values 22.
            If minY + stepB * i <= -10 Then
                MenuX = X1org - 28 '記入式要調整
            ElseIf minY + stepB * i < 0 Then

                MenuX = X1org - 22 '記入式要調整
            ElseIf minY + stepB * i <= 9 Then
                MenuX = X1org - 16 '記入式要調整

            Else
                MenuX = X1org - 22 '記入式要調整

            End If

            s1 = (minY + stepB * i).ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)

        Next
        ' AAx is unchanged from the h-V chart; BBy uses the β step.
        AAx = scaX / stepX
        BBy = scaY / stepB
        '------------X座標原点MENUy設定--------------------
        If minY < 0 Then
            ' When β goes below zero, the h labels move up to the row holding zero. Example: minY
            ' −20, stepB 10 and a 30-pixel row put them 60 pixels above the bottom.
            XaxisY = CInt(Y1org - Int(-1 * minY / stepB) * scaY)
        Else
            XaxisY = Y1org

        End If
        ' Column lines and h labels, as in the first chart but placed under XaxisY.
        For i = 0 To histnum

            MoveToEx(NewformHDC, CInt(X1org + scaX * i), Y1org - Y1max, ptTemp)
            LineTo(NewformHDC, CInt(X1org + scaX * i), Y1org)

            If stepX > 0.01 Then
                MenuX = CInt(X1org + scaX * i - 10)

                ' Labels sit 5 pixels below the zero row or the bottom axis.
                MenuY = XaxisY + 5
                s1 = (minX + stepX * i).ToString("##0.00")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
            Else
                MenuX = CInt(X1org + scaX * i - 16)
                MenuY = XaxisY + 5
                s1 = (minX + stepX * i).ToString("##0.000")
                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                Call TextOut(NewformHDC, MenuX, MenuY, s1, TextLen)
            End If
        Next i

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)

        'X1max, Y1max表示

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        newPen = SelectObject(NewformHDC, penMode)

        MoveToEx(NewformHDC, X1org, Y1org, ptTemp)
        LineTo(NewformHDC, X1org, Y1org - Y1max)

        MoveToEx(NewformHDC, X1org, Y1org, ptTemp)
        LineTo(NewformHDC, X1org + X1max, Y1org)

        MoveToEx(NewformHDC, X1org + X1max, Y1org, ptTemp)
        LineTo(NewformHDC, X1org + X1max, Y1org - Y1max)
        MoveToEx(NewformHDC, X1org, Y1org - Y1max, ptTemp)
        LineTo(NewformHDC, X1org + X1max, Y1org - Y1max)

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)

        SelectObject(NewformHDC, hOldFont)
        DeleteObject(hFont)

        ' A new 9-point font at the weight still held in FontSizeY.
        SHEIGHT = 9 * CPointToPixelY
        hFont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(NewformHDC, hFont)

        '-----------新規描画線種や色など設定--------------
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 5, RGB(255, 0, 0))
        ' A 5-pixel red pen for the β dots.
        newPen = SelectObject(NewformHDC, penMode)

        SetTextColor(NewformHDC, RGB(255, 0, 0))
        If Opt89 Then
            For i = 1 To DataNum
                ' Each sample plots at its h and β.
                PX = X1org + (sD(i) - minX) * AAx
                PY = Y1org - (sB(i) - minY) * BBy
                MoveToEx(NewformHDC, PX, PY, ptTemp)
                LineTo(NewformHDC, PX, PY)

            Next
        Else
            For i = 1 To FNs
                PX = X1org + (sFD(i) - minX) * AAx
                PY = Y1org - (sFB(i) - minY) * BBy
                MoveToEx(NewformHDC, PX, PY, ptTemp)
                LineTo(NewformHDC, PX, PY)

            Next

        End If

        SelectObject(NewformHDC, newPen)
        DeleteObject(penMode)
        SelectObject(NewformHDC, hOldFont)
        DeleteObject(hFont)

        ' Restores the original bitmap so Pict6's bitmap can be used again.
        SelectObject(NewformHDC, hOldBrush)

        DeleteDC(NewformHDC)

    End Sub

    '分割数設定
    Private Sub 分割数設定(ByVal tempMax As Single, ByVal tempMin As Single, _
                       ByVal tempN As Integer, ByRef tempSTW As Single, ByRef tempSX As Single)

        Dim i, m As Integer
        ' One candidate start per bin width in ST and STW, both filled in ascending order by
        ' 外部変数初期化.
        Dim histMin(63) As Single
        Dim DD3, DD4 As Single
        Dim CP3(63) As Integer, CP4(63) As Integer
        ' Each start is the minimum floored to a multiple of that width.
        For i = 0 To 63
            histMin(i) = MyInt(tempMin, ST(i))
        Next
        For i = 0 To 63
            ' Bins needed to reach the maximum: an exact multiple uses the quotient, anything else
            ' rounds up.
            DD3 = (tempMax - histMin(i)) / STW(i)
            DD4 = CInt(DD3)
            ' Example: start 1, width 1 and maximum 4 need exactly 3 bins, with the maximum on the
            ' last bin's upper edge.
            If tempMax - histMin(i) = DD4 * STW(i) Then
                CP3(i) = DD4
            Else
                CP3(i) = CInt(Int(DD3) + 1)
            End If
        Next
        ' Widths ascend, so the first that fits in tempN bins is the narrowest. If none fits, m
        ' stays 0 and the first width is used.
        For i = 0 To 63
            CP4(i) = tempN - CP3(i)
            If CP4(i) >= 0 Then
                m = i
                Exit For
            End If
        Next

        ' Example: minimum 1.23, maximum 4.87 and 6 bins. Width 0.5 starts at 1.0 and needs 8
        ' bins; width 1 starts at 1 and needs 4, so width 1 and start 1 are returned.
        tempSTW = STW(m)
        tempSX = histMin(m)

    End Sub

    '正規分布
    Public Sub 正規分布計算(ByVal histnum As Integer, ByVal histMin As Single, ByVal tempAve As Single, ByVal tempSig As Single, ByVal stepX As Single)

        Dim Istepx, IstepA, Ihist2 As Single
        Dim i, j As Integer
        Dim newhistnum As Integer
        ' Three samples per bin, with the last bin sampled only at its start: 8 bins give 22
        ' samples.
        newhistnum = 3 * histnum - 2
        ReDim Dist1(newhistnum)

        For i = 1 To newhistnum
            ' 200 Simpson intervals across one bin width.
            Istepx = stepX / 200
            ' Sample i starts (i − 1)·stepX/3 past histMin, so sample 3k − 2 starts bin k.
            IstepA = histMin + stepX / 3 * (i - 1)
            ' Subtracting the far-end value once offsets the double weight the loop gives it, so
            ' both ends carry weight 1 as Simpson's rule needs.
            Ihist2 = Math.Exp(-(IstepA - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) - _
                     Math.Exp(-(IstepA + stepX - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

            ' Odd points get weight 4 and even points weight 2.
            For j = 1 To 199 Step 2
                Ihist2 = Ihist2 + 4 * Math.Exp(-(IstepA + j * Istepx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) _
                    + 2 * Math.Exp(-(IstepA + (j + 1) * Istepx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

            Next
            ' Simpson's sum times h/3 is the probability over one bin width starting at IstepA.
            Ihist2 = Ihist2 * Istepx / 3
            ' Stored as a percentage, on the same scale as the bars.
            Dist1(i) = Ihist2 * 100

        Next i

        ' Raises the shared DistMax, so the vertical scale also fits the curve.
        For i = 1 To newhistnum
            If Dist1(i) > DistMax Then
                DistMax = Dist1(i)
            End If
        Next i

    End Sub

    '対数正規分布 
    Public Sub 対数正規分布計算(ByVal histnum As Integer, ByVal histMin As Single, ByVal tempAve As Single, ByVal tempSig As Single, ByVal stepX As Single)

        Dim i, j As Integer
        Dim newhistnum As Integer
        Dim DropI, Istepx, jj As Single
        ' Any exception leaves every sample at 0 through the Catch.
        Try
            DropI = 0
            ' histN is the index of the first tallest bar among bins 1 to histnum − 2, and a tie
            ' keeps the earlier bin. The curve is sampled finely up to that bin, and up to bin 1
            ' when there are only two bins.
            histN = 1
            For i = 1 To histnum - 2
                If hist(i) > DropI Then
                    DropI = hist(i)
                    histN = i
                End If
            Next i
            ' T1 is module-level and also read by 分布グラフ表示 to place these samples.
            T1 = BT1
            ' Example: 8 bins with the peak in bin 2 give 22 − 4 + 40 = 58 samples: 42 fine
            ' samples over bins 1 and 2, then 16 at thirds of a bin.
            newhistnum = 3 * histnum - 2 - 2 * histN + T1 * histN
            ReDim Dist2(newhistnum)
            ' The log density has no value at zero, so a start near zero takes the branch below.
            If histMin >= 0.01 Then

                DropI = 0
                Istepx = stepX / 200

                ' Fine sampling, stepX/21 apart, up to the peak bin. Each sample is the
                ' probability over one full bin width from jj.
                For i = 1 To (T1 + 1) * histN
                    ' Sample i starts (i − 1)·stepX/21 past histMin.
                    jj = histMin + stepX / (T1 + 1) * (i - 1)

                    ' Same Simpson form as the normal curve, with the log-normal density exp(−(ln
                    ' x − μ)²/2σ²) / (σ√(2π)·x).
                    DropI = Math.Exp(-(Math.Log(jj) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * jj) - _
                            Math.Exp(-(Math.Log(jj + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + stepX))

                    For j = 1 To 199 Step 2
                        DropI = DropI + 4 * Math.Exp(-(Math.Log(jj + j * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + j * Istepx)) + _
                                2 * Math.Exp(-(Math.Log(jj + (j + 1) * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + (j + 1) * Istepx))

                    Next
                    DropI = DropI * Istepx / 3 * 100
                    ' A bin probability of 100 percent or more is re-integrated with finer steps
                    ' by ImproperValueProc.
                    If DropI >= 100 Then
                        System.Windows.Forms.Application.DoEvents()
                        ' The retry integrates from jj/100.
                        DropI = ImproperValueProc(jj / 100, tempAve, tempSig, stepX, 100)
                        ' A failed retry, returned as −1, zeroes the whole curve.
                        If DropI = -1 Then
                            For j = 1 To newhistnum
                                Dist2(j) = 0
                            Next
                            Exit Sub
                        End If
                    End If
                    Dist2(i) = DropI
                Next

                DropI = 0

                ' After the peak bin, samples are a third of a bin apart.
                For i = (T1 + 1) * histN + 1 To newhistnum
                    ' The first coarse sample starts where bin histN + 1 starts.
                    jj = histMin + histN * stepX + stepX / 3 * (i - (T1 + 1) * histN - 1)

                    DropI = Math.Exp(-(Math.Log(jj) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * jj) - _
                            Math.Exp(-(Math.Log(jj + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + stepX))

                    For j = 1 To 199 Step 2
                        DropI = DropI + 4 * Math.Exp(-(Math.Log(jj + j * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + j * Istepx)) + _
                                2 * Math.Exp(-(Math.Log(jj + (j + 1) * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + (j + 1) * Istepx))

                    Next
                    DropI = DropI * Istepx / 3 * 100

                    If DropI >= 100 Then
                        System.Windows.Forms.Application.DoEvents()
                        ' Retries in this part start from jj/10.
                        DropI = ImproperValueProc(jj / 10, tempAve, tempSig, stepX, 100)
                        If DropI = -1 Then
                            For j = 1 To newhistnum
                                Dist2(j) = 0
                            Next
                            Exit Sub
                        End If
                    End If
                    Dist2(i) = DropI

                Next
            Else
                ' The first sample starts at 0.0001 instead of histMin.
                jj = 0.0001
                DropI = 0
                ' 200 intervals between 0.0001 and stepX.
                Istepx = (stepX - jj) / 200
                DropI = Math.Exp(-(Math.Log(jj) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * jj) - _
                        Math.Exp(-(Math.Log(jj + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + stepX))
                For j = 1 To 199 Step 2
                    DropI = DropI + 4 * Math.Exp(-(Math.Log(jj + j * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + j * Istepx)) + _
                            2 * Math.Exp(-(Math.Log(jj + (j + 1) * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + (j + 1) * Istepx))

                Next
                DropI = DropI * Istepx / 3 * 100
                If DropI >= 100 Then
                    System.Windows.Forms.Application.DoEvents()
                    DropI = ImproperValueProc(jj / 100, tempAve, tempSig, stepX, 100)
                    If DropI = -1 Then
                        For j = 1 To newhistnum
                            Dist2(j) = 0
                        Next
                        Exit Sub
                    End If

                End If
                ' First sample of the near-zero case.
                Dist2(1) = DropI

                For i = 2 To (T1 + 1) * histN

                    Istepx = stepX / 200
                    ' Later fine samples are measured from 0, not from histMin.
                    jj = stepX / (T1 + 1) * (i - 1)
                    DropI = Math.Exp(-(Math.Log(jj) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * jj) - _
                            Math.Exp(-(Math.Log(jj + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + stepX))
                    For j = 1 To 199 Step 2
                        DropI = DropI + 4 * Math.Exp(-(Math.Log(jj + j * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + j * Istepx)) + _
                                2 * Math.Exp(-(Math.Log(jj + (j + 1) * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + (j + 1) * Istepx))

                    Next
                    DropI = DropI * Istepx / 3 * 100

                    If DropI >= 100 Then
                        System.Windows.Forms.Application.DoEvents()
                        DropI = ImproperValueProc(jj / 10, tempAve, tempSig, stepX, 100)
                        If DropI = -1 Then
                            For j = 1 To newhistnum
                                Dist2(j) = 0
                            Next
                            Exit Sub
                        End If

                    End If
                    Dist2(i) = DropI

                Next
                DropI = 0
                For i = (T1 + 1) * histN + 1 To newhistnum
                    ' Coarse samples start at histN·stepX, again measured from 0.
                    jj = histN * stepX + stepX / 3 * (i - (T1 + 1) * histN - 1)

                    DropI = Math.Exp(-(Math.Log(jj) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * jj) - _
                            Math.Exp(-(Math.Log(jj + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + stepX))
                    For j = 1 To 199 Step 2
                        DropI = DropI + 4 * Math.Exp(-(Math.Log(jj + j * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + j * Istepx)) + _
                                2 * Math.Exp(-(Math.Log(jj + (j + 1) * Istepx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (jj + (j + 1) * Istepx))

                    Next
                    DropI = DropI * Istepx / 3 * 100

                    Dist2(i) = DropI

                Next
            End If

            ' Raises the shared DistMax with the curve's highest sample.
            For i = 1 To newhistnum
                If Dist2(i) > DistMax Then
                    DistMax = Dist2(i)
                End If

            Next i
        Catch ex As Exception
            ' On any exception the curve is zeroed so that nothing is drawn from partial results.
            For i = 1 To newhistnum
                Dist2(i) = 0
            Next
        End Try
    End Sub

    Private Function ImproperValueProc(ByVal A As Single, ByVal tempAve As Single, _
                                        ByVal tempSig As Single, _
                                       ByVal stepX As Single, ByVal STD As Short) As Single
        Dim sum, stepxx As Single
        ' The first pass uses 20 000 Simpson intervals across stepX.
        Dim testN As Integer = 20000
        Dim i As Integer
        Do
            sum = 0
            ' Interval width for this pass.
            stepxx = stepX / testN
            ' Same Simpson endpoint form as the callers, from A to A + stepX.
            sum = Math.Exp(-(Math.Log(A) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * A) - _
                  Math.Exp(-(Math.Log(A + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (A + stepX))
            For i = 1 To testN - 1 Step 2
                sum = sum + 4 * Math.Exp(-(Math.Log(A + i * stepxx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (A + i * stepxx)) + _
                      2 * Math.Exp(-(Math.Log(A + (i + 1) * stepxx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (A + (i + 1) * stepxx))

            Next
            sum = sum * stepxx / 3 * 100

            ' Each retry uses ten times as many intervals.
            testN = testN * 10
            ' Results come only from passes with 20 000, 200 000 or 2 000 000 intervals. After the
            ' 20 000 000-interval pass, this check returns −1 before that pass's sum is tested.
            If testN > 20000000 Then
                ImproperValueProc = -1
                Exit Function
            End If

        Loop Until sum < STD
        ' Returns the first sum below STD, which the callers pass as 100.
        ImproperValueProc = sum

    End Function
    '正規累計分布
    Public Sub 正規累計分布(ByVal histnum As Integer, ByVal histMin As Single, ByVal tempAve As Single, ByVal tempSig As Single, ByVal stepX As Single)

        Dim i, j, newhistnum As Integer
        Dim temp1 As Single

        ' Same sample count as Dist1: 8 bins give 22.
        newhistnum = 3 * histnum - 2
        ReDim CuDist1(newhistnum)
        ' This local DistMax hides the module field and serves here as a scratch sum, so the
        ' shared vertical scale is not changed.
        Dim DistMax As Single
        DistMax = 0
        ' Integration starts 4σ below the mean: μ 5 and σ 1 start at 1.
        temp1 = tempAve - 4 * tempSig
        Dim hx As Single
        ' 200 intervals from there to the end of bin 1.
        hx = (histMin + stepX - temp1) / 200
        DistMax = Math.Exp(-(temp1 - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) - _
                  Math.Exp(-(histMin + stepX - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

        For j = 1 To 199 Step 2
            DistMax = DistMax + 4 * Math.Exp(-(temp1 + j * hx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) _
                + 2 * Math.Exp(-(temp1 + (j + 1) * hx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

        Next
        DistMax = DistMax * hx / 3

        ' Cumulative percent at the end of bin 1. Example: μ 5, σ 1, histMin 3 and stepX 1
        ' integrate from 1 to 4, about 15.9.
        CuDist1(1) = DistMax * 100

        ' Each later step adds a third of a bin, again split into 200 intervals.
        hx = stepX / 600
        For i = 2 To newhistnum

            ' Sample i covers from histMin + stepX + stepX/3·(i − 2), so sample 3k − 2 ends at the
            ' upper edge of bin k.
            temp1 = histMin + stepX + stepX / 3 * (i - 2)

            DistMax = Math.Exp(-(temp1 - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) - _
                      Math.Exp(-(temp1 + stepX / 3 - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

            For j = 1 To 199 Step 2
                DistMax = DistMax + 4 * Math.Exp(-(temp1 + j * hx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai)) _
                    + 2 * Math.Exp(-(temp1 + (j + 1) * hx - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai))

            Next
            DistMax = DistMax * hx / 3 * 100
            ' The running total is capped at 100 percent.
            If CuDist1(i - 1) + DistMax <= 100 Then
                CuDist1(i) = CuDist1(i - 1) + DistMax
            Else
                CuDist1(i) = 100
            End If
        Next

    End Sub
    '対数正規累積分布 
    Public Sub 対数正規累計分布(ByVal histnum As Integer, ByVal histMin As Single, ByVal tempAve As Single, ByVal tempSig As Single, ByVal stepX As Single)

        Dim ikX As Single
        Dim ikX1 As Single
        Dim hx As Single
        Dim i, j, newhistnum As Integer
        Try

            ' T2 is module-level and read by 分布グラフ表示.
            T2 = 7
            ' Example: 8 bins give 24 − 4 + 7 = 27 samples.
            newhistnum = 3 * histnum - 4 + T2
            ReDim CuDist2(newhistnum)

            Dim IkX2 As Single

            ' The lower limit sits just above zero, where the log density has no value.
            ikX = 0.0001
            If histMin >= 0.01 Then

                IkX2 = 0
                ' 200 intervals from 0.0001 to the end of bin 1.
                hx = (histMin + stepX - ikX) / 200
                IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                       Math.Exp(-(Math.Log(histMin + stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (histMin + stepX))
                For i = 1 To 199 Step 2
                    IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + i * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + i * hx)) + _
                           2 * Math.Exp(-(Math.Log(ikX + (i + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (i + 1) * hx))

                Next
                IkX2 = IkX2 * hx / 3 * 100
                ' A result of 100 percent or more is retried; if the retry fails, the whole curve
                ' is zeroed.
                If IkX2 >= 100 Then
                    System.Windows.Forms.Application.DoEvents()
                    IkX2 = ImproperValueProc(ikX / 100, tempAve, tempSig, stepX, 100)
                    If IkX2 = -1 Then
                        For j = 1 To newhistnum
                            CuDist2(j) = 0
                        Next
                        Exit Sub
                    End If

                End If
                ' Cumulative percent at the end of bin 1.
                CuDist2(1) = IkX2
                IkX2 = 0
                ' Bin 2 is split into T2 + 1 = 8 slices, each with 200 intervals.
                hx = stepX / ((T2 + 1) * 200)
                For i = 2 To T2 + 2

                    ' Slice i − 1 of bin 2. Sample T2 + 2 = 9 ends at bin 2's upper edge.
                    ikX = histMin + stepX + stepX / (T2 + 1) * (i - 2)
                    ikX1 = ikX + stepX / (T2 + 1)

                    IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                           Math.Exp(-(Math.Log(ikX1) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX1)

                    For j = 1 To 199 Step 2
                        IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + j * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + j * hx)) + _
                               2 * Math.Exp(-(Math.Log(ikX + (j + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (j + 1) * hx))

                    Next
                    IkX2 = IkX2 * hx / 3 * 100
                    If IkX2 >= 100 Then
                        System.Windows.Forms.Application.DoEvents()
                        IkX2 = ImproperValueProc(ikX / 10, tempAve, tempSig, stepX, 100)
                        If IkX2 = -1 Then
                            For j = 1 To newhistnum
                                CuDist2(j) = 0
                            Next
                            Exit Sub
                        End If

                    End If
                    ' Capped at 100 percent.
                    If CuDist2(i - 1) + IkX2 <= 100 Then
                        CuDist2(i) = CuDist2(i - 1) + IkX2
                    Else
                        CuDist2(i) = 100
                    End If
                Next

                IkX2 = 0
                ' From bin 3 on, slices are a third of a bin, each with 200 intervals.
                hx = stepX / 600
                For i = T2 + 3 To newhistnum
                    ' Slices start at histMin + 2·stepX, so sample 3s + T2 − 4 ends at bin s's
                    ' upper edge.
                    ikX = histMin + 2 * stepX + stepX / 3 * (i - T2 - 3)
                    ikX1 = ikX + stepX / 3

                    IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                           Math.Exp(-(Math.Log(ikX1) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX1)

                    For j = 1 To 199 Step 2
                        IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + j * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + j * hx)) + _
                               2 * Math.Exp(-(Math.Log(ikX + (j + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (j + 1) * hx))

                    Next
                    IkX2 = IkX2 * hx / 3 * 100
                    If CuDist2(i - 1) + IkX2 <= 100 Then
                        CuDist2(i) = CuDist2(i - 1) + IkX2
                    Else
                        CuDist2(i) = 100
                    End If
                Next
            Else

                ' Near-zero case: the first integral runs from 0.0001 to stepX.
                ikX = 0.0001
                IkX2 = 0

                ' 200 intervals over that span.
                hx = (stepX - ikX) / 200

                IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                       Math.Exp(-(Math.Log(stepX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * stepX)
                For i = 1 To 199 Step 2
                    IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + i * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + i * hx)) + _
                           2 * Math.Exp(-(Math.Log(ikX + (i + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (i + 1) * hx))

                Next
                IkX2 = IkX2 * hx / 3 * 100
                If IkX2 >= 100 Then
                    System.Windows.Forms.Application.DoEvents()
                    IkX2 = ImproperValueProc(ikX / 100, tempAve, tempSig, stepX, 100)
                    If IkX2 = -1 Then
                        For j = 1 To newhistnum
                            CuDist2(j) = 0
                        Next
                        Exit Sub
                    End If

                End If
                CuDist2(1) = IkX2
                IkX2 = 0

                hx = stepX / ((T2 + 1) * 200)
                For i = 2 To T2 + 2

                    ' Bin 2 slices are still measured from histMin.
                    ikX = histMin + stepX + stepX / (T2 + 1) * (i - 2)
                    ikX1 = ikX + stepX / (T2 + 1)

                    IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                           Math.Exp(-(Math.Log(ikX1) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX1)

                    For j = 1 To 199 Step 2
                        IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + j * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + j * hx)) + _
                               2 * Math.Exp(-(Math.Log(ikX + (j + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (j + 1) * hx))

                    Next
                    IkX2 = IkX2 * hx / 3 * 100
                    If IkX2 >= 100 Then
                        System.Windows.Forms.Application.DoEvents()
                        IkX2 = ImproperValueProc(ikX / 10, tempAve, tempSig, stepX, 100)
                        If IkX2 = -1 Then
                            For j = 1 To newhistnum
                                CuDist2(j) = 0
                            Next
                            Exit Sub
                        End If

                    End If
                    If CuDist2(i - 1) + IkX2 <= 100 Then
                        CuDist2(i) = CuDist2(i - 1) + IkX2
                    Else
                        CuDist2(i) = 100
                    End If
                Next
                IkX2 = 0
                hx = stepX / 600
                For i = T2 + 3 To newhistnum
                    ' Third-of-a-bin slices, as in the other branch.
                    ikX = histMin + 2 * stepX + stepX / 3 * (i - T2 - 3)
                    ikX1 = ikX + stepX / 3

                    IkX2 = Math.Exp(-(Math.Log(ikX) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX) - _
                           Math.Exp(-(Math.Log(ikX1) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * ikX1)
                    For j = 1 To 199 Step 2
                        IkX2 = IkX2 + 4 * Math.Exp(-(Math.Log(ikX + j * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + j * hx)) + _
                               2 * Math.Exp(-(Math.Log(ikX + (j + 1) * hx) - tempAve) ^ 2 / (2 * tempSig ^ 2)) / (tempSig * Math.Sqrt(2 * pai) * (ikX + (j + 1) * hx))

                    Next

                    IkX2 = IkX2 * hx / 3 * 100
                    If CuDist2(i - 1) + IkX2 <= 100 Then
                        CuDist2(i) = CuDist2(i - 1) + IkX2
                    Else
                        CuDist2(i) = 100
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any exception zeroes the cumulative curve.
            For i = 1 To newhistnum
                CuDist2(i) = 0
            Next

        End Try
    End Sub

    'ストゲ図
    Public Function SturgesFomula(ByVal tempDataNum As Integer) As Integer
        Dim dm As Single
        Dim histnum As Integer
        ' Sturges' rule, 1 + log2(n).
        dm = 1 + Math.Log(tempDataNum) / Math.Log(2)
        ' The integer part plus one: 20 values give 6 bins, 100 give 8.
        histnum = CInt(Int(dm) + 1)
        Return histnum

    End Function

    Private Sub Zahyo3(ByVal pHDC As Integer, ByVal EN As Integer, _
                    ByVal i As Integer, ByVal scaHist As Single)

        Dim strAnaly As String
        Dim textL, HY, HX As Integer
        ' Here scaHist is pixels per percent, so row i is 10·i percent high.
        HY = CInt(Y1org - 10 * scaHist * i - 4 * SCY1)
        ' Right-hand labels are right-aligned: "0%" starts 18 pixels past the frame and "100%" 6.
        If EN <= 9 Then
            HX = X1org + X1max + 18
        ElseIf EN <= 99 Then
            HX = X1org + X1max + 12
        Else
            HX = X1org + X1max + 6
        End If

        ' The label is the percentage followed by "%".
        strAnaly = EN.ToString("##0") & "%"
        textL = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strAnaly)
        TextOut(pHDC, HX, HY, strAnaly, textL)

    End Sub

    Private Sub Zahyo4(ByVal pHDC As Integer, ByVal PitchH As Single, _
                   ByVal i As Integer, ByVal scaHist As Single)

        Dim strAnaly As String
        Dim textL, HY, HX As Integer
        Dim s3 As Single

        ' The row value is i·PitchH percent.
        s3 = i * PitchH

        ' A pitch of 2.5 needs one decimal, such as "7.5%" on row 3, so those labels start 6
        ' pixels further left.
        If PitchH <> 2.5 Then
            HY = CInt(Y1org - PitchH * scaHist * i - 4 * SCY1)
            ' Each extra digit moves the label 6 pixels left of the axis.
            If s3 <= 9 Then
                HX = CInt(X1org - BT1)
            ElseIf s3 <= 99 Then
                HX = X1org - 26
            ElseIf s3 <= 999 Then
                HX = X1org - 32

            Else
                HX = X1org - 38

            End If

            strAnaly = s3.ToString("##0") & "%"

            textL = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strAnaly)
            TextOut(pHDC, HX, HY, strAnaly, textL)
        Else
            HY = CInt(Y1org - PitchH * scaHist * i - 4 * SCY1)

            If s3 <= 9 Then
                HX = X1org - 26
            ElseIf s3 <= 99 Then
                HX = X1org - 32

            ElseIf s3 <= 999 Then
                HX = X1org - 38
            Else
                HX = X1org - 44

            End If

            ' One decimal for the 2.5 pitch.
            strAnaly = s3.ToString("##0.0") & "%"

            textL = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strAnaly)
            TextOut(pHDC, HX, HY, strAnaly, textL)
        End If

    End Sub
    'ヒストグラム表示
    Public Sub ヒストグラム表示(ByVal hBitmap As Integer, ByVal Pict As PictureBox, _
                                ByVal histnum As Integer, ByVal histMin As Single, ByVal stepX As Single, _
                                ByVal CP As Integer)

        Dim PitchH As Single
        Dim histDD() As Single
        Dim X4, X5, Y4, Y5 As Single
        Dim EN, i, ss, s, HX, HY As Integer
        ' Ten vertical rows. This local T1 hides the module-level T1 only inside this routine.
        Const T1 = 10
        '----------"度数"　跳ね量ヒストグラム-----------
        Dim gr As Graphics
        gr = Pict.CreateGraphics
        Dim NewformHDC2, pen1, penMode As Integer
        Dim hBrush, hOldbrush As Integer
        Dim hOldBitmap, bRtn As Integer
        Dim hMemoryDC, hOldFont, hfont, TextLen As Integer
        Dim ptTemp As Point
        Dim lfweight As Integer
        Dim EH1, SHEIGHT As Single

        ' Memory DC for Pict's bitmap; the box's own DC is released at once.
        NewformHDC2 = W32.GetHdc(gr)
        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC2)

        W32.ReleaseHdc(NewformHDC2)
        gr.Dispose()

        hOldBitmap = SelectObject(hMemoryDC, hBitmap)
        Const WHITENESS As Integer = &HFF0062
        ' Clears the bitmap to white over Pict's size.
        bRtn = PatBlt(hMemoryDC, 0, 0, Pict.Width, Pict.Height, WHITENESS)

        ' Sets the shared layout that Zahyo3, Zahyo4 and 分布グラフ表示 read. Example: SCX1 1 and 8 bins
        ' give 68.75 pixels per bar.
        X1org = CInt(60 * SCX1)               'X orgin
        Y1org = CInt(320 * SCY1)              'Y orgin
        X1max = CInt(550 * SCX1)
        Y1max = CInt(270 * SCY1)              '縦の幅
        ' stepHist is module-level and reused by 分布グラフ表示.
        stepHist = X1max / histnum

        ' Gap on each side of a bar: 4 bins give 20 pixels, 16 bins give 10.
        EH1 = 40 / Math.Sqrt(histnum)
        ' The row pitch depends on the tallest percentage, and scaHist = Y1max / (10·PitchH)
        ' pixels per percent. Example: DataMax 32 gives a pitch of 5, an axis from 0 to 50 and 5.4
        ' pixels per percent.
        If DataMax >= 50 Then
            PitchH = 10
        ElseIf DataMax >= 25 Then
            PitchH = 5
        ElseIf DataMax >= 10 Then
            PitchH = 2.5
        Else
            PitchH = 1

        End If
        '新規描画線種や色など設定
        scaHist = Y1max / (T1 * PitchH)
        lfweight = 17
        Dim fontsizey1 As Integer
        fontsizey1 = 700
        SHEIGHT = 11 * CPointToPixelY
        hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, fontsizey1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(hMemoryDC, hfont)
        SetTextColor(hMemoryDC, RGB(0, 0, 0))
        SetBkMode(hMemoryDC, 1)
        ' CP picks the title and axis caption: 1 jump, 2 speed, 3 energy.
        If CP = 1 Then
            X5 = CInt(276 * SCX1)
            Y5 = CInt(10 * SCY1)

            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("跳躍量ヒストグラム")
            TextOut(hMemoryDC, X5, Y5, "跳躍量ヒストグラム", TextLen)
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hfont)

            fontsizey1 = 400

            SHEIGHT = 9 * CPointToPixelY
            hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, fontsizey1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hfont)

            X5 = CInt(310 * SCX1)
            Y5 = CInt(345 * SCY1)

            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("跳躍量(m)")
            TextOut(hMemoryDC, X5, Y5, "跳躍量(m)", TextLen)
        ElseIf CP = 2 Then
            X5 = CInt(276 * SCX1)
            Y5 = CInt(10 * SCY1)
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("線速度ヒストグラム")
            TextOut(hMemoryDC, X5, Y5, "線速度ヒストグラム", TextLen)
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hfont)

            fontsizey1 = 400

            SHEIGHT = 9 * CPointToPixelY
            hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, fontsizey1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hfont)
            X5 = CInt(310 * SCX1)
            Y5 = CInt(345 * SCY1)

            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("線速度(m)")
            TextOut(hMemoryDC, X5, Y5, "線速度(m)", TextLen)

        ElseIf CP = 3 Then
            X5 = CInt(270 * SCX1)
            Y5 = CInt(10 * SCY1)

            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("エネルギーヒストグラム")
            TextOut(hMemoryDC, X5, Y5, "エネルギーヒストグラム", TextLen)
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hfont)

            fontsizey1 = 400

            SHEIGHT = 9 * CPointToPixelY
            hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, fontsizey1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hfont)
            X5 = CInt(308 * SCX1)
            Y5 = CInt(345 * SCY1)
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount("エネルギー(kJ)")
            TextOut(hMemoryDC, X5, Y5, "エネルギー(kJ)", TextLen)

        End If

        '------縦軸百分率(％）及び累計百分率(％）表記-------
        SelectObject(hMemoryDC, hOldFont)
        DeleteObject(hfont)

        Dim fw, propo, outpre, clip, italicoptions, underoptions, strikeoptions, charsetkind, outputkind, clipkind, qualitykind, pitchfamilykind As Integer
        Dim fontname As String

        ' Arguments go to CreateFont by position: height 12, width 0, escapement and orientation
        ' 900 in tenths of a degree, so the text runs upward, and weight 400.
        fw = 12
        propo = 0
        outpre = 900
        clip = 900
        italicoptions = 400
        underoptions = 0
        strikeoptions = 0
        charsetkind = 0
        outputkind = 1
        clipkind = 0
        qualitykind = 0
        pitchfamilykind = 0

        fontname = "MS Pゴシック"
        ' The vertical font for the two axis captions.
        hfont = CreateFont(fw, propo, outpre, clip, italicoptions, underoptions, strikeoptions, _
                               charsetkind, outputkind, clipkind, qualitykind, pitchfamilykind, 0, fontname)

        hOldFont = SelectObject(hMemoryDC, hfont)

        Dim s1 As String

        s1 = "百分率(%)"
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        ' Left caption, written upward.
        TextOut(hMemoryDC, 10, CInt(210 * SCY1), s1, TextLen)

        s1 = "累計百分率(%)"
        TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
        ' Right caption; TextOut's result is stored in the local ss.
        ss = TextOut(hMemoryDC, X1org + X1max + 40, CInt(220 * SCY1), s1, TextLen)

        SelectObject(hMemoryDC, hOldFont)
        DeleteObject(hfont)

        SHEIGHT = 9 * CPointToPixelY

        fontsizey1 = 400

        hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, fontsizey1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hOldFont = SelectObject(hMemoryDC, hfont)

        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        pen1 = SelectObject(hMemoryDC, penMode)
        ' Tick marks and values at every bin edge, from s = 0 to histnum.
        For s = 0 To histnum

            MoveToEx(hMemoryDC, X1org + stepHist * s, CInt(Y1org - 2 * SCY1), ptTemp)
            LineTo(hMemoryDC, X1org + stepHist * s, CInt(Y1org + 3 * SCY1))

            ' Small steps move the labels 6 pixels further left.
            If stepX > 0.01 Then

                If histMin + stepX * s < 9.99 Then
                    HX = CInt(X1org + stepHist * s - 6)
                ElseIf histMin + stepX * s < 99.99 Then

                    HX = CInt(X1org + stepHist * s - 12)
                Else
                    HX = CInt(X1org + stepHist * s - 18)

                End If

                HY = CInt(Y1org + 7 * SCY1)
                s1 = (histMin + stepX * s).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                TextOut(hMemoryDC, HX, HY, s1, TextLen)

            Else
                If histMin + stepX * s < 9.99 Then
                    HX = CInt(X1org + stepHist * s - 12)
                ElseIf histMin + stepX * s < 99.99 Then

                    HX = CInt(X1org + stepHist * s - 18)
                Else
                    HX = CInt(X1org + stepHist * s - 22)

                End If
                HY = CInt(Y1org + 7 * SCY1)
                s1 = (histMin + stepX * s).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                TextOut(hMemoryDC, HX, HY, s1, TextLen)

            End If
        Next s
        '------------Y軸スケール分けし--------------
        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)
        ' Dotted gray grid lines.
        penMode = SetPenStyle(cPenStyle.mm_PS_DOT, 1, GridColor)
        pen1 = SelectObject(hMemoryDC, penMode)

        ' Eleven lines, one per row from 0 to 10, each labelled through Zahyo4.
        For i = 0 To 10
            MoveToEx(hMemoryDC, X1org, CInt(Y1org - PitchH * scaHist * i), ptTemp)
            LineTo(hMemoryDC, X1org + X1max, CInt(Y1org - PitchH * scaHist * i))
            ' Left labels in percent.
            Zahyo4(hMemoryDC, PitchH, i, scaHist)

        Next i

        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)

        ' Solid black frame, which also bounds the bar fills.
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        pen1 = SelectObject(hMemoryDC, penMode)

        MoveToEx(hMemoryDC, X1org, Y1org, ptTemp)
        LineTo(hMemoryDC, X1org + X1max, Y1org)

        MoveToEx(hMemoryDC, X1org, Y1org - Y1max, ptTemp)
        LineTo(hMemoryDC, X1org + X1max, Y1org - Y1max)
        MoveToEx(hMemoryDC, X1org, Y1org, ptTemp)
        LineTo(hMemoryDC, X1org, Y1org - Y1max)
        MoveToEx(hMemoryDC, X1org + X1max, Y1org, ptTemp)
        LineTo(hMemoryDC, X1org + X1max, Y1org - Y1max)
        ' Right axis from 0 to 100 percent in steps of 10, for the cumulative line.
        For i = 0 To 10
            Zahyo3(hMemoryDC, i * T1, i, Y1max / 100)
        Next i
        ' Blue fill brush for the bars.
        hBrush = CreateSolidBrush(RGB(100, 155, 244))
        hOldbrush = SelectObject(hMemoryDC, hBrush)

        For s = 1 To histnum
            ' Each bar is outlined in black, inset by EH1 from both bin edges.
            X5 = X1org + stepHist * (s - 1) + EH1
            Y5 = Y1org
            MoveToEx(hMemoryDC, X5, Y5, ptTemp)

            X4 = X1org + stepHist * (s - 1) + EH1
            Y4 = Y1org - hist(s) * scaHist
            LineTo(hMemoryDC, X4, Y4)

            X4 = X1org + stepHist * s - EH1
            Y4 = Y1org - hist(s) * scaHist

            LineTo(hMemoryDC, X4, Y4)
            X4 = X1org + stepHist * s - EH1
            Y4 = Y1org

            LineTo(hMemoryDC, X4, Y4)
            LineTo(hMemoryDC, X5, Y5)
            ' Bars 1 pixel tall or less have no inside to fill.
            If hist(s) * scaHist > 1 Then
                ' The seed is the bar's middle, one pixel above the axis, and the fill stops at
                ' the black outline.
                EN = CInt(X1org + stepHist * (s - 1) + stepHist / 2)
                ss = Y1org - 1

                ExtFloodFill(hMemoryDC, EN, ss, RGB(0, 0, 0), 0)
            End If

            ' The bar's percentage is printed 15·SCY1 above its top.
            HX = CInt(X1org + stepHist / 2 + stepHist * (s - 1) - 12)
            HY = CInt(Y1org - hist(s) * scaHist - 15 * SCY1)
            s1 = hist(s).ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            TextOut(hMemoryDC, HX, HY, s1, TextLen)

        Next s
        SelectObject(hMemoryDC, hOldbrush)

        DeleteObject(hBrush)

        Dim SumDi As Single
        ' Running totals, so the last entry is about 100.
        ReDim histDD(histnum)

        SumDi = 0
        For i = 1 To histnum
            SumDi = SumDi + hist(i)
            histDD(i) = SumDi
        Next
        ' Pixels per percent on the cumulative scale: Y1max 270 gives 2.7.
        scaHist1 = Y1max / 100
        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)
        ' Dotted green line through the bar centres.
        penMode = SetPenStyle(cPenStyle.mm_PS_DOT, 1, RGB(0, 255, 0))
        pen1 = SelectObject(hMemoryDC, penMode)

        SetTextColor(hMemoryDC, RGB(0, 255, 0))

        ' Starts at the centre of bar 1.
        X4 = X1org + stepHist / 2
        Y4 = Y1org - histDD(1) * scaHist1
        MoveToEx(hMemoryDC, X4, Y4, ptTemp)
        For s = 1 To histnum

            X4 = X1org + stepHist / 2 + stepHist * (s - 1)
            Y4 = Y1org - histDD(s) * scaHist1
            LineTo(hMemoryDC, X4, Y4)

        Next s

        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)
        penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(0, 255, 0))
        pen1 = SelectObject(hMemoryDC, penMode)

        hBrush = CreateSolidBrush(RGB(0, 250, 0))
        hOldbrush = SelectObject(hMemoryDC, hBrush)

        For s = 1 To histnum

            ' A small green square at each bar centre.
            X4 = X1org + stepHist * s - stepHist / 2
            Y4 = Y1org - histDD(s) * scaHist1
            ' The square reaches 3 pixels each way from the point.
            Call mAPIfunction.RectangleEx(hMemoryDC, CInt(X4 - 3), CInt(Y4 - 3), CInt(X4 + 3), CInt(Y4 + 3))

            HX = CInt(X1org + stepHist * s - stepHist / 2 - 12)
            HY = CInt(Y1org - histDD(s) * scaHist1 + 10 * SCY1)
            s1 = histDD(s).ToString("##0.00")
            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
            TextOut(hMemoryDC, HX, HY, s1, TextLen)

        Next
        SelectObject(hMemoryDC, hOldbrush)
        DeleteObject(hBrush)
        SelectObject(hMemoryDC, pen1)
        DeleteObject(penMode)

        SelectObject(hMemoryDC, hOldFont)
        DeleteObject(hfont)
        SetTextColor(hMemoryDC, RGB(0, 0, 0))

        ' Restores the bitmap, frees the DC and refreshes the control.
        SelectObject(hMemoryDC, hOldBitmap)
        DeleteDC(hMemoryDC)
        Pict.Refresh()

    End Sub
    Public Sub 分布グラフ表示(ByVal hBitmap As Integer, ByVal Pict As PictureBox, _
                              ByVal histnum As Integer, ByVal tempFlagNormDist As Boolean, ByVal tempFlagLogDist As Boolean)
        Dim gr As Graphics
        gr = Pict.CreateGraphics
        ' DoEvents lets the window process pending messages before this drawing starts.
        Application.DoEvents()
        Dim NewformHDC2, newPen, penMode As Integer
        Dim hOldBitmap As Integer
        Dim hMemoryDC, hOldFont, hfont As Integer
        Dim ptTemp As Point
        Dim s1 As String
        Dim SHEIGHT, FontSizeY As Single
        Dim X4, Y4 As Single
        Dim s, TextLen, X1, Y1, newhistnum As Integer
        NewformHDC2 = W32.GetHdc(gr)

        hMemoryDC = mAPIfunction.CreateCompatibleDC(NewformHDC2)

        W32.ReleaseHdc(NewformHDC2)

        gr.Dispose()

        ' This routine does not clear the bitmap, so the curves go on top of the bars.
        hOldBitmap = SelectObject(hMemoryDC, hBitmap)

        ' Normal curve in red, when enabled.
        If tempFlagNormDist Then
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, RGB(255, 0, 0))

            newPen = SelectObject(hMemoryDC, penMode)

            ' Must match the count used by 正規分布計算.
            newhistnum = 3 * histnum - 2
            X4 = X1org + stepHist / 2
            Y4 = Y1org - Dist1(1) * scaHist
            MoveToEx(hMemoryDC, X4, Y4, ptTemp)
            For s = 1 To newhistnum
                ' Samples are a third of a bar apart from bar 1's centre, so sample 3k − 2 falls
                ' on bar k's centre.
                X4 = X1org + stepHist / 2 + stepHist / 3 * (s - 1)
                Y4 = Y1org - Dist1(s) * scaHist

                LineTo(hMemoryDC, X4, Y4)

            Next s
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            ' 7-pixel red dots with values at the bar centres.
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 7, RGB(255, 0, 0))
            newPen = SelectObject(hMemoryDC, penMode)

            SHEIGHT = 9 * CPointToPixelY

            FontSizeY = 400

            hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hfont)
            SetTextColor(hMemoryDC, RGB(255, 0, 0))

            SetBkMode(hMemoryDC, 1)
            For s = 1 To histnum

                X4 = X1org + stepHist * s - stepHist / 2
                ' Dist1(3s − 2) is the fitted percentage for bar s.
                Y4 = Y1org - Dist1(3 * s - 2) * scaHist
                MoveToEx(hMemoryDC, X4, Y4, ptTemp)
                LineTo(hMemoryDC, X4, Y4)

                X1 = CInt(X1org + stepHist * s - stepHist / 2 - 12)
                Y1 = CInt(Y1org - Dist1(3 * s - 2) * scaHist - 18 * SCY1)
                s1 = Dist1(3 * s - 2).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)

                TextOut(hMemoryDC, X1, Y1, s1, TextLen)
            Next s
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)

            ' Cumulative normal on the 0–100 scale, with the same sample positions.
            scaHist1 = Y1max / 100
            newhistnum = 3 * histnum - 2

            penMode = SetPenStyle(cPenStyle.mm_PS_DOT, 1, RGB(255, 0, 0))
            newPen = SelectObject(hMemoryDC, penMode)
            X4 = X1org + stepHist / 2
            ' CuDist1(3s − 2) is the cumulative percent at bar s's upper edge, plotted at its
            ' centre.
            Y4 = Y1org - CuDist1(1) * scaHist1
            MoveToEx(hMemoryDC, X4, Y4, ptTemp)
            For s = 1 To newhistnum

                X4 = X1org + stepHist / 2 + stepHist / 3 * (s - 1)
                Y4 = Y1org - CuDist1(s) * scaHist1
                LineTo(hMemoryDC, X4, Y4)
            Next s
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 7, RGB(255, 0, 0))
            newPen = SelectObject(hMemoryDC, penMode)

            For s = 1 To histnum

                X4 = X1org + stepHist * s - stepHist / 2
                Y4 = Y1org - CuDist1(3 * s - 2) * scaHist1
                MoveToEx(hMemoryDC, X4, Y4, ptTemp)
                LineTo(hMemoryDC, X4, Y4)

                X1 = CInt(X1org + stepHist * s - stepHist / 2 - 12)
                Y1 = CInt(Y1org - CuDist1(3 * s - 2) * scaHist1 - 18 * SCY1)
                s1 = CuDist1(3 * s - 2).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                TextOut(hMemoryDC, X1, Y1, s1, TextLen)
            Next s
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hfont)

        End If
        ' Log-normal curve in dark green, when enabled.
        If tempFlagLogDist Then

            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, DarkGreen)
            newPen = SelectObject(hMemoryDC, penMode)
            ' Rebuilds the sample count from the module-level T1 and histN set by 対数正規分布計算, so
            ' that routine must have run first.
            newhistnum = 3 * histnum - 2 - 2 * histN + T1 * histN
            X4 = X1org + stepHist / 2
            Y4 = Y1org - Dist2(1) * scaHist
            MoveToEx(hMemoryDC, X4, Y4, ptTemp)
            ' Fine samples are stepHist/(T1 + 1) apart up to bar histN.
            For s = 1 To (T1 + 1) * histN
                ' With T1 20, sample 22 lands on bar 2's centre.
                X4 = X1org + stepHist / 2 + stepHist / (T1 + 1) * (s - 1)
                Y4 = Y1org - Dist2(s) * scaHist
                LineTo(hMemoryDC, X4, Y4)
            Next
            ' After that, samples are a third of a bar apart.
            For s = (T1 + 1) * histN + 1 To newhistnum

                ' The first coarse sample sits on the centre of bar histN + 1.
                X4 = X1org + stepHist / 2 + stepHist * histN + stepHist / 3 _
                     * (s - (T1 + 1) * histN - 1)

                Y4 = Y1org - Dist2(s) * scaHist
                LineTo(hMemoryDC, X4, Y4)
            Next s
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 7, DarkGreen)
            newPen = SelectObject(hMemoryDC, penMode)

            FontSizeY = 400
            SHEIGHT = 9 * CPointToPixelY

            hfont = CreateFont(CInt(SHEIGHT), 0, 0, 0, FontSizeY, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hOldFont = SelectObject(hMemoryDC, hfont)
            SetTextColor(hMemoryDC, DarkGreen)

            SetBkMode(hMemoryDC, 1)
            ' Dots and values for bars 1 to histN from the fine samples.
            For s = 1 To histN

                X4 = X1org + stepHist * s - stepHist / 2
                ' Index (T1 + 1)·s − T1: 1 for bar 1, 22 for bar 2.
                Y4 = Y1org - Dist2((T1 + 1) * s - T1) * scaHist
                MoveToEx(hMemoryDC, X4, Y4, ptTemp)
                LineTo(hMemoryDC, X4, Y4)

                X1 = CInt(X1org + stepHist * s - stepHist / 2 - 12)
                Y1 = CInt(Y1org - Dist2((T1 + 1) * s - T1) * scaHist - 20 * SCY1)
                s1 = Dist2((T1 + 1) * s - T1).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                TextOut(hMemoryDC, X1, Y1, s1, TextLen)

            Next s
            ' Bars after the peak use the coarse samples.
            For s = histN + 1 To histnum

                X4 = X1org + stepHist * s - stepHist / 2
                ' Example: histN 2, T1 20 and bar 3 give 9 + 36 − 2 = 43, the first coarse sample.
                Y4 = Y1org - Dist2(3 * s + histN * (T1 - 2) - 2) * scaHist
                MoveToEx(hMemoryDC, X4, Y4, ptTemp)
                LineTo(hMemoryDC, X4, Y4)
                X1 = CInt(X1org + stepHist * s - stepHist / 2 - 12)

                Y1 = CInt(Y1org - Dist2(3 * s + histN * (T1 - 2) - 2) * scaHist - 18 * SCY1)
                s1 = Dist2(3 * s + histN * (T1 - 2) - 2).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)
                TextOut(hMemoryDC, X1, Y1, s1, TextLen)

            Next s
            scaHist1 = Y1max / 100
            ' Must match the count set by 対数正規累計分布.
            newhistnum = 3 * histnum - 4 + T2

            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            penMode = SetPenStyle(cPenStyle.mm_PS_DOT, 1, DarkGreen)
            newPen = SelectObject(hMemoryDC, penMode)
            X4 = X1org + stepHist / 2
            Y4 = Y1org - CuDist2(1) * scaHist1
            MoveToEx(hMemoryDC, X4, Y4, ptTemp)
            ' Bar 2 is drawn with T2 + 1 slices, stepHist/(T2 + 1) apart, from bar 1's centre.
            For s = 1 To (T2 + 2)

                X4 = X1org + stepHist / 2 + stepHist / (T2 + 1) * (s - 1)
                Y4 = Y1org - CuDist2(s) * scaHist1
                LineTo(hMemoryDC, X4, Y4)
            Next s

            ' After that, points are a third of a bar apart.
            For s = T2 + 3 To newhistnum
                ' Sample T2 + 3 sits a third of a bar past bar 2's centre.
                X4 = X1org + stepHist / 2 + stepHist + stepHist / 3 * (s - T2 - 2)
                Y4 = Y1org - CuDist2(s) * scaHist1
                LineTo(hMemoryDC, X4, Y4)
            Next
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
            penMode = SetPenStyle(cPenStyle.mm_PS_SOLID, 7, DarkGreen)
            newPen = SelectObject(hMemoryDC, penMode)
            X4 = X1org + stepHist / 2
            Y4 = Y1org - CuDist2(1) * scaHist1
            MoveToEx(hMemoryDC, X4, Y4, ptTemp)
            LineTo(hMemoryDC, X4, Y4)
            X1 = CInt(X1org + stepHist / 2 - 12)
            Y1 = CInt(Y1org - CuDist2(1) * scaHist1 - 18 * SCY1)
            s1 = CuDist2(1).ToString("##0.00")

            TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)

            TextOut(hMemoryDC, X1, Y1, s1, TextLen)

            ' Dots and values from bar 2 on.
            For s = 2 To histnum
                X4 = X1org + stepHist * s - stepHist / 2
                ' Index 3s + T2 − 4: 9 for bar 2, 12 for bar 3.
                Y4 = Y1org - CuDist2(3 * s + T2 - 4) * scaHist1

                MoveToEx(hMemoryDC, X4, Y4, ptTemp)
                LineTo(hMemoryDC, X4, Y4)

                X1 = CInt(X1org + stepHist * s - stepHist / 2 - 12)
                Y1 = CInt(Y1org - CuDist2(3 * s + T2 - 4) * scaHist1 - 20 * SCY1)
                s1 = CuDist2(3 * s + T2 - 4).ToString("##0.00")

                TextLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1)

                TextOut(hMemoryDC, X1, Y1, s1, TextLen)

            Next
            SelectObject(hMemoryDC, hOldFont)
            DeleteObject(hfont)
            SelectObject(hMemoryDC, newPen)
            DeleteObject(penMode)
        End If

        ' Restores the bitmap, frees the DC and refreshes the control.
        SelectObject(hMemoryDC, hOldBitmap)
        DeleteDC(hMemoryDC)
        Pict.Refresh()

    End Sub

End Module
