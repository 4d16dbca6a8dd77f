' Simulates Ns runs of a ball along a chain of cells, where cell i runs from x(i), y(i) to x(i+1),
' y(i+1) at angle Koubai(i) and Y grows downward (gravity is +9.8 on Y). Each run is stepped in
' time through sliding, rolling and flight, and every step is drawn into NewForm.hBitmap through a
' GDI memory DC. Per-step, per-hit and per-ground-step results are stored in the public arrays
' below. Simulate drives the whole flow: it calls LeapCountCalculation to jump over runs of
' vertical cells, EllipseY and EllipseT for drag-free hops, and SIP2 for line crossings, and it
' draws new coefficients from brnd on every step. x(NP), y(NP) and edgeX(NP-1) are shared state
' that a run may change for a while, and they must be restored before the next run reads them.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
''' <summary>
''' All state here is public and module-level, so forms and other modules can read the result arrays
''' after Simulate returns. Option Strict Off above lets the Object locals in Simulate take part in
''' arithmetic and comparisons through late binding.
''' </summary>
Module mSimulation
    '
    Public flagtest As Boolean
    Public retsimu As System.Windows.Forms.DialogResult
    Public Flagsimu As Boolean
    ''' <summary>
    ''' Set to True at the start of every Simulate call and not cleared in this module.
    ''' </summary>
    Public Flag0 As Boolean
    '
    Public Ns As Integer
    Public Pn As Integer
    '
    Public XXa(,) As Single
    ''' <summary>
    ''' Per-run step positions, indexed (run, step). Step 0 holds the start point and IndexNum(run)
    ''' holds the last filled step. Simulate reallocates them with sizeStep columns and grows them
    ''' by 2000 when stepNo reaches that size.
    ''' </summary>
    Public YYa(,) As Single
    ''' <summary>
    ''' ThetaCh(run, i) is the step number at which the run left the i-th cell counted from the
    ''' start cell. A jump over several cells writes the same step number into each skipped slot.
    ''' </summary>
    Public ThetaCh(,) As Integer
    ''' <summary>
    ''' sBound and Tcal hold the bounce distance and the hit time of each landing flagged 41 or 51,
    ''' indexed by impactCount.
    ''' </summary>
    Public sBound(,) As Single
    '
    Public Flya(,) As Integer
    ''' <summary>
    ''' La(run) receives the x of the step just before the final one.
    ''' </summary>
    Public La() As Single
    '
    Public Tcal(,) As Single
    ''' <summary>
    ''' VCin and VCref hold the speed before and after each crash or bounce. They share the hitCount
    ''' index with E1a, P1a, B1a, B2a and sRatio.
    ''' </summary>
    Public VCin(,) As Single
    Public VCref(,) As Single
    ''' <summary>
    ''' Va and Ba are the speed and direction angle at each step, on the same (run, step) index as
    ''' XXa.
    ''' </summary>
    Public Va(,) As Single
    Public Ba(,) As Single
    ''' <summary>
    ''' B1a and B2a store the incidence and reflection angles of each hit, both measured from the
    ''' surface normal. B2a of the previous hit is read back to rebuild the launch angle of the next
    ''' hop.
    ''' </summary>
    Public B1a(,) As Single
    Public B2a(,) As Single
    ''' <summary>
    ''' FlyStart(run, k) records why the k-th flight began: 4 when speed reached vcr, 5 when rolling
    ''' speed passed the roll limit, 3 when the ball left a cell edge. FlyAngle holds MaxFlyAngle
    ''' times the drawn unit value, or -10 for an edge start.
    ''' </summary>
    Public FlyStart(,) As Integer
    Public FlyAngle(,) As Single
    ''' <summary>
    ''' E1a and P1a store the accepted coefE and coefP of each hit. sRatio stores the coefP²·sin² +
    ''' coefE²·cos² value those coefficients produced, and the redraw loops keep that value below 1.
    ''' </summary>
    Public E1a(,) As Single
    Public P1a(,) As Single
    Public sRatio(,) As Single
    '
    Public FlyBa(,) As Single
    ''' <summary>
    ''' Per ground step, indexed by slideCount: friction draw, damping and critical speed. Column 0
    ''' is filled from the start values before the first step.
    ''' </summary>
    Public Mu1a(,) As Single
    Public Cka(,) As Single
    Public Vcr1a(,) As Single
    '
    Public IndexNum() As Integer
    Public IntRows As Integer
    Public IndicateNO As Integer
    Public Indicate(3) As Integer
    Public flg(3) As Boolean
    Public monitorRow As Integer
    Public Opt3(3) As Integer
    Public Opt4(3) As Integer
    Public Opt5(3) As Integer
    Public Opt7(3, 3) As Integer
    '
    Public FlagRow As Boolean
    Public FlagComboClick As Boolean
    Public FlagImageComboClick As Boolean
    Public FlagClick As Boolean
    Public FlagResize As Boolean
    Public FlagDraw As Boolean
    Public FlagDrawQ As Boolean
    Public FlagScreen As Boolean
    Public FlagOption As Boolean
    '
    Public PatternName() As String
    ''' <summary>
    ''' Randm1 and Randm2 hold the current pattern pair. When freshly drawn they are odd integers
    ''' from 1 to 9999. Rnd1 and Rnd2 hold stored pairs addressed through the combo index, and
    ''' Rndold1/Rndold2 keep the pair behind the combo entry inserted at index 1.
    ''' </summary>
    Public Randm1 As Integer, Randm2 As Integer
    Public Rnd1() As Integer, Rnd2() As Integer
    ''' <summary>
    ''' XXn and YYn receive the chosen pair before Simulate makes its first brnd call.
    ''' </summary>
    Public XXn As Double, YYn As Double
    Public Rndold1 As Single, Rndold2 As Single
    '
    Public VNewForm As Integer
    Public HNewForm As Integer
    Public VEHtable As Integer
    Public HEHtable As Integer
    Public ComboData As Integer
    '
    Public OptRandm As Boolean
    ''' <summary>
    ''' When OptRandm is True, Simulate reuses Randm1 and Randm2 as they stand and leaves the combo
    ''' untouched.
    ''' </summary>
    Public OptANL As Integer
    Public OptD7 As Integer
    ''' <summary>
    ''' Opt12 selects the slope-dependent damping AA1·√(1 − Mu/tan θ) + BB2 in place of the per-cell
    ''' cl value.
    ''' </summary>
    Public Opt12 As Boolean
    Public Opt56 As Boolean
    Public Opt67 As Integer
    Public Opt89 As Boolean
    '
    Public OptDA As Boolean
    Public OptAB As Boolean
    Public B0i As Single
    Public Bi As Single
    Public EHtableLoad As Boolean
    '
    Public m_bAbort As Boolean      'ON/OFF of AbortSimulation

    ''' <summary>
    ''' Takes TH1, the Koubai angle of cell N+1, and counts how many further cells right after N+1
    ''' carry that same vertical angle (±1.5707964F, π/2 as a Single). Callers do cell = N + result
    ''' + 1 and so land on the last cell of the vertical run. Example: Koubai(N+1) and Koubai(N+2)
    ''' vertical, Koubai(N+3) not: k ends at 3, count becomes 2, the result is 1, and the caller
    ''' moves to N+2. A non-vertical TH1, or N+2 beyond NP-1, gives 0. FlagUpWall is only ever set
    ''' (for −π/2), never cleared, so callers reset it themselves.
    ''' </summary>
    Private Function LeapCountCalculation(ByRef TH1 As Single, ByRef N As Short, Optional ByRef FlagUpWall As Boolean = False) As Short
        Dim k As Integer
        Dim count As Integer = 1
        If TH1 = -1.5707964F Then
            FlagUpWall = True
            k = 2
            ' The scan stops as soon as N+k reaches NP, so Koubai is never read here past index
            ' NP-1.
            If N + k <= NP - 1 Then
                While Koubai(N + k) = -1.5707964F
                    k = k + 1
                    If N + k >= NP Then
                        Exit While
                    End If
                End While
                count = count + k - 2
            End If
        End If
        If TH1 = 1.5707964F Then
            k = 2
            If N + k <= NP - 1 Then
                While Koubai(N + k) = 1.5707964F
                    k = k + 1
                    If N + k >= NP Then
                        Exit While
                    End If
                End While
                count = count + k - 2
            End If
        End If
        ' count starts at 1 and gains k−2, so the result is k−2: the number of matching vertical
        ' entries found from N+2 onward.
        LeapCountCalculation = count - 1
    End Function

    ''' <summary>
    ''' Runs all Ns simulations one after another on the UI thread. In each run the Do loop advances
    ''' one step per pass. It draws fresh coefficients for the current cell, moves according to mode
    ''' (1 slide, 2 roll, 3 flight, 99 stop request) and resolves edge crossings and landings. It
    ''' then applies a bounce if there was one, and finally either records the step and tests the
    ''' stop rules or, once a virtual end is active, only records it. speed0, posX0 and posY0 carry
    ''' each step's end state into the next step. Any exception ends the call with a message box.
    ''' </summary>
    Public Sub Simulate()
        Dim tHit As Single, gyrRadius As Single, bounceDist As Single
        Dim leapCount As Integer, startCell As Integer
        Dim prevPoint As Point
        Dim unitValue As Single, sumRatio As Single, drawValue As Single
        Dim mode As Integer
        Dim theta As Single, vIn As Single
        Dim savedStep As Integer
        ' State captured when a virtual end is created, so the run can be rolled back to that step
        ' and the real last point restored afterwards.
        Dim savedAngle, savedSpeed, savedLastX, savedX, savedEdgeX, savedLastY, savedY, savedEdgeY As Single
        Dim startX, startY As Single
        Dim accel As Single
        ' angle, speed, posX and the other Object locals hold numeric results at run time, and
        ' their arithmetic and comparisons are late-bound.
        Dim angle, incidence, reflection As Object
        Dim damping, halfAngle, ellipseTime, coefE As Single
        ' useVirtual becomes True once a run has been rolled back from a virtual end, and it stays
        ' True for the rest of the call. From then on posX is rounded to Single before it is
        ' compared with edgeX(NP-1), which now holds the Single copy savedEdgeX. The other flags
        ' are per-step or per-run markers that are reset before use.
        Dim passedWall, collided, finalHit, virtualEnd, reachedEnd, useVirtual, flyFromEdge, cellChanged, upWall As Boolean
        Dim failCount As Integer
        Dim gr As Graphics
        Dim ratio As Single
        Dim memDC, oldBitmap, oldPen, penHandle As Integer
        ' stepNo, hitCount, impactCount, slideCount and flyCount are write indexes into the
        ' per-run arrays and are reset at the start of each run. The size* variables track the
        ' current second bound of those arrays.
        Dim idx, fromCell, stepNo, lastHitStep, hitCount, impactCount, slideCount, flyCount, thetaIdx As Integer
        Dim fullDist, partDist As Single
        Dim flyBySpeed, flyByRoll As Boolean
        Dim offset, slopeLength, muStart, muNow As Single
        Dim cell, n, sizeStep, sizeHit, sizeImpact, sizeSlide, sizeFly As Integer
        Dim xCheck, xCheckA, xCheckB As Object
        Dim coefP As Single
        Dim hdc As Integer
        Dim dist As Object
        Dim minAngle, thetaNext As Single
        Dim leap As Integer
        Dim thetaTmp, thetaWall As Single
        Dim speed, speed0 As Object
        Dim vcrStart, vcr, vT, vN As Single
        Dim vx, vy As Object
        Dim posX0, posX, posY0, posY As Object
        ' edgeX(c), edgeY(c) is the ball centre where the ball reaches the end of cell c. They are
        ' computed once per call and change only at index NP-1, and only while a virtual end is
        ' active.
        Dim edgeX() As Object
        Dim edgeY() As Object
        Dim flyX, flyY As Object
        Dim hitX, hitY As Object
        Dim px, py, crossX, crossY As Single
        Dim limitY, endLimitY, lineY As Single
        Dim ex As System.Exception
        '
        speed = Nothing
        dist = Nothing
        vx = Nothing
        vy = Nothing
        flyX = Nothing
        flyY = Nothing
        angle = Nothing
        incidence = Nothing
        reflection = Nothing
        hitX = Nothing
        hitY = Nothing
        xCheck = Nothing
        xCheckA = Nothing
        xCheckB = Nothing
        '
        useVirtual = False
        reachedEnd = False
        ' failCount counts runs that ended with reachedEnd True. It decides between frmNotice and
        ' a beep at the end of the call.
        failCount = 0
        ' minAngle = π/6 is the smallest inner corner angle π − (θnext − θ) for which the
        ' tangent-circle edge formula is used. Sharper corners fall back to an offset of r on both
        ' axes.
        minAngle = System.Math.PI / 6
        Try
            ' Drawing setup: a compatible memory DC is made from the picture box HDC,
            ' NewForm.hBitmap is selected into it, and a 1-pixel dark-green pen is selected too.
            ' The previous pen and bitmap handles are kept so they can be selected back before the
            ' DC is deleted: on abort, after each run and at the end.
            gr = NewForm.pict.CreateGraphics()
            hdc = CInt(W32.GetHdc(gr))
            memDC = CreateCompatibleDC(hdc)
            oldBitmap = SelectObject(memDC, NewForm.hBitmap)
            penHandle = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, DarkGreen)
            oldPen = SelectObject(memDC, penHandle)
            Flag0 = True
            ' slopeLength is the straight distance from the first point to the last. The first
            ' step-array size is 0.7·slopeLength/PT and the first ground-array size is
            ' 0.5·slopeLength/PT; both grow later as needed. Example: slopeLength 100 and PT 0.05
            ' give sizeStep 1400 and sizeSlide 1000.
            slopeLength = System.Math.Sqrt((x(NP) - x(1)) * (x(NP) - x(1)) +
                (y(NP) - y(1)) * (y(NP) - y(1)))
            sizeStep = Int(0.7 * slopeLength / PT)
            sizeHit = 100
            sizeImpact = 100
            sizeSlide = Int(0.5 * slopeLength / PT)
            sizeFly = 100
            ' Every result array is reallocated here, so results of an earlier call are discarded.
            ' The first bound is Ns, and the run loop never uses row 0.
            ReDim ThetaCh(Ns, NP + 1)
            ReDim edgeX(NP)
            ReDim edgeY(NP)
            ReDim La(Ns)
            ReDim IndexNum(Ns)
            ReDim XXa(Ns, sizeStep)
            ReDim YYa(Ns, sizeStep)
            ReDim Flya(Ns, sizeStep)
            ReDim Va(Ns, sizeStep)
            ReDim Ba(Ns, sizeStep)
            ReDim E1a(Ns, sizeHit)
            ReDim P1a(Ns, sizeHit)
            ReDim B1a(Ns, sizeHit)
            ReDim B2a(Ns, sizeHit)
            ReDim sRatio(Ns, sizeHit)
            ReDim VCin(Ns, sizeHit)
            ReDim VCref(Ns, sizeHit)
            ReDim Tcal(Ns, sizeImpact)
            ReDim sBound(Ns, sizeImpact)
            ReDim Cka(Ns, sizeSlide)
            ReDim Mu1a(Ns, sizeSlide)
            ReDim Vcr1a(Ns, sizeSlide)
            ReDim FlyStart(Ns, sizeFly)
            ReDim FlyAngle(Ns, sizeFly)
            m_bAbort = False
            '
            'random pattern
            If OptRandm = True Then
                ' OptRandm reuses the existing pair. Otherwise the combo text chooses between
                ' drawing a new pair, reusing the last pair, and taking a stored pair from
                ' Rnd1/Rnd2.
                XXn = Randm1
                YYn = Randm2
            Else
                With frmMain.Combo1
                    If .Text = "新規パターン" Then
                        ' Randomize seeds Rnd from the timer. Each value is Rnd rounded to 4
                        ' decimals times 10000, redrawn while it is even, so both numbers are odd
                        ' and between 1 and 9999. Example: Rnd 0.12347 gives 1235, which is kept;
                        ' 0.5 gives 5000, which is redrawn.
                        Randomize()
                        Do
                            Randm1 = 10000 * System.Math.Round(Rnd(), 4)
                        Loop While Randm1 Mod 2 = 0
                        Do
                            Randm2 = 10000 * System.Math.Round(Rnd(), 4)
                        Loop While Randm2 Mod 2 = 0
                        XXn = Randm1
                        YYn = Randm2
                        '
                        If .Items.Count > 1 Then
                            ' An existing entry at index 1 is removed before the new one is
                            ' inserted. That keeps a single copy there, matching Rndold1/Rndold2.
                            If .Items(1).ToString = "前回パターン" Then
                                .Items.RemoveAt(1)
                            End If
                        End If
                        .Items.Insert(1, "前回パターン")
                        Rndold1 = Randm1
                        Rndold2 = Randm2
                    Else
                        If .Text = "前回パターン" Then
                            XXn = Rndold1
                            YYn = Rndold2
                            Randm1 = XXn
                            Randm2 = YYn
                        Else
                            ' When index 1 holds the inserted entry, every stored pattern sits one
                            ' place later in the list than its Rnd1/Rnd2 slot. Example:
                            ' SelectedIndex 3 reads Rnd1(2) when that entry is present and Rnd1(3)
                            ' when it is not.
                            If frmMain.Combo1.Items(1).ToString = "前回パターン" Then
                                XXn = Rnd1(.SelectedIndex - 1)
                                YYn = Rnd2(.SelectedIndex - 1)
                            Else
                                XXn = Rnd1(.SelectedIndex)
                                YYn = Rnd2(.SelectedIndex)
                            End If
                            Randm1 = XXn
                            Randm2 = YYn
                            Rndold1 = XXn
                            Rndold2 = YYn
                        End If
                    End If
                End With
            End If
            'start point
            For idx = 1 To NP - 1
                ' The first cell whose x range contains Xst becomes startCell, and Yst is moved
                ' onto that cell's line. The start point is offset by r along the normal (r·sin θ,
                ' −r·cos θ) and then raised by fallH. If Xst lies outside x(1)..x(NP), startCell
                ' stays 0.
                If CSng(Xst) >= x(idx) And CSng(Xst) <= x(idx + 1) Then
                    startCell = idx
                    theta = Koubai(idx)
                    Yst = y(idx) + System.Math.Tan(theta) * (Xst - x(idx))
                    startX = Xst + r * System.Math.Sin(theta)
                    startY = Yst - r * System.Math.Cos(theta)
                    startY -= fallH
                    Exit For
                End If
            Next idx
            '
            'ball center at each cell end
            For cell = startCell To NP - 1
                ' The edge point is the centre of a circle of radius r touching both this cell and
                ' the next. It lies on the bisector of the two normals, at r/cos((θ − θnext)/2)
                ' from the joint. Example with θ = 0: a flat next cell gives (x, y − r), and θnext
                ' = −π/2 gives an offset of r·√2 at 3π/4, i.e. (x − r, y − r). The last cell reads
                ' Koubai(NP).
                theta = Koubai(cell)
                thetaNext = Koubai(cell + 1)
                offset = r / System.Math.Cos((theta - thetaNext) / 2)
                halfAngle = 1.5707963266 - (theta + thetaNext) / 2
                ' π − θnext + θ is the inner angle at the joint. As that angle closes, cos((θ −
                ' θnext)/2) goes to 0 and the offset grows without bound, so below minAngle the
                ' fixed (−r, −r) offset is used instead.
                If 3.1415926532 - thetaNext + theta >= minAngle Then
                    edgeX(cell) = x(cell + 1) + offset * System.Math.Cos(halfAngle)
                    edgeY(cell) = y(cell + 1) - offset * System.Math.Sin(halfAngle)
                Else
                    edgeX(cell) = x(cell + 1) - r
                    edgeY(cell) = y(cell + 1) - r
                End If
            Next cell
            '##########################################
            With start.ProgressBar1
                ' The progress bar spans 0..Ns and advances once per run, together with the n/Ns
                ' label.
                .Visible = True
                .Minimum = 0
                .Maximum = Ns
            End With
            With start.Label2
                .Text = "1/" & CStr(Ns)
                .Refresh()
            End With
            '##########################################
            For n = 1 To Ns
                start.ProgressBar1.Value = start.ProgressBar1.Value + 1
                start.Label2.Text = CStr(n) & "/" & CStr(Ns)
                '
                cell = startCell
                ' Every run starts at the same start point and cell with zero speed. x00/y00 also
                ' receive the start, and index 0 of the step arrays is written here, so recorded
                ' steps begin at 1.
                speed0 = 0
                vT = 0
                posX0 = startX
                posY0 = startY
                x00 = startX
                y00 = startY
                posX = startX
                posY = startY
                stepNo = 1
                hitCount = 0
                impactCount = 0
                slideCount = 1
                flyCount = 0
                thetaIdx = startCell
                lastHitStep = -1
                XXa(n, 0) = x00
                YYa(n, 0) = y00
                Va(n, 0) = 0
                Ba(n, 0) = 0
                upWall = False
                cellChanged = False
                flyFromEdge = False
                passedWall = False
                flyBySpeed = False
                flyByRoll = False
                virtualEnd = False
                reachedEnd = False
                ' First friction and critical-speed draws for this run, from the start cell's
                ' R1/M1 and R4/M4. They feed the column-0 records and the initial slide/roll
                ' choice.
                brnd(R1(cell), M1(cell), drawValue, unitValue)
                muStart = drawValue
                brnd(R4(cell), M4(cell), drawValue, unitValue)
                vcrStart = drawValue
                ' World to screen: px = Xorg + (X − SmallX)·ScaleXY and py = Yorg − (H0 − Y −
                ' SmallY)·ScaleXY. A larger Y therefore draws lower on the picture.
                px = Xorg + (x00 - SmallX) * ScaleXY
                py = Yorg - (H0 - y00 - SmallY) * ScaleXY
                MoveToEx(memDC, px, py, prevPoint)
                ' gyrRadius is that of a solid sphere (k² = 0.4·r²). A start with no fall height
                ' begins on the ground. Otherwise the run starts in flight with VH0 and VV0.
                theta = Koubai(cell)
                gyrRadius = System.Math.Sqrt(0.4) * r
                ' Mode 1 is chosen whenever tan θ exceeds muStart. The first loop pass re-chooses
                ' between slide and roll from a fresh friction draw.
                If fallH = 0 Then
                    If System.Math.Tan(theta) > muStart Then
                        mode = 1
                        Flya(n, 0) = 1
                    ElseIf System.Math.Tan(theta) <= 3.5 * muStart Then
                        mode = 2
                        Flya(n, 0) = 2
                    End If
                Else
                    ' A start with a fall height flies from the first step. angle is
                    ' atan(VV0/VH0), or π/2 (straight along +Y) when VH0 is 0, and speed0 is the
                    ' length of (VH0, VV0). flyX/flyY mark where the flight began, for the
                    ' bounce-distance test.
                    mode = 3
                    If VH0 = 0 Then
                        angle = 1.5707963266
                        speed0 = VV0
                    Else
                        angle = System.Math.Atan(VV0 / VH0)
                        speed0 = System.Math.Sqrt(VH0 ^ 2 + VV0 ^ 2)
                    End If
                    Flya(n, 0) = 3
                    flyX = x00
                    flyY = y00
                End If
                ' Damping for the current cell. With Opt12 it is AA1·√(1 − Mu/tan θ) + BB2 when
                ' Mu(cell) < tan θ and θ ≠ 0, and BB2 otherwise; without Opt12 it is cl(cell).
                ' Example: Mu 0.2 and tan θ 0.8 give 0.866·AA1 + BB2. The same block is repeated
                ' wherever the cell changes, and the copies must stay alike.
                If Opt12 = True Then
                    If Mu(cell) < System.Math.Tan(theta) And theta <> 0 Then
                        damping = AA1 * System.Math.Sqrt(1 - Mu(cell) / System.Math.Tan(theta)) + BB2
                    Else
                        damping = BB2
                    End If
                Else
                    damping = cl(cell)
                End If
                Cka(n, 0) = damping
                Mu1a(n, 0) = muStart
                Vcr1a(n, 0) = vcrStart
                ' One pass per time step. Every Exit Do leads to the after-loop finalisation,
                ' except the abort path, which leaves the Sub directly.
                Do
                    ' Abort is checked once per step. The pen, bitmap and memory DC are released
                    ' and the HDC returned before leaving. The result arrays keep what was written
                    ' so far, and IndexNum of the current run is not set.
                    If m_bAbort = True Then
                        SelectObject(memDC, oldPen)
                        DeleteObject(penHandle)
                        SelectObject(memDC, oldBitmap)
                        DeleteDC(memDC)
                        W32.ReleaseHdc(hdc)
                        gr.Dispose()
                        Exit Sub
                    End If
                    ' These flags describe only the current step. The recording code after Select
                    ' Case reads them.
                    upWall = False
                    cellChanged = False
                    flyFromEdge = False
                    collided = False
                    finalHit = False
                    passedWall = False
                    flyBySpeed = False
                    flyByRoll = False
                    ' Fresh draws for this step from the current cell's R/M values: coefE is
                    ' redrawn until it is positive, while coefP and vcr take one draw each. The
                    ' coefficients therefore follow the cell as it changes.
                    brnd(R1(cell), M1(cell), drawValue, unitValue)
                    muNow = drawValue
                    While True
                        brnd(R2(cell), M2(cell), drawValue, unitValue)
                        coefE = drawValue
                        If coefE > 0 Then
                            Exit While
                        End If
                    End While
                    brnd(R3(cell), M3(cell), drawValue, unitValue)
                    coefP = drawValue
                    brnd(R4(cell), M4(cell), drawValue, unitValue)
                    vcr = drawValue
                    theta = Koubai(cell)
                    thetaNext = Koubai(cell + 1)
                    Select Case mode
                        ' Roll versus slide: with k² = 0.4·r², rolling without slip needs tan θ ≤
                        ' (1 + r²/k²)·μ = 3.5·μ. Example: μ 0.2 rolls up to tan θ 0.7 and slides
                        ' beyond that.
                        Case 1, 2
                            'slide or roll
                            If System.Math.Tan(theta) <= 3.5 * muNow Then
                                mode = 2
                            Else
                                mode = 1
                            End If
                            ' Sliding uses 9.8·(sin θ − μ·cos θ). Rolling uses 9.8·r²·sin θ/(k² +
                            ' r²), which is 9.8·sin θ/1.4 = 7·sin θ with k² = 0.4·r². Example: θ
                            ' 0.5 rad gives 3.36 when rolling.
                            If mode = 1 Then
                                accel = 9.8 * (System.Math.Sin(theta) - muNow * System.Math.Cos(theta))
                            Else
                                accel = 9.8 * r ^ 2 * System.Math.Sin(theta) / (gyrRadius ^ 2 + r ^ 2)
                            End If
                            angle = theta
                            ' Closed-form step of dv/dt = accel − damping·v over PT: speed tends
                            ' toward accel/damping, and dist is the integral of speed. Example:
                            ' accel 4.9, damping 0.5, speed0 0 and PT 0.1 give speed 0.478 and
                            ' dist 0.0241, close to the undamped 0.0245. damping must be non-zero
                            ' for these divisions.
                            speed = accel / damping + (speed0 - accel / damping) * System.Math.Exp(-1 * damping * PT)
                            dist = accel / damping * PT + ((speed0 - accel / damping) / damping) * (1 - System.Math.Exp(-1 * damping * PT))
                            posX = posX0 + dist * System.Math.Cos(theta)
                            posY = posY0 + dist * System.Math.Sin(theta)
                            If mode = 1 Then
                                ' Flya codes written per step: 1 slide, 2 roll, 3 flight, 40 crash
                                ' into the next cell at an edge, 41 a landing or wall hit found by
                                ' line crossing, and 51 a landing replayed as a parabola. −1 is
                                ' written one slot past the last step when a stop rule ends the
                                ' run.
                                Flya(n, stepNo) = 1
                            Else
                                Flya(n, stepNo) = 2
                            End If
                            ' posX is rounded to Single before the compare only on the last cell
                            ' after a rollback, where edgeX(NP-1) holds the Single savedEdgeX.
                            ' Elsewhere the full value is compared. The same pattern recurs below.
                            If cell = NP - 1 Then
                                If useVirtual = True Then
                                    xCheck = CSng(posX)
                                Else
                                    xCheck = posX
                                End If
                            Else
                                xCheck = posX
                            End If
                            ' Past the cell end: the ball is placed on the edge point, or on the
                            ' corner point for an upward wall, and then moved to the last cell of
                            ' any vertical run that follows. A cell number at or beyond NP ends
                            ' the run.
                            If xCheck > edgeX(cell) Then
                                leapCount = 0
                                leapCount = LeapCountCalculation(thetaNext, cell, upWall)
                                If upWall = False Then
                                    posX = edgeX(cell)
                                    posY = edgeY(cell)
                                Else
                                    ' For an upward wall the corner point is recomputed from the
                                    ' same bisector formula as edgeX, against the next cell's
                                    ' angle.
                                    theta = Koubai(cell)
                                    thetaNext = Koubai(cell + 1)
                                    offset = r / System.Math.Cos((theta - thetaNext) / 2)
                                    halfAngle = 1.5707963266 - (theta + thetaNext) / 2
                                    If 3.1415926532 - thetaNext + theta >= minAngle Then
                                        posX = x(cell + 1) + offset * System.Math.Cos(halfAngle)
                                        posY = y(cell + 1) - offset * System.Math.Sin(halfAngle)
                                    Else
                                        posX = x(cell + 1) - r
                                        posY = y(cell + 1) - r
                                    End If
                                End If
                                thetaNext = Koubai(cell + 1)
                                ' thetaNext = −1 marks a following vertical drop (+π/2), so the
                                ' next test treats it as falling away and the ball flies off.
                                If Koubai(cell + 1) = 1.5707964F Then
                                    thetaNext = -1
                                End If
                                cell = cell + leapCount + 1
                                If cell >= NP Then
                                    Exit Do
                                End If
                                cellChanged = True
                                ' A next cell with a larger angle (steeper downward, since Y grows
                                ' downward) or a drop makes the ball leave the edge in flight
                                ' along the current angle. A next cell with a smaller angle is a
                                ' crash, handled as an immediate bounce off that cell.
                                If thetaNext > theta Or thetaNext = -1 Then
                                    'fly off from the edge
                                    angle = theta
                                    flyX = posX
                                    flyY = posY
                                    flyFromEdge = True
                                    mode = 3
                                ElseIf thetaNext <> -1 And thetaNext < theta Then
                                    'crash into the next slope
                                    Flya(n, stepNo) = 40
                                    vIn = speed0
                                    ' The incidence between the travel direction θ and the next
                                    ' cell's normal is π/2 − θ + θnext. Example: θ 0.3 and θnext
                                    ' 0.1 give 1.3708.
                                    incidence = 1.5707963266 - theta + thetaNext
                                    ' The coefficients are redrawn until coefP²·sin²(incidence) +
                                    ' coefE²·cos²(incidence) < 1. That value is the
                                    ' outgoing-to-incoming speed ratio squared, so no bounce gains
                                    ' speed. The loop ends only once a draw passes.
                                    While True
                                        sumRatio = coefP ^ 2 * System.Math.Sin(incidence) ^ 2 +
                                            coefE ^ 2 * System.Math.Cos(incidence) ^ 2
                                        If sumRatio < 1 Then
                                            Exit While
                                        End If
                                        While True
                                            brnd(R2(cell), M2(cell), drawValue, unitValue)
                                            coefE = drawValue
                                            If coefE > 0 Then
                                                Exit While
                                            End If
                                        End While
                                        brnd(R3(cell), M3(cell), drawValue, unitValue)
                                        coefP = drawValue
                                    End While
                                    ' Normal and tangential outgoing components; reflection is
                                    ' measured from the normal, and its sign follows vT. Example
                                    ' with incidence 1.3708, coefE 0.5, coefP 0.8 and speed0 2: vN
                                    ' 0.199, vT 1.568, reflection 1.444, speed 1.581. angle is
                                    ' then 0.1 − 0.126 = −0.026, that is, 0.126 rad above the next
                                    ' cell's direction.
                                    vN = coefE * speed0 * System.Math.Cos(incidence)
                                    vT = coefP * speed0 * System.Math.Sin(incidence)
                                    If vT = 0 Then
                                        reflection = 0
                                    ElseIf vT > 0 Then
                                        reflection = 1.5707963266 - System.Math.Atan(vN / vT)
                                    Else
                                        reflection = -1.5707963266 - System.Math.Atan(vN / vT)
                                    End If
                                    speed = System.Math.Sqrt(vN ^ 2 + vT ^ 2)
                                    angle = thetaNext + reflection - 1.5707963266
                                    vx = speed * System.Math.Cos(angle)
                                    flyX = posX
                                    flyY = posY
                                    mode = 3
                                End If
                                ' The new cell's damping, following the same rule as at the start
                                ' of the run.
                                thetaTmp = Koubai(cell)
                                If Opt12 = True Then
                                    If Mu(cell) < System.Math.Tan(thetaTmp) And thetaTmp <> 0 Then
                                        damping = AA1 * System.Math.Sqrt(1 - Mu(cell) / System.Math.Tan(thetaTmp)) + BB2
                                    Else
                                        damping = BB2
                                    End If
                                Else
                                    damping = cl(cell)
                                End If
                            Else
                                ' Still inside the cell, there are two launch rules: speed at or
                                ' above the drawn vcr, or, while rolling, speed above √(9.8·r·cos
                                ' θ). Either one launches at θ minus MaxFlyAngle degrees scaled by
                                ' unitValue from brnd(0, 1, …). Example: unitValue 0.5 and
                                ' MaxFlyAngle 10 tilt the launch 5° (0.0873 rad) above the slope.
                                If CSng(speed) >= vcr Then
                                    flyBySpeed = True
                                    brnd(0, 1, drawValue, unitValue)
                                    angle = theta - MaxFlyAngle * 3.1415926532 / 180 * unitValue
                                    flyX = posX
                                    flyY = posY
                                    mode = 3
                                End If
                                ' A speed launch has already set mode 3, so the roll limit is
                                ' tested only if the ball is still rolling.
                                If mode = 2 Then
                                    If speed > System.Math.Sqrt(r * 9.8 * System.Math.Cos(theta)) Then
                                        flyByRoll = True
                                        brnd(0, 1, drawValue, unitValue)
                                        angle = theta - MaxFlyAngle * 3.1415926532 / 180 * unitValue
                                        flyX = posX
                                        flyY = posY
                                        mode = 3
                                    End If
                                End If
                            End If
                        ' Flight uses the closed form of dvx/dt = −Ak·vx and dvy/dt = 9.8 − Ak·vy,
                        ' evaluated at t = PT. Ak appears as a divisor, so it must be non-zero.
                        Case 3
                            'flying
                            posX = posX0 + speed0 * System.Math.Cos(angle) * (1 - System.Math.Exp(-1 * Ak * PT)) / Ak
                            posY = posY0 + 9.8 * PT / Ak +
                                (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * (1 - System.Math.Exp(-1 * Ak * PT)) / Ak
                            vx = speed0 * System.Math.Cos(angle) * System.Math.Exp(-1 * Ak * PT)
                            vy = 9.8 / Ak + (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * System.Math.Exp(-1 * Ak * PT)
                            Flya(n, stepNo) = 3
                            ' Atan covers only −π/2..π/2, so π is subtracted when vx < 0 to keep
                            ' the backward direction. Example: vx −1 and vy 1 give −5π/4. vx = 0
                            ' means straight along +Y.
                            If vx = 0 Then
                                angle = 1.5707963266
                            Else
                                angle = System.Math.Atan(vy / vx)
                                If vx < 0 Then
                                    angle = angle - 3.1415926532
                                End If
                            End If
                            speed = System.Math.Sqrt(vx ^ 2 + vy ^ 2)
                            ' endLimitY is the centre line over the last cell at posX, offset
                            ' r/cos θ from that cell's line, used for θ from −π/3 up to the fixed
                            ' upper bound. Outside that range the flat fallback y(NP) − r is used.
                            thetaTmp = Koubai(NP - 1)
                            If 1.5707963266 + thetaTmp >= minAngle And thetaTmp <= 1.4922565102699998 Then
                                endLimitY = y(NP) + (posX - x(NP)) * System.Math.Tan(thetaTmp) -
                                    r / System.Math.Cos(thetaTmp)
                            Else
                                endLimitY = y(NP) - r
                            End If
                            If useVirtual = True Then
                                xCheck = CSng(posX)
                            Else
                                xCheck = posX
                            End If
                            ' Past the last edge with an upward vertical last cell, the run ends
                            ' with reachedEnd.
                            If xCheck >= edgeX(NP - 1) Then
                                If thetaTmp = -1.5707964F Then
                                    reachedEnd = True
                                    Exit Do
                                End If
                            End If
                            ' Past the last edge while still above the last cell's centre line in
                            ' flight. The first time, the last cell is extended so the flight can
                            ' continue over it; a second such pass ends the run with reachedEnd.
                            If xCheck >= edgeX(NP - 1) And CSng(posY) < endLimitY And Flya(n, stepNo) = 3 Then
                                If virtualEnd = True Then
                                    reachedEnd = True
                                    Exit Do
                                Else
                                    'extend the last cell as a virtual cell
                                    virtualEnd = True
                                    savedStep = stepNo
                                    savedX = posX
                                    savedY = posY
                                    savedSpeed = speed
                                    savedAngle = angle
                                    savedLastX = x(NP)
                                    savedLastY = y(NP)
                                    savedEdgeX = edgeX(NP - 1)
                                    savedEdgeY = edgeY(NP - 1)
                                    ' The last point is moved 1000 times the last cell's span
                                    ' further along the same line. Example: x(NP−1) 9 and x(NP) 10
                                    ' give x(NP) 1010. The edge point is then recomputed against a
                                    ' vertical drop (+π/2) after that point. Koubai itself is not
                                    ' changed.
                                    x(NP) = 1000 * (x(NP) - x(NP - 1)) + x(NP)
                                    y(NP) = 1000 * (y(NP) - y(NP - 1)) + y(NP)
                                    If x(NP) <> x(NP - 1) Then
                                        thetaTmp = System.Math.Atan((y(NP) - y(NP - 1)) / (x(NP) - x(NP - 1)))
                                    ElseIf y(NP) > y(NP - 1) Then
                                        thetaTmp = 1.5707964F
                                    ElseIf y(NP) < y(NP - 1) Then
                                        thetaTmp = -1.5707964F
                                    End If
                                    thetaWall = 1.5707964F
                                    offset = r / System.Math.Cos((thetaTmp - thetaWall) / 2)
                                    halfAngle = 1.5707963266 - (thetaTmp + thetaWall) / 2
                                    If 3.1415926532 - thetaWall + thetaTmp >= minAngle Then
                                        edgeX(NP - 1) = x(NP) + offset * System.Math.Cos(halfAngle)
                                        edgeY(NP - 1) = y(NP) - offset * System.Math.Sin(halfAngle)
                                    Else
                                        edgeX(NP - 1) = x(NP) - r
                                        edgeY(NP - 1) = y(NP) - r
                                    End If
                                End If
                            End If
                            ' In flight, a cell change is found from where the step's straight
                            ' segment meets the vertical line x = edgeX(cell).
                            upWall = False
                            leapCount = 0
                            If cell = NP - 1 Then
                                If useVirtual = True Then
                                    xCheck = CSng(posX)
                                Else
                                    xCheck = posX
                                End If
                            Else
                                xCheck = posX
                            End If
                            If xCheck >= edgeX(cell) And cell < NP Then
                                ' lineY is the Y of the segment from (posX0, posY0) to (posX,
                                ' posY) at x = edgeX(cell). With Y growing downward, lineY ≤ edgeY
                                ' means the step passed above the edge point.
                                lineY = posY0 + (edgeX(cell) - posX0) * (posY - posY0) / (posX - posX0)
                                If lineY <= CSng(edgeY(cell)) Then
                                    'passed over the cell edge
                                    idx = cell
                                    leap = 0
                                    leap = LeapCountCalculation(thetaNext, cell)
                                    cell = cell + leap + 1
                                    If cell = NP - 1 Then
                                        If useVirtual = True Then
                                            xCheck = CSng(posX)
                                        Else
                                            xCheck = posX
                                        End If
                                    Else
                                        xCheck = posX
                                    End If
                                    ' The scan keeps advancing over later edges while the step
                                    ' still passes above them. It stops in the first cell whose
                                    ' edge the step does not reach or passes below; if that cell
                                    ' is an upward wall, the step hit the wall. Example: above the
                                    ' edges of cells 4 and 5 but below that of 6, the ball ends in
                                    ' cell 6.
                                    While xCheck >= edgeX(cell) And cell + 1 <= NP
                                        lineY = posY0 + (edgeX(cell) - posX0) * (posY - posY0) / (posX - posX0)
                                        If lineY >= CSng(edgeY(cell)) Then
                                            If Koubai(cell) = -1.5707964F Then
                                                upWall = True
                                            End If
                                            Exit While
                                        End If
                                        thetaNext = Koubai(cell + 1)
                                        leap = 0
                                        leap = LeapCountCalculation(thetaNext, cell)
                                        cell = cell + leap + 1
                                    End While
                                    ' leapCount is the number of cells skipped between idx and the
                                    ' new cell, used to fill ThetaCh. A cell at or past NP is
                                    ' clamped to NP−1.
                                    leapCount = cell - idx - 1
                                    If cell >= NP Then
                                        fromCell = cell
                                        cell = NP - 1
                                        If cell >= idx + 1 Then
                                            leapCount = cell - idx - 1
                                        Else
                                            leapCount = 0
                                        End If
                                    End If
                                    mode = 3
                                    passedWall = True
                                    cellChanged = True
                                    If Opt12 = True Then
                                        thetaTmp = Koubai(cell)
                                        If Mu(cell) < System.Math.Tan(thetaTmp) And thetaTmp <> 0 Then
                                            damping = AA1 * System.Math.Sqrt(1 - Mu(cell) / System.Math.Tan(thetaTmp)) + BB2
                                        Else
                                            damping = BB2
                                        End If
                                    Else
                                        damping = cl(cell)
                                    End If
                                End If
                            End If
                            If upWall = True Then
                                'crash into a vertical wall
                                Flya(n, stepNo) = 41
                                collided = True
                                crossX = SIP2(x(cell) - r, y(cell), x(cell + 1) - r, y(cell + 1), posX0, posY0, posX, posY, 1)
                                crossY = SIP2(x(cell) - r, y(cell), x(cell + 1) - r, y(cell + 1), posX0, posY0, posX, posY, 2)
                                fullDist = System.Math.Sqrt((posX - posX0) ^ 2 + (posY - posY0) ^ 2)
                                partDist = System.Math.Sqrt((crossX - posX0) ^ 2 + (crossY - posY0) ^ 2)
                                ratio = partDist / fullDist
                                vx = speed0 * System.Math.Cos(angle) * System.Math.Exp(-1 * Ak * PT * ratio)
                                vy = 9.8 / Ak + (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * System.Math.Exp(-1 * Ak * PT * ratio)
                                posX = crossX
                                posY = crossY
                                tHit = PT * ratio
                                angle = System.Math.Atan(vy / vx)
                                incidence = -angle
                                finalHit = True
                                Exit Do
                            End If
                            ' At the upper bound of Koubai there is no next cell, so thetaNext
                            ' falls back to θ.
                            theta = Koubai(cell)
                            If cell + 1 <= GetUbound(Koubai, 0) Then
                                thetaNext = Koubai(cell + 1)
                            Else
                                thetaNext = theta
                            End If
                            ' limitY is the current cell's centre line at posX (the cell line
                            ' offset by r/cos θ), or y(cell+1) − r beside a sharp corner.
                            If 3.1415926532 - thetaNext + theta >= minAngle Then
                                limitY = y(cell) + (posX - x(cell)) * System.Math.Tan(theta) - r / System.Math.Cos(theta)
                            Else
                                limitY = y(cell + 1) - r
                            End If
                            ' posY at or below limitY (Y grows downward) means the ball has
                            ' reached the cell's surface in this step.
                            If posY >= limitY Then
                                'touches the slope
                                collided = True
                                ' A landing on the step right after a bounce is not taken from the
                                ' drag step. Instead the hop is replayed as a drag-free parabola
                                ' from the previous hit point, launched at the stored reflection:
                                ' B2a is measured from the normal, so the launch direction is θ −
                                ' (π/2 − B2a).
                                If stepNo = lastHitStep + 1 Then
                                    Flya(n, stepNo) = 51
                                    If passedWall = False Then
                                        angle = theta - (1.5707963266 - B2a(n, hitCount - 1))
                                        speed = Va(n, lastHitStep)
                                        ' Time for that parabola to come back to the slope line:
                                        ' setting tan a·Δx + 9.8·Δx²/(2v²cos²a) equal to tan θ·Δx
                                        ' gives t = 2v·cos a·(tan θ − tan a)/9.8. Example: θ 0.2,
                                        ' a −0.1 and v 1 give about 0.0615. The result can exceed
                                        ' PT.
                                        tHit = 2 * speed * System.Math.Cos(angle) * (System.Math.Tan(theta) - System.Math.Tan(angle)) / 9.8
                                        vx = speed * System.Math.Cos(angle)
                                        vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                        hitX = XXa(n, lastHitStep)
                                        hitY = y(cell) + (hitX - x(cell)) * System.Math.Tan(theta) -
                                            r / System.Math.Cos(theta)
                                        posX = hitX + speed * System.Math.Cos(angle) * tHit
                                        posY = y(cell) + (posX - x(cell)) * System.Math.Tan(theta) -
                                            r / System.Math.Cos(theta)
                                        If cell = NP - 1 Then
                                            If useVirtual = True Then
                                                xCheck = CSng(posX)
                                            Else
                                                xCheck = posX
                                            End If
                                        Else
                                            xCheck = posX
                                        End If
                                        ' A landing point past the edge means the hop carried the
                                        ' ball over it. Cells are advanced while EllipseY at each
                                        ' edge x is at or above the edge point, stopping before
                                        ' NP. Jumping to NP or beyond ends the run with a final
                                        ' bounce.
                                        If xCheck >= edgeX(cell) And cell < NP Then
                                            fromCell = cell
                                            leap = 0
                                            leap = LeapCountCalculation(thetaNext, cell)
                                            cell = cell + leap + 1
                                            If cell >= NP Then
                                                cell = NP - 1
                                                finalHit = True
                                                Exit Do
                                            End If
                                            While CSng(edgeY(cell)) >= EllipseY(hitX, hitY, edgeX(cell), angle, speed) And cell + 1 <= NP - 1
                                                thetaNext = Koubai(cell + 1)
                                                leap = 0
                                                leap = LeapCountCalculation(thetaNext, cell)
                                                cell = cell + leap + 1
                                            End While
                                            ' leapCount counts the cells between fromCell and the
                                            ' new cell, for ThetaCh.
                                            leapCount = cell - fromCell - 1
                                            theta = Koubai(cell)
                                            thetaNext = Koubai(cell + 1)
                                            If Opt12 = True Then
                                                If Mu(cell) < System.Math.Tan(theta) And theta <> 0 Then
                                                    damping = AA1 * System.Math.Sqrt(1 - Mu(cell) / System.Math.Tan(theta)) + BB2
                                                Else
                                                    damping = BB2
                                                End If
                                            Else
                                                damping = cl(cell)
                                            End If
                                            cellChanged = True
                                            ' On a non-vertical landing cell, EllipseT gives the
                                            ' time at which the parabola meets that cell's centre
                                            ' line; a result of 0 keeps the earlier tHit. Up to PT
                                            ' this is a landing at that time. Beyond PT the ball
                                            ' is still in flight at PT, so the step is marked 3
                                            ' and collided is cleared.
                                            If theta <> -1.5707964F Then
                                                ellipseTime = EllipseT(hitX, hitY, theta, angle, speed, x(cell), y(cell))
                                                If ellipseTime > 0 Then
                                                    tHit = ellipseTime
                                                End If
                                                If tHit <= PT Then
                                                    vx = speed * System.Math.Cos(angle)
                                                    vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                    posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                    posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                        9.8 * tHit * tHit / 2
                                                Else
                                                    Flya(n, stepNo) = 3
                                                    collided = False
                                                    tHit = PT
                                                    vx = speed * System.Math.Cos(angle)
                                                    vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                    posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                    posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                        9.8 * tHit * tHit / 2
                                                    If cell = NP - 1 Then
                                                        If useVirtual = True Then
                                                            xCheck = CSng(posX)
                                                        Else
                                                            xCheck = posX
                                                        End If
                                                    Else
                                                        xCheck = posX
                                                    End If
                                                    ' If the position at PT is still short of the new
                                                    ' cell's edge, the skipped cells are searched
                                                    ' backwards for the one whose span edgeX(idx−1) < x
                                                    ' ≤ edgeX(idx) contains it. cell and leapCount are
                                                    ' then set from that cell.
                                                    If xCheck < edgeX(cell) Then
                                                        For idx = cell To cell - leapCount Step -1
                                                            If idx = NP Then
                                                                If useVirtual = True Then
                                                                    xCheckA = CSng(posX)
                                                                Else
                                                                    xCheckA = posX
                                                                End If
                                                            Else
                                                                xCheckA = posX
                                                            End If
                                                            If idx = NP - 1 Then
                                                                If useVirtual = True Then
                                                                    xCheckB = CSng(posX)
                                                                Else
                                                                    xCheckB = posX
                                                                End If
                                                            Else
                                                                xCheckB = posX
                                                            End If
                                                            If xCheckA > edgeX(idx - 1) And xCheckB <= edgeX(idx) Then
                                                                cell = idx
                                                                Exit For
                                                            End If
                                                        Next idx
                                                        leapCount = cell - fromCell - 1
                                                        theta = Koubai(cell)
                                                    End If
                                                End If
                                            Else
                                                ' A vertical landing cell is met where the parabola
                                                ' reaches edgeX(cell). The ball stops there, and the
                                                ' bounce is computed after the loop.
                                                tHit = (edgeX(cell) - hitX) / (speed * System.Math.Cos(angle))
                                                vx = speed * System.Math.Cos(angle)
                                                vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                    9.8 * tHit * tHit / 2
                                                angle = System.Math.Atan(vy / vx)
                                                incidence = -angle
                                                finalHit = True
                                                Exit Do
                                            End If
                                        End If
                                    ElseIf theta <> -1.5707964F Then
                                        ' After passing over an edge in flight, the landing comes
                                        ' from the drag step itself: SIP2 crosses the step with
                                        ' the cell's centre line, and the velocity is evaluated at
                                        ' the travelled fraction of PT.
                                        crossX = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                                x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                                posX0, posY0, posX, posY, 1)
                                        crossY = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                                x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                                posX0, posY0, posX, posY, 2)
                                        fullDist = System.Math.Sqrt((posX - posX0) ^ 2 + (posY - posY0) ^ 2)
                                        partDist = System.Math.Sqrt((crossX - posX0) ^ 2 + (crossY - posY0) ^ 2)
                                        ratio = partDist / fullDist
                                        vx = speed0 * System.Math.Cos(angle) * System.Math.Exp(-1 * Ak * PT * ratio)
                                        vy = 9.8 / Ak + (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * System.Math.Exp(-1 * Ak * PT * ratio)
                                        posX = crossX
                                        posY = crossY
                                        tHit = PT * ratio
                                    Else
                                        tHit = (x(cell) - hitX) / (speed * System.Math.Cos(angle))
                                        vx = speed * System.Math.Cos(angle)
                                        vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                        posX = hitX + speed * System.Math.Cos(angle) * tHit
                                        posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                            9.8 * tHit * tHit / 2
                                        angle = System.Math.Atan(vy / vx)
                                        incidence = -angle
                                        finalHit = True
                                        Exit Do
                                    End If
                                ElseIf Flya(n, stepNo - 1) = 1 Or Flya(n, stepNo - 1) = 2 _
                                        Or Flya(n, stepNo - 1) = 40 Then
                                    ' A landing right after ground motion or an edge crash uses
                                    ' the same parabola replay, launched from the previous step's
                                    ' position with its stored Ba direction and Va speed.
                                    Flya(n, stepNo) = 51
                                    If passedWall = False Then
                                        angle = Ba(n, stepNo - 1)
                                        speed = Va(n, stepNo - 1)
                                        tHit = 2 * speed * System.Math.Cos(angle) * (System.Math.Tan(theta) - System.Math.Tan(angle)) / 9.8
                                        vx = speed * System.Math.Cos(angle)
                                        vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                        hitX = XXa(n, stepNo - 1)
                                        hitY = y(cell) + (hitX - x(cell)) * System.Math.Tan(theta) -
                                            r / System.Math.Cos(theta)
                                        posX = XXa(n, stepNo - 1) + speed * System.Math.Cos(angle) * tHit
                                        posY = y(cell) + (posX - x(cell)) * System.Math.Tan(theta) -
                                            r / System.Math.Cos(theta)
                                        If cell = NP - 1 Then
                                            If useVirtual = True Then
                                                xCheck = CSng(posX)
                                            Else
                                                xCheck = posX
                                            End If
                                        Else
                                            xCheck = posX
                                        End If
                                        If xCheck >= edgeX(cell) Then
                                            fromCell = cell
                                            leap = 0
                                            leap = LeapCountCalculation(thetaNext, cell)
                                            cell = cell + leap + 1
                                            If cell >= NP Then
                                                cell = NP - 1
                                                finalHit = True
                                                Exit Do
                                            End If
                                            While CSng(edgeY(cell)) >= EllipseY(hitX, hitY, edgeX(cell), angle, speed) And cell + 1 <= NP - 1
                                                thetaNext = Koubai(cell + 1)
                                                leap = 0
                                                leap = LeapCountCalculation(thetaNext, cell)
                                                cell = cell + leap + 1
                                            End While
                                            leapCount = leapCount + cell - fromCell - 1
                                            theta = Koubai(cell)
                                            thetaNext = Koubai(cell + 1)
                                            If Opt12 = True Then
                                                If Mu(cell) < System.Math.Tan(theta) And theta <> 0 Then
                                                    damping = AA1 * System.Math.Sqrt(1 - Mu(cell) / System.Math.Tan(theta)) + BB2
                                                Else
                                                    damping = BB2
                                                End If
                                            Else
                                                damping = cl(cell)
                                            End If
                                            cellChanged = True
                                            If theta <> -1.5707964F Then
                                                ellipseTime = EllipseT(hitX, hitY, theta, angle, speed, x(cell), y(cell))
                                                If ellipseTime > 0 Then
                                                    tHit = ellipseTime
                                                End If
                                                If tHit <= PT Then
                                                    vx = speed * System.Math.Cos(angle)
                                                    vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                    posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                    posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                        9.8 * tHit * tHit / 2
                                                Else
                                                    Flya(n, stepNo) = 3
                                                    collided = False
                                                    tHit = PT
                                                    vx = speed * System.Math.Cos(angle)
                                                    vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                    posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                    posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                        9.8 * tHit * tHit / 2
                                                    If cell = NP - 1 Then
                                                        If useVirtual = True Then
                                                            xCheck = CSng(posX)
                                                        Else
                                                            xCheck = posX
                                                        End If
                                                    Else
                                                        xCheck = posX
                                                    End If
                                                    If xCheck < edgeX(cell) Then
                                                        For idx = cell To cell - leapCount Step -1
                                                            If idx = NP Then
                                                                If useVirtual = True Then
                                                                    xCheckA = CSng(posX)
                                                                Else
                                                                    xCheckA = posX
                                                                End If
                                                            Else
                                                                xCheckA = posX
                                                            End If
                                                            If cell = NP - 1 Then
                                                                If useVirtual = True Then
                                                                    xCheckB = CSng(posX)
                                                                Else
                                                                    xCheckB = posX
                                                                End If
                                                            Else
                                                                xCheckB = posX
                                                            End If
                                                            If xCheckA > edgeX(idx - 1) And xCheckB <= edgeX(idx) Then
                                                                cell = idx
                                                                Exit For
                                                            End If
                                                        Next idx
                                                        leapCount = cell - fromCell - 1
                                                        theta = Koubai(cell)
                                                    End If
                                                End If
                                            Else
                                                tHit = (edgeX(cell) - hitX) / (speed * System.Math.Cos(angle))
                                                vx = speed * System.Math.Cos(angle)
                                                vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                                posX = hitX + speed * System.Math.Cos(angle) * tHit
                                                posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                                    9.8 * tHit * tHit / 2
                                                angle = System.Math.Atan(vy / vx)
                                                incidence = -angle
                                                finalHit = True
                                                Exit Do
                                            End If
                                        End If
                                    ElseIf theta <> -1.5707964F Then
                                        crossX = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                                x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                                posX0, posY0, posX, posY, 1)
                                        crossY = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                                x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                                posX0, posY0, posX, posY, 2)
                                        fullDist = System.Math.Sqrt((posX - posX0) ^ 2 + (posY - posY0) ^ 2)
                                        partDist = System.Math.Sqrt((crossX - posX0) ^ 2 + (crossY - posY0) ^ 2)
                                        ratio = partDist / fullDist
                                        vx = speed0 * System.Math.Cos(angle) * System.Math.Exp(-1 * Ak * PT * ratio)
                                        vy = 9.8 / Ak + (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * System.Math.Exp(-1 * Ak * PT * ratio)
                                        posX = crossX
                                        posY = crossY
                                        tHit = PT * ratio
                                    Else
                                        tHit = (x(cell) - hitX) / (speed * System.Math.Cos(angle))
                                        vx = speed * System.Math.Cos(angle)
                                        vy = speed * System.Math.Sin(angle) + 9.8 * tHit
                                        posX = hitX + speed * System.Math.Cos(angle) * tHit
                                        posY = hitY + speed * System.Math.Sin(angle) * tHit +
                                            9.8 * tHit * tHit / 2
                                        angle = System.Math.Atan(vy / vx)
                                        incidence = -angle
                                        finalHit = True
                                        Exit Do
                                    End If
                                Else
                                    ' An ordinary landing from flight: the crossing of the step
                                    ' with the centre line gives the contact point, and the
                                    ' fraction of PT gives the time.
                                    Flya(n, stepNo) = 41
                                    crossX = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                        x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                        posX0, posY0, posX, posY, 1)
                                    crossY = SIP2(x(cell), y(cell) - r / System.Math.Cos(theta),
                                        x(cell + 1), y(cell + 1) - r / System.Math.Cos(theta),
                                        posX0, posY0, posX, posY, 2)
                                    fullDist = System.Math.Sqrt((posX - posX0) ^ 2 + (posY - posY0) ^ 2)
                                    partDist = System.Math.Sqrt((crossX - posX0) ^ 2 + (crossY - posY0) ^ 2)
                                    ratio = partDist / fullDist
                                    vx = speed0 * System.Math.Cos(angle) * System.Math.Exp(-1 * Ak * PT * ratio)
                                    vy = 9.8 / Ak + (speed0 * System.Math.Sin(angle) - 9.8 / Ak) * System.Math.Exp(-1 * Ak * PT * ratio)
                                    posX = crossX
                                    posY = crossY
                                    tHit = PT * ratio
                                End If
                            End If
                    End Select
                    ' Bounce on the current cell: the incidence is measured between the arrival
                    ' direction and the cell normal, the coefficients are redrawn as for the edge
                    ' crash, and the outgoing direction is θ + reflection − π/2. Atan(vy/vx) here
                    ' keeps only the −π/2..π/2 range.
                    If collided = True Then
                        'bounce
                        lastHitStep = stepNo
                        angle = System.Math.Atan(vy / vx)
                        incidence = 1.5707963266 - angle + theta
                        While True
                            sumRatio = coefP ^ 2 * System.Math.Sin(incidence) ^ 2 +
                                coefE ^ 2 * System.Math.Cos(incidence) ^ 2
                            If sumRatio < 1 Then
                                Exit While
                            End If
                            While True
                                brnd(R2(cell), M2(cell), drawValue, unitValue)
                                coefE = drawValue
                                If coefE > 0 Then
                                    Exit While
                                End If
                            End While
                            brnd(R3(cell), M3(cell), drawValue, unitValue)
                            coefP = drawValue
                        End While
                        speed0 = System.Math.Sqrt(vx ^ 2 + vy ^ 2)
                        vIn = speed0
                        vN = coefE * speed0 * System.Math.Cos(incidence)
                        vT = coefP * speed0 * System.Math.Sin(incidence)
                        If vT = 0 Then
                            reflection = 0
                        ElseIf vT > 0 Then
                            reflection = 1.5707963266 - System.Math.Atan(vN / vT)
                        Else
                            reflection = -1.5707963266 - System.Math.Atan(vN / vT)
                        End If
                        speed = System.Math.Sqrt(vN ^ 2 + vT ^ 2)
                        angle = theta + reflection - 1.5707963266
                        vx = speed * System.Math.Cos(angle)
                        ' bounceDist is the distance from where the last flight began to this hit.
                        ' A hop no longer than 0.2·r sends the ball back to the ground: sliding if
                        ' tan θ > muNow, otherwise 99. The roll test k²·tan θ/(k² + r²) ≤ μ (that
                        ' is, tan θ ≤ 3.5·μ) then overrides either choice with rolling. Longer
                        ' hops keep flying.
                        bounceDist = System.Math.Sqrt((posX - flyX) ^ 2 + (posY - flyY) ^ 2)
                        If bounceDist <= 2 * r / 10 Then
                            If System.Math.Tan(theta) > muNow Then
                                mode = 1
                            Else
                                mode = 99
                            End If
                            If gyrRadius ^ 2 * System.Math.Tan(theta) /
                                (gyrRadius ^ 2 + r ^ 2) <= muNow Then
                                mode = 2
                            End If
                        Else
                            mode = 3
                        End If
                        flyX = posX
                        flyY = posY
                    End If
                    ' This step's end state becomes the start of the next step.
                    speed0 = speed
                    posX0 = posX
                    posY0 = posY
                    ' Before a virtual end, the stop rules run and the step is drawn and fully
                    ' recorded. After it, only position and speed are stored, so steps over the
                    ' extended cell are not drawn and can be rolled back.
                    If virtualEnd = False Then
                        ' Stop rules, in order: a hit that sends the ball backwards (vx < 0);
                        ' passing the last edge; a stop request or a cell beyond NP; a negative vT
                        ' (vT keeps its value from the last bounce or crash); and a ground speed
                        ' at or below VVmin. Flya −1 in the next slot marks the stopping cases
                        ' that write it.
                        If Flya(n, stepNo) = 40 Or Flya(n, stepNo) = 41 Or Flya(n, stepNo) = 51 Then
                            If vx < 0 Then
                                Flya(n, stepNo + 1) = -1
                                Exit Do
                            End If
                        End If
                        If useVirtual = True Then
                            xCheck = CSng(posX)
                        Else
                            xCheck = posX
                        End If
                        If xCheck >= edgeX(NP - 1) Then
                            Exit Do
                        End If
                        If mode = 99 OrElse cell > NP Then
                            Exit Do
                        End If
                        If vT < 0 Then
                            Flya(n, stepNo + 1) = -1
                            Exit Do
                        End If
                        If CSng(speed) <= VVmin Then
                            If Flya(n, stepNo) <> 3 Then
                                Flya(n, stepNo + 1) = -1
                                Exit Do
                            End If
                        End If
                        px = Xorg + (posX - SmallX) * ScaleXY
                        py = Yorg - (H0 - posY - SmallY) * ScaleXY
                        LineTo(memDC, px, py)
                        XXa(n, stepNo) = posX
                        YYa(n, stepNo) = posY
                        Va(n, stepNo) = speed
                        Ba(n, stepNo) = angle
                        ' ThetaCh receives this step once for the cell left and once for each
                        ' skipped cell. Example: thetaIdx 3 and leapCount 2 at step 40 set entries
                        ' 3, 4 and 5 to 40 and leave thetaIdx at 6.
                        If cellChanged = True Then
                            ThetaCh(n, thetaIdx) = stepNo
                            For idx = 1 To leapCount
                                thetaIdx = thetaIdx + 1
                                ThetaCh(n, thetaIdx) = stepNo
                            Next idx
                            thetaIdx = thetaIdx + 1
                        End If
                        ' hitCount indexes every crash and bounce (40, 41, 51), while impactCount
                        ' indexes only landings (41, 51). Each array set grows by 50 once the next
                        ' index would pass its bound, so the next write always fits.
                        If Flya(n, stepNo) = 40 Or Flya(n, stepNo) = 41 Or Flya(n, stepNo) = 51 Then
                            E1a(n, hitCount) = coefE
                            P1a(n, hitCount) = coefP
                            B1a(n, hitCount) = incidence
                            B2a(n, hitCount) = reflection
                            sRatio(n, hitCount) = sumRatio
                            VCin(n, hitCount) = vIn
                            VCref(n, hitCount) = speed
                            hitCount = hitCount + 1
                            If hitCount > sizeHit Then
                                sizeHit = sizeHit + 50
                                ReDim Preserve E1a(Ns, sizeHit)
                                ReDim Preserve P1a(Ns, sizeHit)
                                ReDim Preserve B1a(Ns, sizeHit)
                                ReDim Preserve B2a(Ns, sizeHit)
                                ReDim Preserve sRatio(Ns, sizeHit)
                                ReDim Preserve VCin(Ns, sizeHit)
                                ReDim Preserve VCref(Ns, sizeHit)
                            End If
                            If Flya(n, stepNo) = 41 Or Flya(n, stepNo) = 51 Then
                                Tcal(n, impactCount) = tHit
                                sBound(n, impactCount) = bounceDist
                                impactCount = impactCount + 1
                                If impactCount > sizeImpact Then
                                    sizeImpact = sizeImpact + 50
                                    ReDim Preserve Tcal(Ns, sizeImpact)
                                    ReDim Preserve sBound(Ns, sizeImpact)
                                End If
                            End If
                        End If
                        ' Ground steps record their damping, friction draw and critical speed.
                        ' These arrays grow by 2000, and DoEvents lets queued window messages run.
                        If Flya(n, stepNo) = 1 Or Flya(n, stepNo) = 2 Then
                            Cka(n, slideCount) = damping
                            Mu1a(n, slideCount) = muNow
                            Vcr1a(n, slideCount) = vcr
                            slideCount = slideCount + 1
                            If slideCount > sizeSlide Then
                                sizeSlide = sizeSlide + 2000
                                System.Windows.Forms.Application.DoEvents()
                                ReDim Preserve Cka(Ns, sizeSlide)
                                ReDim Preserve Mu1a(Ns, sizeSlide)
                                ReDim Preserve Vcr1a(Ns, sizeSlide)
                            End If
                        End If
                        ' Flight starts are recorded by cause, together with the launch tilt in
                        ' degrees.
                        If flyBySpeed Or flyByRoll Or flyFromEdge Then
                            If flyBySpeed = True Then
                                FlyStart(n, flyCount) = 4
                                FlyAngle(n, flyCount) = MaxFlyAngle * unitValue
                            ElseIf flyByRoll = True Then
                                FlyStart(n, flyCount) = 5
                                FlyAngle(n, flyCount) = MaxFlyAngle * unitValue
                            ElseIf flyFromEdge = True Then
                                FlyStart(n, flyCount) = 3
                                FlyAngle(n, flyCount) = -10
                            End If
                            flyCount = flyCount + 1
                            If flyCount > sizeFly Then
                                sizeFly = sizeFly + 50
                                ReDim Preserve FlyStart(Ns, sizeFly)
                                ReDim Preserve FlyAngle(Ns, sizeFly)
                            End If
                        End If
                        stepNo = stepNo + 1
                    Else
                        XXa(n, stepNo) = posX
                        YYa(n, stepNo) = posY
                        Va(n, stepNo) = speed
                        If Flya(n, stepNo) = 41 Then
                            Exit Do
                        End If
                        stepNo = stepNo + 1
                    End If
                    ' The step arrays grow by 2000 as soon as stepNo reaches the bound, which also
                    ' keeps stepNo + 1, used for the −1 stop mark, in range.
                    If stepNo >= sizeStep Then
                        sizeStep = sizeStep + 2000
                        ReDim Preserve XXa(Ns, sizeStep)
                        ReDim Preserve YYa(Ns, sizeStep)
                        ReDim Preserve Flya(Ns, sizeStep)
                        ReDim Preserve Va(Ns, sizeStep)
                        ReDim Preserve Ba(Ns, sizeStep)
                    End If
                Loop
                ' Every second run lets queued window messages run, so the progress display
                ' updates.
                If n Mod 2 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' The real last cell is restored after every run that extended it; only a run that
                ' did not set reachedEnd also drops the steps taken on the virtual cell.
                If reachedEnd = False Then
                    If virtualEnd = True Then
                        stepNo = savedStep
                        If Flya(n, stepNo) <> 3 Then
                            Flya(n, stepNo) = 3
                        End If
                        posX = savedX
                        posY = savedY
                        speed = savedSpeed
                        angle = savedAngle
                        useVirtual = True
                    End If
                Else
                    failCount += 1
                End If
                ' Restoring here matters because every run reads x(NP), y(NP) and edgeX(NP−1).
                If virtualEnd = True Then
                    'restore the real last cell
                    x(NP) = savedLastX
                    y(NP) = savedLastY
                    edgeX(NP - 1) = savedEdgeX
                    edgeY(NP - 1) = savedEdgeY
                End If
                ' The final point is written at stepNo and drawn, so IndexNum(n) = stepNo points
                ' at it.
                La(n) = XXa(n, stepNo - 1)
                XXa(n, stepNo) = posX
                YYa(n, stepNo) = posY
                px = Xorg + (posX - SmallX) * ScaleXY
                py = Yorg - (H0 - posY - SmallY) * ScaleXY
                LineTo(memDC, px, py)
                Va(n, stepNo) = speed
                Ba(n, stepNo) = angle
                ' A final hit (a wall or landing that ended the run) gets its bounce computed here
                ' only so that its coefficients, speeds and bounceDist can be recorded; no step
                ' follows it.
                If finalHit = True Then
                    While True
                        sumRatio = coefP ^ 2 * System.Math.Sin(incidence) ^ 2 +
                            coefE ^ 2 * System.Math.Cos(incidence) ^ 2
                        If sumRatio < 1 Then
                            Exit While
                        End If
                        While True
                            brnd(R2(cell), M2(cell), drawValue, unitValue)
                            coefE = drawValue
                            If coefE > 0 Then
                                Exit While
                            End If
                        End While
                        brnd(R3(cell), M3(cell), drawValue, unitValue)
                        coefP = drawValue
                    End While
                    speed0 = System.Math.Sqrt(vx ^ 2 + vy ^ 2)
                    vIn = speed0
                    vN = coefE * speed0 * System.Math.Cos(incidence)
                    vT = coefP * speed0 * System.Math.Sin(incidence)
                    If vT = 0 Then
                        reflection = 0
                    ElseIf vT > 0 Then
                        reflection = 1.5707963266 - System.Math.Atan(vN / vT)
                    Else
                        reflection = -1.5707963266 - System.Math.Atan(vN / vT)
                    End If
                    speed = System.Math.Sqrt(vN ^ 2 + vT ^ 2)
                    angle = reflection - 3.1415926532
                    bounceDist = System.Math.Sqrt((posX - flyX) ^ 2 + (posY - flyY) ^ 2)
                End If
                ' The last step's records are written at the current hitCount, impactCount,
                ' slideCount and flyCount without advancing them.
                If Flya(n, stepNo) = 40 Or Flya(n, stepNo) = 41 Or Flya(n, stepNo) = 51 Then
                    E1a(n, hitCount) = coefE
                    P1a(n, hitCount) = coefP
                    B1a(n, hitCount) = incidence
                    B2a(n, hitCount) = reflection
                    sRatio(n, hitCount) = sumRatio
                    VCin(n, hitCount) = vIn
                    VCref(n, hitCount) = speed
                End If
                If Flya(n, stepNo) = 41 Or Flya(n, stepNo) = 51 Then
                    Tcal(n, impactCount) = tHit
                    sBound(n, impactCount) = bounceDist
                End If
                If Flya(n, stepNo) = 1 Or Flya(n, stepNo) = 2 Then
                    Cka(n, slideCount) = damping
                    Mu1a(n, slideCount) = muNow
                    Vcr1a(n, slideCount) = vcr
                End If
                If flyBySpeed Or flyByRoll Or flyFromEdge Then
                    If flyBySpeed = True Then
                        FlyStart(n, flyCount) = 4
                    ElseIf flyByRoll = True Then
                        FlyStart(n, flyCount) = 5
                    ElseIf flyFromEdge = True Then
                        FlyStart(n, flyCount) = 3
                    End If
                End If
                IndexNum(n) = stepNo
                ' memDC is deleted and rebuilt around NewForm.DrawSimu after every run, and a
                ' fresh pen is created each time.
                SelectObject(memDC, oldPen)
                DeleteObject(penHandle)
                SelectObject(memDC, oldBitmap)
                DeleteDC(memDC)
                NewForm.DrawSimu(hdc)
                memDC = CreateCompatibleDC(hdc)
                oldBitmap = SelectObject(memDC, NewForm.hBitmap)
                penHandle = SetPenStyle(cPenStyle.mm_PS_SOLID, 1, DarkGreen)
                oldPen = SelectObject(memDC, penHandle)
            Next n
            'mark the end points
            SelectObject(memDC, oldPen)
            ' End marks: a 5-pixel red pen draws a zero-length line at each run's IndexNum point.
            DeleteObject(penHandle)
            penHandle = SetPenStyle(cPenStyle.mm_PS_SOLID, 5, RGB(255, 0, 0))
            oldPen = SelectObject(memDC, penHandle)
            For idx = 1 To Ns
                px = Xorg + (XXa(idx, IndexNum(idx)) - SmallX) * ScaleXY
                py = Yorg - (H0 - YYa(idx, IndexNum(idx)) - SmallY) * ScaleXY
                MoveToEx(memDC, px, py, prevPoint)
                LineTo(memDC, px, py)
            Next idx
            SelectObject(memDC, oldPen)
            DeleteObject(penHandle)
            SelectObject(memDC, oldBitmap)
            DeleteDC(memDC)
            NewForm.DrawSimu(hdc)
            '############################
            W32.ReleaseHdc(hdc)
            gr.Dispose()
            ' CInt rounds the threshold. Example: Ns 100 gives 5, so five or more runs with
            ' reachedEnd open frmNotice, while fewer just beep.
            If failCount >= CInt(Ns * 0.05) Then
                frmNotice.ShowDialog()
            Else
                MessageBeep(vbExclamation)
            End If
        Catch ex
            ' Any exception in the setup or the runs is shown in a message box, and Simulate
            ' returns.
            MessageBox.Show(ex.Message, "EvlatiaNet",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    '
    Private Function EllipseY(ByRef XX0, ByRef YY0, ByRef Xip, ByRef b, ByRef V) As Single
        ' Y of a drag-free parabola launched from (XX0, YY0) at angle b with speed V, evaluated at
        ' x = Xip: YY0 + tan b·Δx + 9.8·Δx²/(2V²cos²b), with Y growing downward. Example: b 0, V 2
        ' and Δx 1 give YY0 + 1.225. Simulate compares it with edge points to decide whether a hop
        ' clears them.
        EllipseY =
            YY0 + (System.Math.Tan(b) * (Xip - XX0)) +
            ((9.8 * (Xip - XX0) * (Xip - XX0)) /
            (2 * V * V * System.Math.Cos(b) * System.Math.Cos(b)))
    End Function
    '
    Private Function EllipseT(ByRef XX0 As Single, ByRef YY0 As Single, ByRef TH As Single, ByRef b As Single, ByRef V As Single,
                             ByRef X1 As Single, ByRef Y1 As Single) As Single
        ' Finds when the same parabola meets the centre line through (X1, Y1) at slope tan TH,
        ' shifted by r/cos TH. Equating the two with C = 2V²cos²b/9.8 gives X² + cVD·X + cGAMA =
        ' 0, where cVD = −C·(tan TH − tan b) − 2·XX0. The larger root is the landing x. A
        ' discriminant at or below 1e-6 (touching or missing) uses the vertex −cVD/2.
        Dim cVD, cGAMA, ok As Object
        Dim travelTime As Single
        cVD = ((-2 * V * V * System.Math.Cos(b) * System.Math.Cos(b) *
            (System.Math.Tan(TH) - System.Math.Tan(b))) / 9.8) - (2 * XX0)
        cGAMA = XX0 * XX0 + 2 * V * V * System.Math.Cos(b) * System.Math.Cos(b) *
            (YY0 - System.Math.Tan(b) * XX0 + System.Math.Tan(TH) * X1 - Y1 + r / System.Math.Cos(TH)) / 9.8
        If ((cVD * cVD) - (4 * cGAMA)) > 0.000001 Then
            ok = ((-1 * cVD) + System.Math.Sqrt((cVD * cVD) - (4 * cGAMA))) / 2
        Else
            ok = (-1 * cVD) / 2
        End If
        ' The landing x becomes a time through the constant horizontal speed V·cos b. A landing
        ' behind XX0 gives a negative time, which is clamped to 0, and Simulate treats 0 as no
        ' result.
        travelTime = (ok - XX0) / (V * System.Math.Cos(b))
        If travelTime < 0 Then
            travelTime = 0
        End If
        EllipseT = travelTime
    End Function
    '
    Function SLG2(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef XP As Single, ByRef YP As Single,
            ByRef XY As Integer) As Single
        'Calculates the length from X,Y(Xp,Yp) to line(X1,Y1-X2,Y2)
        '
        Dim lineLen, cosA, sinA As Single
        ' Projects P onto the line through (X1, Y1) and (X2, Y2): proj is the signed distance of
        ' the foot along the line from (X1, Y1), and normalDist is the signed offset across the
        ' line. XY 1 returns the foot x, 2 the foot y and 3 the absolute distance; any other XY
        ' returns 0. Example: line (0,0)-(2,0) and P (1,3) give foot (1,0) and distance 3.
        lineLen = System.Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
        cosA = (X2 - X1) / lineLen
        sinA = (Y2 - Y1) / lineLen
        '
        Dim normalDist, proj As Single
        normalDist = -(XP - X1) * sinA + (YP - Y1) * cosA
        proj = (XP - X1) * cosA + (YP - Y1) * sinA
        '
        Dim footX, footY As Single
        footX = proj * cosA + X1
        footY = proj * sinA + Y1
        Select Case XY
            Case 1
                SLG2 = footX
            Case 2
                SLG2 = footY
            Case 3
                SLG2 = System.Math.Abs(normalDist)
        End Select
    End Function
    '
    Function SIP2(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef X3 As Single,
                 ByRef Y3 As Single, ByRef X4 As Single, ByRef Y4 As Single, ByRef XY As Integer) As Single
        ' Intersects the infinite lines through (X1,Y1)-(X2,Y2) and (X3,Y3)-(X4,Y4) using the
        ' parameter ua along the first line. ua is not limited to 0..1. XY 1 returns x and 2
        ' returns y. Example: (0,0)-(2,0) with (1,−1)-(1,1) gives denom −4, ua 0.5 and the
        ' crossing (1,0).
        Dim ua As Single
        Dim denom As Single
        Dim crossXValue, crossYValue As Single
        denom = (((Y2 - Y1) * (X4 - X3)) - ((X2 - X1) * (Y4 - Y3)))
        ' Near-parallel lines (|denom| ≤ 1e-8) take the empty branch, and the function then
        ' returns its default of 0 for either coordinate.
        If System.Math.Abs(denom) = 0 Or System.Math.Abs(denom) <= 0.00000001 Then
        Else
            ua = (((Y3 - Y1) * (X4 - X3)) - ((X3 - X1) * (Y4 - Y3))) / denom
            crossXValue = X1 + (ua * (X2 - X1))
            crossYValue = Y1 + (ua * (Y2 - Y1))
            Select Case XY
                Case 1
                    SIP2 = crossXValue
                Case 2
                    SIP2 = crossYValue
            End Select
        End If
    End Function
End Module
