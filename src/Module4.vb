Option Strict Off
Option Explicit On
''' <summary>
''' Shared state for slope envelopes and check-point statistics. In the statistics routines, index
''' 1, 2 and 3 of Ave1, Sigma1, Ave2, Sigma2, FlagNormDist and FlagLogDist hold passage depth, speed
''' and energy.
''' </summary>
Module Module4
    ''' <summary>
    ''' FlyNO(jj) stores the 1-based index of the same crossing in the full arrays, so each filtered
    ''' entry can be traced back to its row in sXXck, sLa, SH and the others. Only table画面照査点計算
    ''' writes it.
    ''' </summary>
    Public FlyNO() As Integer
    Public Flagtab1 As Boolean '結果データ集計済みフラグ

    ''' <summary>
    ''' Threshold for the normality statistics. A value at or above it counts as NG.
    ''' </summary>
    Public sngDV As Single
    ''' <summary>
    ''' DataNum is the number of crossing rocks stored at the current check point, counted from 1.
    ''' Both check-point routines set it, and both reset it to 0 when the section lies at or beyond
    ''' the slope ends. The statistics routines need at least 20.
    ''' </summary>
    Public DataNum As Integer
    ''' <summary>
    ''' FNs counts the filtered crossings, those whose crossing segment has Flya other than 1 or 2.
    ''' A filtered entry is written only together with a full entry, so FNs never exceeds DataNum.
    ''' </summary>
    Public FNs As Integer

    ''' <summary>
    ''' Per-rock values at the current check point, filled from index 1. DataNum counts them.
    ''' </summary>
    Public sXXck() As Single
    ''' <summary>
    ''' These arrays are parallel to sXXck: index ii in each refers to the same crossing rock.
    ''' result画面照査点計算 fills only sD, sV and sE, so the others keep whatever table画面照査点計算 last wrote.
    ''' </summary>
    Public sLa() As Single
    Public SH() As Single
    Public sV() As Single
    Public sD() As Single
    Public sE() As Single
    Public sB() As Single
    ''' <summary>
    ''' Subset of rocks whose crossing segment has Flya other than 1 or 2, counted by FNs.
    ''' </summary>
    Public sFV() As Single
    ''' <summary>
    ''' These are parallel to sFV and use the same filtered counter jj. FlyNO links each of these
    ''' entries back to its place in the full arrays.
    ''' </summary>
    Public sFD() As Single
    Public sFE() As Single
    Public sFB() As Single

    Public currTab(3) As Integer
    ''' <summary>
    ''' The statistics routines set these per column. One flag marks the adopted fit, and both are
    ''' True when both tests pass. Each routine clears its column's pair before anything else, so an
    ''' early exit leaves neither set.
    ''' </summary>
    Public FlagNormDist(3) As Boolean
    Public FlagLogDist(3) As Boolean

    ''' <summary>
    ''' Ave1 and Sigma1 are the arithmetic mean and deviation of a column's values. Ave2 and Sigma2
    ''' are the mean and deviation of their natural logs, which the lognormal test and the lognormal
    ''' design value use.
    ''' </summary>
    Public Ave1(3) As Single
    Public Sigma1(3) As Single
    Public Ave2(3) As Single
    Public Sigma2(3) As Single
    ''' <summary>
    ''' Counts the crossings at the current check point, grouped by the Flya value of the crossing
    ''' segment. Both check-point routines zero all three entries before they count.
    ''' </summary>
    Public MotionState(3) As Integer
    ''' <summary>
    ''' Extremes of the current column: D1 for depth, V1 for speed and E1 for energy. Each scan
    ''' starts the maximum at 0 and the minimum at 10000 before reading the values.
    ''' </summary>
    Public H1max As Single
    Public H1min As Single
    Public D1max As Single
    Public D1min As Single
    Public V1max As Single
    Public V1min As Single
    Public E1max As Single
    Public E1min As Single
    Public SepW(29) As Single
    Public TableA(19) As Single

    Public DistMax As Single
    Public DataMax As Single
    Public hist() As Single
    Public Dist1() As Single
    Public Dist2() As Single
    Public CuDist1() As Single
    Public CuDist2() As Single
    Public histDiv As Integer
    Public histN As Integer
    Public T1 As Integer
    Public T2 As Integer
    Public X1org As Integer
    Public Y1org As Integer
    Public X1max As Integer
    Public Y1max As Integer
    Public scaHist As Single
    Public scaHist1 As Single
    Public stepHist As Single
    ''' <summary>
    ''' Offset in the deviation divisor n - qt, used everywhere a sigma is computed here.
    ''' </summary>
    Public qt As Integer
    Public pV_Renamed As Single
    Public strProb As String
    Public CMBListIndex As Integer
    ''' <summary>
    ''' Multiplier on σ for the design value, applied in log space for the lognormal fit.
    ''' </summary>
    Public ProbX As Single

    ''' <summary>
    ''' 斜面特性計算 fills these with one record per index: height above y00, depth, speed and kinetic
    ''' energy. Records run from 0 to PNum - 1.
    ''' </summary>
    Public QH() As Single
    Public QD() As Single
    Public QV() As Single
    Public QE() As Single
    ''' <summary>
    ''' Axis steps for the slope charts, set by 斜面特性計算.
    ''' </summary>
    Public QEV As Single
    Public QHV As Single
    Public QDV As Single
    Public QVV As Single
    Public scaQH As Single
    Public scaQD As Single
    Public scaQV As Single
    Public scaQE As Single
    ''' <summary>
    ''' Number of entries written to QH, QD, QV and QE.
    ''' </summary>
    Public PNum As Integer

    Public STW(63) As Single

    Public ST(63) As Single
    ''' <summary>
    ''' Indexed by check point number and written only by result画面照査点計算. Each check point keeps its
    ''' own full and filtered counts here after the next call overwrites DataNum and FNs.
    ''' </summary>
    Public AllData(3) As Integer
    Public FNsData(3) As Integer


    'エネルギー、上昇高さ＆スキージャンプ時データの統計処理(pr2,h1)
    Public MyDataA(14, 3, 3) As String '表データエリア（数値データ）
    ''' <summary>
    ''' Rows: 1–3 normal statistic, limit and verdict; 4–6 the same for lognormal; 7 overall
    ''' verdict; 8 chosen distribution; 9 rank fraction.
    ''' </summary>
    Public MyDataB(9, 3, 3) As String '表データエリア（分析結果データ)

    ''' <summary>
    ''' 斜面全体での跳躍量、通過深、エネルギーの追跡計算
    ''' </summary>
    Public Sub 跳躍量エネルギー追跡計算()
        Dim DistA() As Single
        Dim DistMaxW As Single
        Dim EnergyA() As Single
        Dim EnergyMaxW As Single
        Dim HeightA() As Single
        Dim HeightMaxW, StepW As Single
        ' k walks rocks, or steps in the scans at the end. cnt counts the rocks that contribute at
        ' one step, seg is the segment search cursor, and HitSeg is the track segment that
        ' contains PosX.
        Dim k, cnt, seg, s, HitSeg As Integer
        ' SegNo(k) is where rock k's segment search resumes, or -1 once the rock is dropped.
        ' LastNo(k) is the vertex that ends the Flya = 3 run whose chord is cached in PrevX,
        ' PrevY, NextX and NextY.
        Dim LastNo(), SegNo() As Integer
        Dim HitNo As Integer
        Dim Dist As Single
        ' RangeX reaches 5 past Xsizemax. With StepW 0.5, RangeX 105 gives StepNum 210, so the
        ' step arrays hold 211 slots.
        Dim RangeX As Single = Xsizemax - x00 + 5
        StepW = 0.5
        FlagDraw = True
        Dim PointNo, DataCnt, StepNum As Integer
        Dim EW, LogQ, SumW, SumW2, AveW, LogAve, SigW, LogSig, VW As Single
        ' The first sample sits one step past x00. With x00 at 0, the positions are 0.5, 1.0, 1.5
        ' and so on.
        Dim PosX As Single = x00 + StepW
        ' Int truncates, so a range that is not a whole number of steps loses its last partial
        ' step. Example: RangeX 100.3 with StepW 0.5 gives StepNum 200.
        StepNum = Int(RangeX / StepW)
        ' Per-step scratch. At most Ns rocks contribute, so indices 0 to Ns - 1 are used and
        ' overwritten at every step.
        ReDim EnergyA(Ns)
        ReDim HeightA(Ns)
        ReDim DistA(Ns)
        ' E1 and DD1 take the raw per-step maxima of energy and depth, E2 and DD2 the normal
        ' design values, and E3 and DD3 the lognormal ones. h1 takes the largest height and Xstep
        ' the sample position. All are indexed by step from 0.
        ReDim E1(StepNum)
        ReDim h1(StepNum)
        ReDim DD1(StepNum)
        ReDim E2(StepNum)
        ReDim DD2(StepNum)
        ReDim E3(StepNum)
        ReDim DD3(StepNum)
        ReDim Xstep(StepNum)
        ' ReDim fills SegNo with 0, so every rock's first search starts at segment 0. It fills
        ' LastNo with 0 too, so the first Flya = 3 hit builds its chord.
        ReDim SegNo(Ns + 1)
        ReDim LastNo(Ns)
        Dim NextX() As Single
        Dim PrevX(Ns) As Single
        Dim TrackY, MaxD, MaxE1, MaxE2, MaxE3, ScaleE, GroundY, HW As Single
        Dim NextY() As Single
        Dim PrevY(Ns) As Single
        ReDim NextX(Ns)
        ReDim NextY(Ns)
        PointNo = 0

        ' One pass per sample position. The loop ends once PosX reaches X1(NP), not at the RangeX
        ' used to size the step arrays.
        Do
            'X座標から水平距離を入力しY座標と流下経路を求める
            For k = 1 To NP - 1
                ' GroundY comes from the first ground segment whose closed x-range holds PosX. If
                ' no segment does, GroundY keeps its value from the previous step, which is 0 at
                ' the first step.
                If PosX >= x(k) And PosX <= x(k + 1) Then
                    ' A vertical ground segment (equal x) takes its first vertex's y instead of
                    ' dividing by zero.
                    If x(k + 1) <> x(k) Then
                        GroundY = y(k) + (PosX - x(k)) * (y(k + 1) - y(k)) / (x(k + 1) - x(k))
                    Else
                        GroundY = y(k)
                    End If
                    Exit For
                End If
            Next k

            ' cnt indexes the scratch arrays from 0 and becomes DataCnt once every rock has been
            ' visited.
            cnt = 0
            ' The first rock resumes at its own saved segment. Each later rock gets its starting
            ' segment from the assignment at the bottom of this loop.
            seg = SegNo(1)
            For k = 1 To Ns
                TrackY = 0
                Do
                    ' A dropped rock leaves at once with TrackY still 0, so the check after the
                    ' search keeps it dropped.
                    If SegNo(k) = -1 Then Exit Do
                    ' Segments are half-open [XXa(seg), XXa(seg+1)), so a PosX on a shared vertex
                    ' matches only the later segment.
                    If XXa(k, seg) <= PosX And XXa(k, seg + 1) > PosX Then
                        HitSeg = seg
                        SegNo(k) = HitSeg
                        ' The containment test just above makes XXa(seg + 1) greater than
                        ' XXa(seg), so this division is never by zero. Example: vertices (10, 5)
                        ' and (12, 9) at PosX 11 give TrackY 7.
                        TrackY = YYa(k, HitSeg) + (PosX - XXa(k, HitSeg)) * (YYa(k, HitSeg + 1) - YYa(k, HitSeg)) / (XXa(k, HitSeg + 1) - XXa(k, HitSeg))
                        HitNo = HitSeg
                        ' HitNo and Dist start as the hit segment and r. Only the Flya = 3 branch
                        ' below may replace them.
                        Dist = r
                        ' Only Flya = 3 hits get the normal-distance treatment. Other hits keep
                        ' Dist = r.
                        If Flya(k, HitSeg) <> 3 Then Exit Do
                        ' Prev/Next are rebuilt only once HitSeg reaches LastNo(k), so later steps
                        ' inside the same Flya = 3 run reuse one chord. LastNo starts at 0, which
                        ' forces the first rebuild.
                        If HitSeg >= LastNo(k) Then
                            s = HitSeg
                            ' Walk back to the vertex just before the Flya = 3 run. The walk stops
                            ' at index 1, so it never reads index 0 or below.
                            Do
                                s = s - 1
                                If s <= 0 Then
                                    s = s + 1
                                    Exit Do
                                End If
                            Loop While Flya(k, s) = 3
                            PrevX(k) = XXa(k, s)
                            PrevY(k) = YYa(k, s)
                            s = HitSeg
                            ' Walk forward to the first vertex past the run. A Flya of 0 there
                            ' ends tracking for this rock: TrackY goes back to 0 and the rock is
                            ' dropped below.
                            Do
                                s = s + 1
                            Loop While Flya(k, s) = 3
                            If Flya(k, s) = 0 Then
                                TrackY = 0
                                Exit Do
                            End If
                            NextX(k) = XXa(k, s)
                            NextY(k) = YYa(k, s)
                            ' Saving s here bounds both the chord reuse test above and the
                            ' normal-test scan below.
                            LastNo(k) = s
                        End If
                        ' The normal-test scan starts at the hit vertex and moves forward through
                        ' the cached run.
                        s = HitSeg
                        Do
                            ' Rearranged dot-product test. Vertex s must lie on or behind the line
                            ' through (PosX, GroundY) that is normal to the chord from (PrevX,
                            ' PrevY) to (NextX, NextY), and vertex s+1 must lie beyond it. The
                            ' first such pair sets HitNo and Dist. If no pair is found before
                            ' LastNo(k), Dist keeps r and HitNo keeps HitSeg.
                            If (YYa(k, s) - GroundY) * (NextY(k) - PrevY(k)) <= -(XXa(k, s) - PosX) * (NextX(k) - PrevX(k)) And (YYa(k, s + 1) - GroundY) * (NextY(k) - PrevY(k)) > -(XXa(k, s + 1) - PosX) * (NextX(k) - PrevX(k)) Then
                                HitNo = s
                                ' The distance is measured from vertex s itself, not from an
                                ' interpolated point on the track. Dist therefore changes in jumps
                                ' as the matching vertex changes from step to step.
                                Dist = Math.Sqrt((XXa(k, HitNo) - PosX) ^ 2 + (YYa(k, HitNo) - GroundY) ^ 2)
                                Exit Do
                            End If
                            s = s + 1
                        Loop Until s = LastNo(k)
                        ' A hit ends the segment search for this rock, whether or not the normal
                        ' test found a pair.
                        Exit Do
                    End If
                    ' If seg reaches IndexNum(k) and no segment holds PosX, TrackY stays 0 and the
                    ' rock is dropped below.
                    seg = seg + 1
                Loop Until seg = IndexNum(k)

                ' TrackY = 0 doubles as "no hit". SegNo = -1 then keeps the rock out of every
                ' later step, because PosX only increases.
                If TrackY = 0 Then
                    SegNo(k) = -1
                End If
                ' The next rock's search resumes at the segment it hit last. This works only
                ' because PosX never moves backward. SegNo is sized Ns + 1 so that k = Ns can read
                ' it.
                seg = SegNo(k + 1)

                ' Opt89 counts every hit. Otherwise hits on Flya 1 or 2 segments are left out, the
                ' same filter the sF arrays use.
                If TrackY <> 0 Then
                    If Opt89 Then
                        ' Speed comes from HitNo, the vertex chosen by the normal test, while the
                        ' Flya filter looks at HitSeg. The two can differ only for Flya = 3 hits.
                        VW = Va(k, HitNo)
                        ' Kinetic energy ½mv². Example: RockM 2 and VW 10 give 100.
                        EW = 0.5 * RockM * VW ^ 2
                        ' Ground Y minus track Y at PosX. Example: GroundY 10 and TrackY 12 give
                        ' -2.
                        HW = GroundY - TrackY
                        ' All three scratch arrays are written at the same cnt, so one index
                        ' refers to one rock in each of them.
                        EnergyA(cnt) = EW
                        HeightA(cnt) = HW
                        DistA(cnt) = Dist
                        cnt = cnt + 1
                    ElseIf Not (Flya(k, HitSeg) = 1) And Not (Flya(k, HitSeg) = 2) Then
                        VW = Va(k, HitNo)
                        EW = 0.5 * RockM * VW ^ 2
                        HW = GroundY - TrackY
                        EnergyA(cnt) = EW
                        HeightA(cnt) = HW
                        DistA(cnt) = Dist
                        cnt = cnt + 1
                    End If
                End If
            Next k

            ' DataCnt fixes how many scratch entries this step uses. Entries beyond it are left
            ' from earlier steps and are not read.
            DataCnt = cnt
            ' Each maximum is seeded from index 0 and then compared with every entry in use.
            EnergyMaxW = EnergyA(0)
            HeightMaxW = HeightA(0)
            DistMaxW = DistA(0)
            For k = 0 To DataCnt - 1
                If EnergyMaxW < EnergyA(k) Then
                    EnergyMaxW = EnergyA(k)
                End If
                If HeightMaxW < HeightA(k) Then
                    HeightMaxW = HeightA(k)
                End If
                If DistMaxW < DistA(k) Then
                    DistMaxW = DistA(k)
                End If
            Next k

            ' h1 is written at every step, whatever DataCnt is.
            h1(PointNo) = HeightMaxW
            ' With fewer than 20 contributing rocks, every raw and fitted value at this step
            ' becomes -1. This is the same minimum of 20 that the check-point statistics use. A -1
            ' wins the later max searches only if every step is -1.
            If DataCnt >= 20 Then
                E1(PointNo) = EnergyMaxW
                DD1(PointNo) = DistMaxW

                '通過深(正規分布)
                SumW = 0
                SumW2 = 0
                For k = 0 To DataCnt - 1
                    SumW = SumW + DistA(k)
                Next k
                ' DataCnt is at least 20 in this branch, so the mean never divides by zero.
                AveW = SumW / DataCnt
                For k = 0 To DataCnt - 1
                    SumW2 = SumW2 + (DistA(k) - AveW) ^ 2
                Next k
                ' The divisor is n - qt, as in the statistics routines.
                SigW = Math.Sqrt(SumW2 / (DataCnt - qt))
                ' Normal design value. Example: mean 2, σ 0.5, ProbX 1.645 give 2.8225.
                DD2(PointNo) = AveW + ProbX * SigW

                '通過深(対数正規分布)
                SumW = 0
                SumW2 = 0
                For k = 0 To DataCnt - 1
                    ' A zero value makes Math.Log return negative infinity, and the lognormal
                    ' result for this step then becomes NaN.
                    SumW = SumW + Math.Log(DistA(k))
                Next k
                ' Log-space mean. Example: depths 1, e and e² give LogAve 1.
                LogAve = SumW / DataCnt
                For k = 0 To DataCnt - 1
                    SumW2 = SumW2 + (Math.Log(DistA(k)) - LogAve) ^ 2
                Next k
                LogSig = Math.Sqrt(SumW2 / (DataCnt - qt))
                ' The design value is set in log space and mapped back with Math.Exp, so a finite
                ' DD3 is always positive.
                LogQ = LogAve + ProbX * LogSig
                ' Lognormal design value. Example: log mean 1, log σ 0.5, ProbX 1.645 give
                ' exp(1.8225), about 6.19.
                DD3(PointNo) = Math.Exp(LogQ)

                'エネルギー(正規分布)
                SumW = 0
                SumW2 = 0
                For k = 0 To DataCnt - 1
                    SumW = SumW + EnergyA(k)
                Next k
                AveW = SumW / DataCnt
                For k = 0 To DataCnt - 1
                    SumW2 = SumW2 + (EnergyA(k) - AveW) ^ 2
                Next k
                SigW = Math.Sqrt(SumW2 / (DataCnt - qt))
                ' Example: mean energy 100, σ 20 and ProbX 1.645 give 132.9.
                E2(PointNo) = AveW + ProbX * SigW

                'エネルギー(対数正規分布)
                SumW = 0
                SumW2 = 0
                For k = 0 To DataCnt - 1
                    ' A rock with zero speed has zero energy, and its log is also negative
                    ' infinity.
                    SumW = SumW + Math.Log(EnergyA(k))
                Next k
                LogAve = SumW / DataCnt
                For k = 0 To DataCnt - 1
                    SumW2 = SumW2 + (Math.Log(EnergyA(k)) - LogAve) ^ 2
                Next k
                LogSig = Math.Sqrt(SumW2 / (DataCnt - qt))
                LogQ = LogAve + ProbX * LogSig
                ' Example: log mean 4, log σ 0.5 and ProbX 1.645 give exp(4.8225), about 124.3.
                E3(PointNo) = Math.Exp(LogQ)
            Else
                E1(PointNo) = -1
                DD1(PointNo) = -1
                E2(PointNo) = -1
                DD2(PointNo) = -1
                E3(PointNo) = -1
                DD3(PointNo) = -1
            End If

            ' Xstep records the sample position, so each entry of E1, DD1 and the others can be
            ' placed at its x.
            Xstep(PointNo) = PosX
            PointNo = PointNo + 1
            ' PosX grows by StepW on every pass. The segment cursors in SegNo rely on this.
            PosX = PosX + StepW
        Loop Until PosX >= X1(NP)

        ' mp is the last step index written.
        mp = PointNo - 1

        ' MaxD is shared by the raw, normal and lognormal depth curves, so one scale covers all
        ' three.
        MaxE1 = E1(0)
        MaxD = DD1(0)
        ' Index 0 seeds each maximum, so the scans start at 1.
        For k = 1 To mp
            If MaxE1 < E1(k) Then
                MaxE1 = E1(k)
            End If
            If MaxD < DD1(k) Then
                MaxD = DD1(k)
            End If
        Next k

        ' This pass finds MaxE2 and also folds DD2 into the shared MaxD.
        MaxE2 = E2(0)
        For k = 1 To mp
            If MaxE2 < E2(k) Then
                MaxE2 = E2(k)
            End If
            If MaxD < DD2(k) Then
                MaxD = DD2(k)
            End If
        Next k

        ' Comparisons with NaN are False, so a NaN lognormal step never replaces MaxE3 later in
        ' the loop. A NaN at index 0, however, stays as MaxE3.
        MaxE3 = E3(0)
        For k = 1 To mp
            If MaxE3 < E3(k) Then
                MaxE3 = E3(k)
            End If
            If MaxD < DD3(k) Then
                MaxD = DD3(k)
            End If
        Next k

        ' ScaleE is the largest of the three envelopes only while both fitted maxima stay below
        ' ten times the largest raw energy. Otherwise it is capped at MaxE1 * 10, so one runaway
        ' fit cannot set the chart scale. Example: MaxE1 100, MaxE2 150, MaxE3 1200 gives ScaleE
        ' 1000.
        If MaxE1 * 10 > MaxE2 And MaxE1 * 10 > MaxE3 Then
            ScaleE = MaxE3
            If MaxE1 > ScaleE Then
                ScaleE = MaxE1
            End If
            If MaxE2 > ScaleE Then
                ScaleE = MaxE2
            End If
        Else
            ' If every step was -1, MaxE1 * 10 is -10, the test above fails, and ScaleE becomes
            ' -10, which the first case maps to scaEV 5.
            ScaleE = MaxE1 * 10
        End If

        ' Example: ScaleE 1800 gives scaEV 200. Anything above 400000 gives 500000.
        Select Case ScaleE
            Case Is <= 50
                scaEV = 5
            Case Is <= 100
                scaEV = 10
            Case Is <= 200
                scaEV = 20
            Case Is <= 500
                scaEV = 50
            Case Is <= 750
                scaEV = 75
            Case Is <= 1000
                scaEV = 100
            Case Is <= 1250
                scaEV = 125
            Case Is <= 1500
                scaEV = 150
            Case Is <= 1750
                scaEV = 175
            Case Is <= 2000
                scaEV = 200
            Case Is <= 2250
                scaEV = 225
            Case Is <= 2500
                scaEV = 250
            Case Is <= 2750
                scaEV = 275
            Case Is <= 5000
                scaEV = 500
            Case Is <= 7500
                scaEV = 750
            Case Is <= 10000
                scaEV = 1000
            Case Is <= 15000
                scaEV = 1500
            Case Is <= 20000
                scaEV = 2000
            Case Is <= 25000
                scaEV = 2500
            Case Is <= 50000
                scaEV = 5000
            Case Is <= 100000
                scaEV = 10000
            Case Is <= 200000
                scaEV = 20000
            Case Is <= 300000
                scaEV = 30000
            Case Is <= 400000
                scaEV = 40000
            Case Else
                scaEV = 500000
        End Select

        ' Example: MaxD 12 gives scaDV 1.5.
        Select Case MaxD
            ' If every step was -1, MaxD is -1 and the first case gives scaDV 0.5.
            Case Is <= 5
                scaDV = 0.5
            Case Is <= 10
                scaDV = 1
            Case Is <= 15
                scaDV = 1.5
            Case Is <= 20
                scaDV = 2
            Case Is <= 25
                scaDV = 2.5
            Case Is <= 30
                scaDV = 3
            Case Is <= 40
                scaDV = 4
            Case Is <= 50
                scaDV = 5
            Case Is <= 60
                scaDV = 6
            Case Is <= 70
                scaDV = 7
            Case Is <= 80
                scaDV = 8
            Case Is <= 100
                scaDV = 10
            Case Is <= 150
                scaDV = 15
            ' Any MaxD above 150 gives scaDV 20.
            Case Else
                scaDV = 20
        End Select

    End Sub

    ''' <summary>
    ''' 斜面全体での通過高さ、通過深、速度、エネルギーの計算
    ''' </summary>
    Public Sub 斜面特性計算()
        Dim MaxQD, MaxQE As Single
        Dim Found As Boolean
        Dim MaxQH, StepW As Single
        ' Same roles as in 跳躍量エネルギー追跡計算: k for rocks, cnt for the next record index, seg as the
        ' search cursor and HitSeg as the track segment that holds PosX.
        Dim k, cnt, seg, s, HitSeg As Integer
        Dim LastNo(), SegNo() As Integer
        Dim Dist As Single
        Dim kk As Integer
        Dim RangeX As Single = Xsizemax - x00 + 5
        ' The step width grows with the rock count, so Ns * StepNum stays near 10000 and ArrMax
        ' near 3000. Example: RangeX 100 and Ns 500 give StepW 0.2, StepNum 500 and ArrMax 75000 /
        ' 1000... only when RangeX * Ns / 10000 is large does StepW exceed 1.
        StepW = RangeX * Ns / 10000
        FlagDrawQ = True
        Dim ArrMax, StepNum As Integer
        Dim VW, VMaxW, CrossX, HitX As Single
        ' Sampling starts one step past x00, as in the tracking routine, but uses the
        ' rock-dependent StepW.
        Dim PosX As Single = x00 + StepW
        StepNum = Int(RangeX / StepW)
        ' The starting capacity assumes about 30% of rock-steps record an entry. The check after
        ' each rock grows it by 100.
        ArrMax = 0.3 * Ns * StepNum
        ' Records are written from index 0. cnt is both the next write index and, at the end, the
        ' record count PNum.
        ReDim QE(ArrMax)
        ReDim QH(ArrMax)
        ReDim QD(ArrMax)
        ReDim QV(ArrMax)
        ' SegNo and LastNo start at 0. Each rock therefore searches from segment 0 and builds its
        ' first chord on its first Flya = 3 hit.
        ReDim SegNo(Ns + 1)
        ReDim LastNo(Ns)
        Dim NextX() As Single
        Dim PrevX(Ns) As Single
        Dim TrackY, CrossY, HitY, GroundY As Single
        Dim NextY() As Single
        Dim PrevY(Ns) As Single
        ReDim NextX(Ns)
        ReDim NextY(Ns)
        cnt = 0

        ' One pass per sample position, ending once PosX reaches X1(NP).
        Do
            'X座標から水平距離を入力しY座標と流下経路を求める
            For k = 1 To NP - 1
                ' GroundY is found as in the tracking routine. It keeps its previous value when no
                ' ground segment holds PosX.
                If PosX >= x(k) And PosX <= x(k + 1) Then
                    If x(k + 1) <> x(k) Then
                        GroundY = y(k) + (PosX - x(k)) * (y(k + 1) - y(k)) / (x(k + 1) - x(k))
                    Else
                        GroundY = y(k)
                    End If
                    Exit For
                End If
            Next k

            ' Found is reset per step. Only the first rock with a non-Flya-3 hit is recorded at
            ' each step, while every Flya-3 hit is recorded.
            Found = False
            seg = SegNo(1)
            For k = 1 To Ns
                TrackY = 0
                Do
                    If SegNo(k) = -1 Then Exit Do
                    If XXa(k, seg) <= PosX And XXa(k, seg + 1) > PosX Then
                        HitSeg = seg
                        SegNo(k) = HitSeg
                        ' Non-Flya-3 hits keep r as their depth. Only the Flya = 3 branch replaces
                        ' it.
                        Dist = r
                        ' Here TrackY serves only as a hit marker: a nonzero value keeps the rock
                        ' active for later steps.
                        TrackY = YYa(k, HitSeg) + (PosX - XXa(k, HitSeg)) * (YYa(k, HitSeg + 1) - YYa(k, HitSeg)) / (XXa(k, HitSeg + 1) - XXa(k, HitSeg))
                        ' A Flya = 3 hit is stored for every rock. It leaves through its own Exit
                        ' Do, so it skips the Found check below.
                        If Flya(k, HitSeg) = 3 Then
                            ' The chord between the run's neighbouring vertices is rebuilt only
                            ' when HitSeg reaches LastNo(k), as in the tracking routine.
                            If HitSeg >= LastNo(k) Then
                                s = HitSeg
                                Do
                                    s = s - 1
                                    If s <= 0 Then
                                        s = s + 1
                                        Exit Do
                                    End If
                                Loop While Flya(k, s) = 3
                                PrevX(k) = XXa(k, s)
                                PrevY(k) = YYa(k, s)
                                s = HitSeg
                                Do
                                    s = s + 1
                                Loop While Flya(k, s) = 3
                                If Flya(k, s) = 0 Then
                                    TrackY = 0
                                    Exit Do
                                End If
                                NextX(k) = XXa(k, s)
                                NextY(k) = YYa(k, s)
                                LastNo(k) = s
                            End If

                            ' The same chord and track vertex go to SLG2 twice: selector 1 fills
                            ' CrossX and selector 2 fills CrossY. Both are recomputed at every
                            ' step, even when the chord is reused.
                            CrossX = SLG2(PrevX(k), PrevY(k), NextX(k), NextY(k), XXa(k, HitSeg), YYa(k, HitSeg), 1)
                            CrossY = SLG2(PrevX(k), PrevY(k), NextX(k), NextY(k), XXa(k, HitSeg), YYa(k, HitSeg), 2)
                            ' If the returned point equals the track vertex, replace it with a
                            ' point offset by (dy, -dx) of the chord. The line given to SIP2 then
                            ' has two distinct points and runs normal to the chord.
                            If CrossX = XXa(k, HitSeg) And CrossY = YYa(k, HitSeg) Then
                                CrossX = NextY(k) - PrevY(k) + XXa(k, HitSeg)
                                CrossY = -(NextX(k) - PrevX(k)) + YYa(k, HitSeg)
                            End If

                            ' The first ground segment whose x-range contains the intersection
                            ' (open on the left, closed on the right) gives the depth. If no
                            ' segment matches, Dist keeps r.
                            For kk = 1 To NP - 1
                                ' SIP2 gets one ground segment and the line from the track vertex
                                ' through (CrossX, CrossY). Selector 1 returns HitX. Selector 2
                                ' returns HitY and is called only on a match.
                                HitX = SIP2(x(kk), y(kk), x(kk + 1), y(kk + 1), XXa(k, HitSeg), YYa(k, HitSeg), CrossX, CrossY, 1)
                                If HitX > x(kk) And HitX <= x(kk + 1) Then
                                    HitY = SIP2(x(kk), y(kk), x(kk + 1), y(kk + 1), XXa(k, HitSeg), YYa(k, HitSeg), CrossX, CrossY, 2)
                                    ' Depth is the straight-line distance from the track vertex to
                                    ' the ground point. Example: vertex (10, 8) and ground point
                                    ' (13, 4) give 5.
                                    Dist = Math.Sqrt((XXa(k, HitSeg) - HitX) ^ 2 + (YYa(k, HitSeg) - HitY) ^ 2)
                                    Exit For
                                End If
                            Next kk

                            ' Heights are stored relative to y00. Depth, speed and energy come
                            ' from the same hit segment.
                            QH(cnt) = YYa(k, HitSeg) - y00
                            QD(cnt) = Dist
                            VW = Va(k, HitSeg)
                            QV(cnt) = VW
                            ' Example: RockM 2 and VW 10 give QE 100.
                            QE(cnt) = 0.5 * RockM * VW ^ 2
                            cnt = cnt + 1
                            Exit Do
                        End If

                        ' Found makes the first non-Flya-3 rock the only one stored at this step.
                        ' Later rocks still have TrackY nonzero and stay active for later steps.
                        If Not Found Then
                            QH(cnt) = YYa(k, HitSeg) - y00
                            QD(cnt) = Dist
                            VW = Va(k, HitSeg)
                            QV(cnt) = VW
                            QE(cnt) = 0.5 * RockM * VW ^ 2
                            cnt = cnt + 1
                            Found = True
                        End If
                        ' A non-Flya-3 hit also ends this rock's segment search, whether it was
                        ' stored or not.
                        Exit Do
                    End If
                    seg = seg + 1
                Loop Until seg = IndexNum(k)

                ' A rock is dropped for good if it has no hit at this step or if its Flya = 3 run
                ' ends at a Flya 0 vertex.
                If TrackY = 0 Then
                    SegNo(k) = -1
                End If
                ' As in the tracking routine, the next rock resumes at its saved segment. This
                ' relies on PosX only increasing.
                seg = SegNo(k + 1)

                ' Each rock adds at most one entry per step, and capacity is checked after every
                ' rock. cnt therefore never passes ArrMax + 1 before the arrays grow, so the next
                ' write index always exists.
                If cnt > ArrMax Then
                    ArrMax = ArrMax + 100
                    ReDim Preserve QE(ArrMax)
                    ReDim Preserve QH(ArrMax)
                    ReDim Preserve QD(ArrMax)
                    ReDim Preserve QV(ArrMax)
                End If
            Next k

            ' StepW stays fixed for the whole run, so the number of steps stays near StepNum.
            PosX = PosX + StepW
        Loop Until PosX >= X1(NP)

        ' PNum is the count of written records. Valid indexes run from 0 to PNum - 1.
        PNum = cnt

        MaxQH = QH(0)
        MaxQD = QD(0)
        ' The scan includes index PNum, which is never written and holds 0, so it can lift a
        ' maximum only to 0. With no records at all, both maxima are 0.
        For k = 0 To PNum
            If MaxQH < QH(k) Then
                MaxQH = QH(k)
            End If
            If MaxQD < QD(k) Then
                MaxQD = QD(k)
            End If
        Next k

        ' Example: MaxQH 37 gives QHV 4.
        Select Case MaxQH
            Case Is <= 10
                QHV = 1
            Case Is <= 20
                QHV = 2
            Case Is <= 30
                QHV = 3
            Case Is <= 40
                QHV = 4
            Case Is <= 50
                QHV = 5
            Case Is <= 60
                QHV = 6
            Case Is <= 70
                QHV = 7
            Case Is <= 80
                QHV = 8
            Case Is <= 90
                QHV = 9
            Case Is <= 100
                QHV = 10
            Case Is <= 110
                QHV = 11
            Case Is <= 120
                QHV = 12
            Case Is <= 130
                QHV = 13
            Case Is <= 140
                QHV = 14
            Case Is <= 150
                QHV = 15
            Case Is <= 160
                QHV = 16
            Case Is <= 170
                QHV = 17
            Case Is <= 180
                QHV = 18
            Case Is <= 190
                QHV = 19
            Case Is <= 200
                QHV = 20
            Case Is <= 250
                QHV = 25
            Case Is <= 500
                QHV = 50
            Case Is <= 750
                QHV = 75
            Case Else
                QHV = 100
        End Select

        ' Speed and energy scales come from the height scale, not from QV or QE. They treat QHV *
        ' 10 as a free-fall drop height: v = sqrt(2gh) and E = m g h. Example: QHV 5 gives h 50,
        ' VMaxW about 31.3 (QVV 7), and with RockM 2 gives MaxQE 980 (QEV 200).
        VMaxW = Math.Sqrt(19.6 * QHV * 10)
        MaxQE = RockM * 9.8 * QHV * 10

        ' Example: MaxQD 12 gives QDV 3.
        Select Case MaxQD
            Case Is <= 5
                QDV = 1
            Case Is <= 10
                QDV = 2
            Case Is <= 15
                QDV = 3
            Case Is <= 20
                QDV = 4
            Case Is <= 25
                QDV = 5
            Case Is <= 30
                QDV = 6
            Case Is <= 35
                QDV = 7
            Case Is <= 40
                QDV = 8
            Case Is <= 45
                QDV = 9
            Case Is <= 50
                QDV = 10
            Case Is <= 60
                QDV = 12
            Case Is <= 70
                QDV = 14
            Case Is <= 80
                QDV = 16
            Case Is <= 90
                QDV = 18
            Case Is <= 100
                QDV = 20
            Case Is <= 150
                QDV = 30
            Case Else
                QDV = 40
        End Select

        ' VMaxW depends only on QHV. Example: QHV 10 gives sqrt(1960), about 44.3, so QVV is 9.
        Select Case VMaxW
            Case Is <= 5
                QVV = 1
            Case Is <= 10
                QVV = 2
            Case Is <= 15
                QVV = 3
            Case Is <= 20
                QVV = 4
            Case Is <= 25
                QVV = 5
            Case Is <= 30
                QVV = 6
            Case Is <= 35
                QVV = 7
            Case Is <= 40
                QVV = 8
            Case Is <= 45
                QVV = 9
            Case Is <= 50
                QVV = 10
            Case Is <= 60
                QVV = 12
            Case Is <= 70
                QVV = 14
            Case Is <= 80
                QVV = 16
            Case Is <= 90
                QVV = 18
            Case Is <= 100
                QVV = 20
            Case Is <= 150
                QVV = 30
            Case Else
                QVV = 40
        End Select

        ' Example: QHV 10 and RockM 2 give MaxQE 1960, so QEV is 400.
        Select Case MaxQE
            Case Is <= 25
                QEV = 5
            Case Is <= 50
                QEV = 10
            Case Is <= 100
                QEV = 20
            Case Is <= 200
                QEV = 40
            Case Is <= 250
                QEV = 50
            Case Is <= 500
                QEV = 100
            Case Is <= 750
                QEV = 150
            Case Is <= 1000
                QEV = 200
            Case Is <= 1250
                QEV = 250
            Case Is <= 1500
                QEV = 300
            Case Is <= 1750
                QEV = 350
            Case Is <= 2000
                QEV = 400
            Case Is <= 2250
                QEV = 450
            Case Is <= 2500
                QEV = 500
            Case Is <= 2750
                QEV = 550
            Case Is <= 3000
                QEV = 600
            Case Is <= 5000
                QEV = 1000
            Case Is <= 7500
                QEV = 1500
            Case Is <= 10000
                QEV = 2000
            Case Is <= 15000
                QEV = 3000
            Case Is <= 20000
                QEV = 4000
            Case Is <= 25000
                QEV = 5000
            Case Is <= 50000
                QEV = 10000
            Case Is <= 100000
                QEV = 20000
            Case Is <= 200000
                QEV = 40000
            Case Is <= 300000
                QEV = 60000
            Case Else
                QEV = 100000
        End Select

    End Sub

    '各照査点での跳躍量、線速度、エネルギーの計算
    Public Sub table画面照査点計算(ByVal tempNO As Integer)
        ' A section at or beyond the ends gives zero counts and leaves the grid untouched.
        If EXck <= x00 Or EXck >= X1(NP) Then
            ' Zero counts tell the statistics routines that this check point has no data.
            DataNum = 0
            FNs = 0
            Exit Sub
        End If

        Dim i, j, k, M, NN, kN, ip As Integer
        Dim YY11 As Single
        Dim LV, LE, LB As Single
        Dim NLY As Single
        Dim YY13 As Single
        Dim THX As Single
        Dim HCK As Single
        Dim SPOLYs As Integer
        Dim m1 As Integer
        Dim YY As Single
        Dim h As Single
        Dim ii As Integer
        Dim jj As Integer
        Dim NumA As Single

        ' The check line passes through (EXck, EYck), tilted by THX from vertical. Angles below
        ' -π/4 fall back to a vertical line. A vertex is on the near side when XXa <= EXck -
        ' tan(THX) * (YYa - EYck).
        THX = LineTH(tLineNO(tempNO))
        If THX < -0.7853982 Then THX = 0

        'X座標から水平距離を入力しY座標と流下経路を求める
        For k = 1 To NP - 1
            If EXck >= x(k) And EXck <= x(k + 1) Then
                If x(k + 1) <> x(k) Then
                    EYck = y(k) + (EXck - x(k)) * (y(k + 1) - y(k)) / (x(k + 1) - x(k))
                Else
                    EYck = y(k)
                End If
                j = k 'YY13計算用
                Exit For
            End If
        Next k

        ' ii and jj are the next write indexes into the full and filtered arrays. Both start at 1.
        jj = 1
        ii = 1
        ' All three counts start at 0 for this check point once it is known to be in range.
        MotionState(1) = 0
        MotionState(2) = 0
        MotionState(3) = 0

        ' NumA carries the fractional position of the last crossing found, m1 / IndexNum, into the
        ' next rock's search start. It starts at 0.1 for the first rock.
        NumA = 0.1 '細かい分割数決定用

        For i = 1 To Ns

            ' YY is reset for each rock because YY = 0 marks a rock with no crossing. h starts at
            ' r and changes only for Flya = 3 crossings.
            YY = 0
            h = r

            ' The test is whether the rock's last vertex reaches the check line. If it does not,
            ' YY stays 0 and the grid row shows "-".
            If XXa(i, IndexNum(i)) >= EXck - Math.Tan(THX) * (YYa(i, IndexNum(i)) - EYck) Then
                '計算点が最後の線分に入っている場合

                '2分検索
                SPOLYs = Int(IndexNum(i) * NumA) '2分検索開始点
                ' Example: IndexNum 400 with NumA 0.1 starts the estimate at index 40.
                ip = SPOLYs
                ' Vertices within 1 of x00 are skipped, so the divisor below is always greater
                ' than 1.
                Do While XXa(i, ip) <= x00 + 1
                    ip = ip + 1
                Loop
                ' Index estimate, assuming vertices are spread evenly in x. Example: ip 50 at XXa
                ' = x00 + 25 with EXck - x00 = 60 gives NN 120.
                NN = Int(ip * (EXck - x00) / (XXa(i, ip) - x00))

                ' A second estimate from NN refines the first. Both estimates are clamped to
                ' IndexNum(i).
                If NN < IndexNum(i) Then
                    ip = NN
                    Do While XXa(i, ip) <= x00 + 1
                        ip = ip + 1
                    Loop
                    kN = Int(ip * (EXck - x00) / (XXa(i, ip) - x00))
                    ' Example: a second estimate of 450 with IndexNum 400 sets both NN and kN to
                    ' 400.
                    If kN >= IndexNum(i) Then
                        NN = IndexNum(i)
                        kN = NN
                    End If
                Else
                    ' When the first estimate is already past the end, NN becomes the last index
                    ' and kN falls back to the start index SPOLYs.
                    NN = IndexNum(i)
                    kN = SPOLYs
                End If

                ' If both estimates lie on the same side of EXck, start at kN; otherwise start at
                ' their midpoint.
                If (XXa(i, NN) - EXck) * (XXa(i, kN) - EXck) >= 0 Then
                    M = kN
                Else
                    ' Example: NN 120 and kN 100 on opposite sides of EXck start the backward walk
                    ' at 110.
                    M = Int((NN + kN) / 2)
                End If

                k = M
                ' Step back until a vertex is on the near side of the check line, or index 0 is
                ' reached.
                Do
                    If XXa(i, k) <= EXck - Math.Tan(THX) * (YYa(i, k) - EYck) Then Exit Do
                    k = k - 1
                Loop Until k = 0

                ' The forward scan starts at the near-side vertex, so the segment that crosses the
                ' line is at or after it.
                ip = k
                ' Scan forward for the segment that straddles the check line. Its crossing gives
                ' YY11 and YY.
                Do
                    If XXa(i, ip) <= EXck - Math.Tan(THX) * (YYa(i, ip) - EYck) And XXa(i, ip + 1) > EXck - Math.Tan(THX) * (YYa(i, ip + 1) - EYck) Then
                        m1 = ip
                        '衝突点ck
                        YY11 = SIP2(EXck, EYck, EXck - Math.Tan(THX), EYck + 1, XXa(i, m1), YYa(i, m1), XXa(i, m1 + 1), YYa(i, m1 + 1), 1)
                        YY = SIP2(EXck, EYck, EXck - Math.Tan(THX), EYck + 1, XXa(i, m1), YYa(i, m1), XXa(i, m1 + 1), YYa(i, m1 + 1), 2)
                        ' Example: a crossing at m1 120 with IndexNum 400 gives NumA 0.3 for the
                        ' next rock.
                        NumA = m1 / IndexNum(i) '衝突点位置の計算・細かい分割数決定用
                        Exit Do
                    End If
                    ' If no segment straddles the line, YY stays 0 and the grid row for this rock
                    ' shows "-".
                    ip = ip + 1
                Loop While ip < IndexNum(i)

                ' Only Flya = 3 hits change h from its default r. OptD7 picks the method.
                If Flya(i, m1) = 3 Then
                    If OptD7 = 0 Then  'OptD7 = 0 なら水表面での落下を考慮しない
                        ' SLG2 gets ground segment j and the crossing point (YY11, YY), with
                        ' selector 3.
                        h = SLG2(x(j), y(j), x(j + 1), y(j + 1), YY11, YY, 3)
                    Else   'OptD7 = 1 なら水表面での落下を考慮する
                        ' HCK is the squared distance from the crossing to the ground point (EXck,
                        ' EYck) on the check line. Example: offsets 3 and 4 give h 5.
                        HCK = (YY11 - EXck) * (YY11 - EXck) + (EYck - YY) * (EYck - YY)
                        h = Math.Sqrt(HCK)
                    End If
                End If

                ' Flya 1 is counted in MotionState(2), Flya 2 in MotionState(3), and any other
                ' value in MotionState(1).
                If Flya(i, m1) = 1 Then
                    MotionState(2) = MotionState(2) + 1
                ElseIf Flya(i, m1) = 2 Then
                    MotionState(3) = MotionState(3) + 1
                Else
                    MotionState(1) = MotionState(1) + 1
                End If

                ' Speed is read at m1, the vertex that starts the crossing segment.
                LV = Va(i, m1) 'TAB1計算用
                ' Ba is converted from radians to degrees for display.
                LB = Ba(i, m1) * 180 / 3.1415926532 '*(180 / PI)
                ' Example: RockM 2 and LV 3 give LE 9.
                LE = 0.5 * RockM * LV ^ 2 'TAB1計算用

                ' Ground Y under YY11 comes from segment j, the one found for EXck, extended
                ' linearly if YY11 lies beyond it.
                YY13 = y(j) + (YY11 - x(j)) * (y(j + 1) - y(j)) / (x(j + 1) - x(j)) 'TAB1計算用

            End If

            With My.Forms.table.FGrid
                ' YY = 0 is the no-crossing marker. ii counts every crossing rock. jj counts only
                ' those whose crossing segment has Flya other than 1 or 2.
                If YY <> 0 Then

                    ' Example: YY13 12 and YY 10 give NLY 2.
                    NLY = YY13 - YY
                    ' Grid row i - 1 belongs to rock i, so every rock has a row whether or not it
                    ' crossed.
                    .Item(0, i - 1).Value = YY11.ToString("##0.00")     '通過位置
                    .Item(1, i - 1).Value = La(i).ToString("##0.000")   '検討断面位置と距離
                    .Item(2, i - 1).Value = NLY.ToString("##0.000")     '通過高さ
                    .Item(3, i - 1).Value = h.ToString("##0.000")       '通過深
                    .Item(4, i - 1).Value = LV.ToString("##0.000")      '速度
                    .Item(5, i - 1).Value = LE.ToString("##0.000")      '動的エネルギー
                    .Item(6, i - 1).Value = LB.ToString("##0.000")
                    ' The stored arrays skip rocks that did not cross, so index ii differs from
                    ' rock number i once any rock misses.
                    sXXck(ii) = YY11
                    sLa(ii) = La(i)
                    SH(ii) = NLY
                    sD(ii) = h
                    sV(ii) = LV
                    ' sE repeats the LE formula, so the grid and the stored energy agree.
                    sE(ii) = 0.5 * RockM * LV ^ 2
                    sB(ii) = LB
                    ii = ii + 1
                    ' FlyNO(jj) keeps the index of this entry in the full arrays. The filtered
                    ' entry uses the same filter as the envelope routine.
                    If Not (Flya(i, m1) = 1) And Not (Flya(i, m1) = 2) Then
                        FlyNO(jj) = ii - 1
                        sFD(jj) = h
                        sFV(jj) = LV
                        sFE(jj) = 0.5 * RockM * LV ^ 2
                        sFB(jj) = LB
                        jj = jj + 1
                    End If
                Else
                    ' All seven columns get "-" for a rock without a crossing. This overwrites
                    ' whatever an earlier check point left in that row.
                    .Item(0, i - 1).Value = "-"
                    .Item(1, i - 1).Value = "-"
                    .Item(2, i - 1).Value = "-"
                    .Item(3, i - 1).Value = "-"
                    .Item(4, i - 1).Value = "-"
                    .Item(5, i - 1).Value = "-"
                    .Item(6, i - 1).Value = "-"
                End If
            End With

        Next i


        ' Counters started at 1, so the stored counts are the last index used.
        DataNum = ii - 1
        FNs = jj - 1

        ' The grid is redrawn once, after all Ns rows have been written.
        My.Forms.table.FGrid.Refresh()

    End Sub

    ''' <summary>
    ''' 正規分布の検定を行う
    ''' </summary>
    Public Sub 正規分布検定(ByVal tempS() As Single, ByVal tempN As Integer, ByRef tempNX As Single, ByVal tempAve1 As Single, ByVal tempSigma1 As Single)
        ' Writes the normality statistic to tempNX. tempS is 1-based with tempN values. OptDA
        ' selects the K² statistic, built from skewness and kurtosis z-scores. Otherwise the
        ' Anderson–Darling A² is computed, with tempAve1 and tempSigma1 as the fitted parameters.
        ' Divisors tempN - 2 and tempN - 3 need tempN > 3; callers pass at least 20.
        Dim k, j As Integer
        Dim M As Double
        Dim s1, sNX, tempa, tempb, tempc As Double
        Dim ADTest() As Double
        Dim ADVal() As Double
        Dim sans1, sans2 As Double
        Dim E2, A3, A4, b1, b2, Bp, P1, P2, P3 As Double
        Dim T1, T2, T3, k2, U1, U2, W As Double

        ' OptDA selects the K² branch. The Else branch computes A².
        If OptDA = True Then

            ' E2 is the second central moment. Both shape ratios below are built on it.
            s1 = 0
            For k = 1 To tempN
                s1 = s1 + (tempS(k) - tempAve1) ^ 2
            Next

            ' Central moments are divided by n and centred on the tempAve1 passed in, not on a
            ' mean recomputed here.
            E2 = s1 / tempN

            s1 = 0
            For k = 1 To tempN
                s1 = s1 + (tempS(k) - tempAve1) ^ 3
            Next

            A3 = s1 / tempN

            s1 = 0
            For k = 1 To tempN
                s1 = s1 + (tempS(k) - tempAve1) ^ 4
            Next

            A4 = s1 / tempN

            ' b1 is the skewness ratio m3 / m2^1.5 and b2 is the kurtosis ratio m4 / m2^2.
            b1 = A3 / E2 ^ (3 / 2)
            b2 = A4 / E2 ^ 2

            '歪度 A3 検定
            P1 = b1 * Math.Sqrt((tempN + 1) * (tempN + 3) / (6 * (tempN - 2)))    'Zの値
            T1 = 3 * (tempN ^ 2 + 27.0 * tempN - 70) * (tempN + 1.0) * (tempN + 3.0) / ((tempN - 2.0) * (tempN + 5.0) * (tempN + 7.0) * (tempN + 9.0)) 'Tの値
            ' k2 first holds the squared scale term, and U1 is taken from it. Only then is k2
            ' replaced by its square root for W. Reordering these three lines changes both U1 and
            ' W.
            k2 = -1 + Math.Sqrt(2 * (T1 - 1))  'dの値
            U1 = Math.Sqrt(2 / (k2 - 1))
            k2 = Math.Sqrt(k2)

            W = 1 / Math.Sqrt(Math.Log(k2))
            ' Log(y + Sqrt(y² + 1)) is the inverse hyperbolic sine of y = P1 / U1. tempa is
            ' therefore the skewness turned into an approximately standard normal score.
            tempa = W * Math.Log(P1 / U1 + Math.Sqrt((P1 / U1) ^ 2 + 1))

            '尖度 A4 検定
            P2 = 3 * (tempN - 1) / (tempN + 1)
            T2 = 24.0 * tempN * (tempN - 2.0) * (tempN - 3.0) / ((tempN + 1.0) ^ 2 * (tempN + 3.0) * (tempN + 5.0))
            P3 = (b2 - P2) / Math.Sqrt(T2)
            U2 = 6.0 * (tempN ^ 2 - 5.0 * tempN + 2.0) / ((tempN + 7.0) * (tempN + 9.0)) * Math.Sqrt(6.0 * (tempN + 3.0) * (tempN + 5.0) / (tempN * (tempN - 2.0) * (tempN - 3.0)))
            ' U2 and T3 set the shape of a cube-root transform, and Bp is its input built from P3.
            ' tempb below is the resulting kurtosis score.
            T3 = 6 + 8 / U2 * (2 / U2 + Math.Sqrt(1 + (2 / U2) ^ 2))
            Bp = (1 - 2 / T3) / (1 + P3 * Math.Sqrt(2 / (T3 - 4)))

            ' Raising a negative Double to 1/3 gives NaN. The sign is therefore taken out and the
            ' cube root is applied to -Bp.
            If Bp >= 0 Then
                tempb = (1 - 2 / (9 * T3) - Bp ^ (1 / 3)) / Math.Sqrt(2 / (9 * T3))
            Else
                tempb = (1 - 2 / (9 * T3) + (-Bp) ^ (1 / 3)) / Math.Sqrt(2 / (9 * T3))
            End If

            ' The sum of both squared scores is the K² statistic. Larger means a worse fit, and
            ' callers compare it with sngDV.
            tempNX = tempa ^ 2 + tempb ^ 2

        Else

            ' Sorting works on a 0-based copy, so the caller's array keeps its order.
            ReDim ADTest(tempN)
            ReDim ADVal(tempN)

            ' The copy shifts indexes down by one, so ADTest(0) is tempS(1).
            For k = 0 To tempN - 1
                ADTest(k) = tempS(k + 1)
            Next k

            ' Shell sort gaps run 1, 4, 13, 40, ... Example: tempN 50 starts at gap 40, then 13,
            ' 4, 1.
            M = 1
            Do While M < tempN / 3
                M = 3 * M + 1
            Loop
            Do While M > 0
                For k = M To tempN - 1
                    For j = k - M To 0 Step -M
                        ' The inner loop stops at the first pair already in order, as in insertion
                        ' sort.
                        If Not (ADTest(j) > ADTest(j + M)) Then Exit For
                        tempc = ADTest(j)
                        ADTest(j) = ADTest(j + M)
                        ADTest(j + M) = tempc
                    Next j
                Next k
                ' Example: gap 13 becomes 4, then 1, then 0, which ends the loop. The last pass,
                ' with gap 1, is a plain insertion sort.
                M = Int(M / 3)
            Loop

            For k = 0 To tempN - 1
                ' Standardising uses the mean and deviation passed in, not values recomputed from
                ' the sorted copy.
                ADTest(k) = (ADTest(k) - tempAve1) / tempSigma1
            Next k

            ' Standard normal CDF by a five-term polynomial in 1 / (1 + 0.2316419|z|). The
            ' negative side uses symmetry.
            For k = 0 To tempN - 1
                ' sans1 is the standard normal density at z, and sans2 is the variable of the
                ' polynomial below.
                sans1 = 1 / Math.Sqrt(2 * 3.1415926532) * Math.Exp(-1 * ADTest(k) * ADTest(k) / 2) 'sans1 正規化された値が得られている
                sans2 = 1 / (1 + 0.2316419 * Math.Abs(ADTest(k)))
                If ADTest(k) >= 0 Then
                    ADVal(k) = 1 - sans1 * (0.31938153 * sans2 + (-1 * 0.356563782 * sans2 * sans2) + (1.781477937 * sans2 * sans2 * sans2) + (-1 * 1.821255978 * sans2 * sans2 * sans2 * sans2) + (1.330274429 * sans2 * sans2 * sans2 * sans2 * sans2))
                    ' F = 1 would make Log(1 - F) infinite, so it is pulled just below 1.
                    If ADVal(k) = 1 Then ADVal(k) = 0.99999999999999
                Else
                    ADVal(k) = sans1 * (0.31938153 * sans2 + (-1 * 0.356563782 * sans2 * sans2) + (1.781477937 * sans2 * sans2 * sans2) + (-1 * 1.821255978 * sans2 * sans2 * sans2 * sans2) + (1.330274429 * sans2 * sans2 * sans2 * sans2 * sans2))
                    If ADVal(k) = 1 Then ADVal(k) = 0.99999999999999
                End If
            Next k

            sNX = 0
            For k = 1 To tempN
                ' The k-th smallest value is paired with the k-th largest: A² = -n - Σ(2k - 1)(ln
                ' F(k) + ln(1 - F(n+1-k))) / n.
                sNX = sNX - ((2 * k) - 1) * (Math.Log(ADVal(k - 1)) + Math.Log(1 - ADVal(tempN - k))) / tempN
            Next k
            ' sNX already holds minus the weighted sum divided by n, so subtracting n completes
            ' A².
            tempNX = sNX - tempN
            ' Small-sample correction. Example: tempN 20 gives the factor 1 + 0.0375 + 0.005625 =
            ' 1.043125.
            tempNX = tempNX * (1 + (0.75 / tempN) + (2.25 / tempN ^ 2))
        End If


    End Sub

    ''' <summary>
    ''' 対数正規分布検定を行う
    ''' </summary>
    Public Sub 対数正規分布検定(ByVal tempS() As Single, ByVal tempN As Integer, ByRef tempLX As Single, ByVal tempAve2 As Single, ByVal tempSigma2 As Single)
        ' Same tests as 正規分布検定, but applied to Math.Log of each value. tempAve2 and tempSigma2
        ' must therefore be log-space statistics, and every value must be positive.
        Dim k, j, M As Integer

        Dim s2, s3, s4, sLX, tempa, tempb, tempc As Double
        Dim ADTest() As Double
        Dim ADVal() As Double
        Dim sans1, sans2 As Double
        Dim E2, A3, A4, b1, b2, Bp, P1, P2, P3 As Double
        Dim T1, T2, T3, k2, U1, U2, W As Double


        If OptDA = True Then

            ' The moments are centred on tempAve2, the log-space mean passed in, and divided by n.
            s2 = 0
            For k = 1 To tempN
                s2 = s2 + ((Math.Log(tempS(k)) - tempAve2) ^ 2)
            Next
            E2 = s2 / tempN

            s3 = 0
            For k = 1 To tempN
                s3 = s3 + ((Math.Log(tempS(k)) - tempAve2) ^ 3)
            Next
            A3 = s3 / tempN

            s4 = 0
            For k = 1 To tempN
                s4 = s4 + ((Math.Log(tempS(k)) - tempAve2) ^ 4)
            Next
            A4 = s4 / tempN

            ' The skewness and kurtosis ratios use the same formulas as 正規分布検定, now applied to the
            ' logs.
            b1 = A3 / E2 ^ (3 / 2)
            b2 = A4 / E2 ^ 2
            '歪度 A3 検定
            P1 = b1 * Math.Sqrt((tempN + 1) * (tempN + 3) / (6 * (tempN - 2)))    'Zの値
            T1 = 3 * (tempN ^ 2 + 27.0 * tempN - 70) * (tempN + 1.0) * (tempN + 3.0) / ((tempN - 2.0) * (tempN + 5.0) * (tempN + 7.0) * (tempN + 9.0)) 'Tの値
            k2 = -1 + Math.Sqrt(2 * (T1 - 1))  'dの値
            U1 = Math.Sqrt(2 / (k2 - 1))
            k2 = Math.Sqrt(k2)

            ' Same inverse hyperbolic sine step as in 正規分布検定, so tempa is the skewness score of
            ' the logs.
            W = 1 / Math.Sqrt(Math.Log(k2))
            tempa = W * Math.Log(P1 / U1 + Math.Sqrt((P1 / U1) ^ 2 + 1))

            '尖度 A4 検定
            P2 = 3 * (tempN - 1) / (tempN + 1)
            T2 = 24.0 * tempN * (tempN - 2.0) * (tempN - 3.0) / ((tempN + 1.0) ^ 2 * (tempN + 3.0) * (tempN + 5.0))
            ' P3 is the kurtosis ratio of the logs, standardised by its expected value P2 and its
            ' variance T2.
            P3 = (b2 - P2) / Math.Sqrt(T2)
            U2 = 6.0 * (tempN ^ 2 - 5.0 * tempN + 2.0) / ((tempN + 7.0) * (tempN + 9.0)) * Math.Sqrt(6.0 * (tempN + 3.0) * (tempN + 5.0) / (tempN * (tempN - 2.0) * (tempN - 3.0)))
            T3 = 6 + 8 / U2 * (2 / U2 + Math.Sqrt(1 + (2 / U2) ^ 2))
            Bp = (1 - 2 / T3) / (1 + P3 * Math.Sqrt(2 / (T3 - 4)))

            If Bp >= 0 Then
                tempb = (1 - 2 / (9 * T3) - Bp ^ (1 / 3)) / Math.Sqrt(2 / (9 * T3))
            Else
                tempb = (1 - 2 / (9 * T3) + (-Bp) ^ (1 / 3)) / Math.Sqrt(2 / (9 * T3))
            End If

            ' Larger means a worse lognormal fit; callers compare this with sngDV.
            tempLX = tempa ^ 2 + tempb ^ 2

        Else
            ReDim ADTest(tempN)
            ReDim ADVal(tempN)

            For k = 0 To tempN - 1
                ' A zero value gives negative infinity here, and every later step inherits it.
                ADTest(k) = Math.Log(tempS(k + 1))
            Next k

            ' Same gap sequence and insertion passes as in 正規分布検定.
            M = 1
            Do While M < tempN / 3
                M = 3 * M + 1
            Loop
            Do While M > 0
                For k = M To tempN - 1
                    For j = k - M To 0 Step -M
                        If Not (ADTest(j) > ADTest(j + M)) Then Exit For
                        tempc = ADTest(j)
                        ADTest(j) = ADTest(j + M)
                        ADTest(j + M) = tempc
                    Next j
                Next k
                M = Int(M / 3)
            Loop

            For k = 0 To tempN - 1
                ' The logs are standardised with log-space parameters, so a lognormal sample gives
                ' roughly standard normal scores.
                ADTest(k) = (ADTest(k) - tempAve2) / tempSigma2
            Next k

            For k = 0 To tempN - 1
                sans1 = 1 / Math.Sqrt(2 * 3.1415926532) * Math.Exp(-1 * ADTest(k) * ADTest(k) / 2) 'sans1 正規化された値が得られている
                sans2 = 1 / (1 + 0.2316419 * Math.Abs(ADTest(k)))
                If ADTest(k) >= 0 Then
                    ADVal(k) = 1 - sans1 * (0.31938153 * sans2 + (-1 * 0.356563782 * sans2 * sans2) + (1.781477937 * sans2 * sans2 * sans2) + (-1 * 1.821255978 * sans2 * sans2 * sans2 * sans2) + (1.330274429 * sans2 * sans2 * sans2 * sans2 * sans2))
                    If ADVal(k) = 1 Then ADVal(k) = 0.99999999999999
                Else
                    ADVal(k) = sans1 * (0.31938153 * sans2 + (-1 * 0.356563782 * sans2 * sans2) + (1.781477937 * sans2 * sans2 * sans2) + (-1 * 1.821255978 * sans2 * sans2 * sans2 * sans2) + (1.330274429 * sans2 * sans2 * sans2 * sans2 * sans2))
                    If ADVal(k) = 1 Then ADVal(k) = 0.99999999999999
                End If
            Next k


            sLX = 0
            For k = 1 To tempN
                ' The k-th smallest CDF value is paired with the k-th largest, as in the normal
                ' test.
                sLX = sLX - (2 * k - 1) * (Math.Log(ADVal(k - 1)) + Math.Log(1 - ADVal(tempN - k))) / tempN
            Next k

            tempLX = sLX - tempN
            ' Same small-sample factor as the normal test, so both statistics are compared with
            ' sngDV on one scale.
            tempLX = tempLX * (1 + (0.75 / tempN) + (2.25 / tempN ^ 2))
        End If


    End Sub

    ''' <summary>
    ''' 昇順データ順位を求める
    ''' </summary>
    Public Sub 昇順データ順位を求める(ByVal tempS() As Single, ByVal tempN As Integer, ByVal tempX As Single, ByRef tempBN As Integer)
        ' Returns in tempBN the number of values at or below tempX, ties included. Example: sorted
        ' {1, 2, 2, 5} with tempX 2 gives 3. If tempX is below every value, tempBN is not
        ' assigned, and callers then see their local 0.
        Dim i, j, M As Integer
        Dim pW As Single
        ' Sorting a local copy keeps the caller's order, so arrays that share its indexes, such as
        ' FlyNO, stay aligned.
        Dim pT(tempN - 1) As Single


        For i = 0 To tempN - 1
            pT(i) = tempS(i + 1)
        Next i

        ' Same gap sequence as in the test routines: 1, 4, 13 and so on, below tempN / 3.
        M = 1
        Do While M < tempN / 3
            M = 3 * M + 1
        Loop

        Do While M > 0
            For i = M To tempN - 1
                For j = i - M To 0 Step -M
                    If Not (pT(j) > pT(j + M)) Then Exit For
                    pW = pT(j)
                    pT(j) = pT(j + M)
                    pT(j + M) = pW
                Next j
            Next i
            M = Int(M / 3)
        Loop

        ' The scan runs from the top, so the last index holding a value at or below tempX is found
        ' first.
        For i = tempN - 1 To 0 Step -1
            If tempX >= pT(i) Then

                ' Position i in the sorted copy means that i + 1 values lie at or below tempX.
                tempBN = i + 1
                Exit For
            End If
        Next i


    End Sub

    ''' <summary>
    ''' 結果表(2)　第2種機能
    ''' </summary>
    Public Sub result画面照査点計算(ByVal tempNO As Integer, ByVal tempXck As Single)
        ' MotionState is cleared before the range check, so an out-of-range section reports zero
        ' counts.
        MotionState(1) = 0
        MotionState(2) = 0
        MotionState(3) = 0

        ' After this exit DataNum and FNs are 0, but AllData and FNsData for this check point are
        ' left unchanged.
        If tempXck <= x00 Or tempXck >= X1(NP) Then
            DataNum = 0
            FNs = 0
            Exit Sub
        End If

        Dim i, k, M, NN, kN, ip As Integer
        Dim j As Integer
        Dim YY11 As Single
        Dim NLY As Single
        Dim THX As Single
        Dim HCK As Single
        Dim SPOLYs As Integer
        Dim m1 As Integer
        Dim YY As Single
        Dim h As Single
        Dim NumA As Single
        Dim ii As Integer 'データのカウント
        Dim jj As Integer 'データのカウント

        THX = LineTH(tLineNO(tempNO))
        If THX < -0.7853982 Then THX = 0


        'X座標から水平距離を入力しY座標と流下経路を求める
        For k = 1 To NP - 1
            ' NLY and j come from the first ground segment whose closed x-range holds tempXck. j
            ' is used only for the depth call below.
            If tempXck >= x(k) And tempXck <= x(k + 1) Then
                If x(k + 1) <> x(k) Then
                    ' Here NLY holds the ground Y at tempXck, not a height. It anchors the check
                    ' line in the same way as EYck above.
                    NLY = y(k) + (tempXck - x(k)) * (y(k + 1) - y(k)) / (x(k + 1) - x(k))
                Else
                    NLY = y(k)
                End If
                j = k
                Exit For
            End If
        Next k

        ' NumA carries each crossing's fractional position to the next rock's search start. It
        ' begins at 0.1.
        NumA = 0.1 '細かい分割数決定用
        ' ii and jj are the next write indexes into the full and filtered arrays.
        ii = 1
        jj = 1

        For i = 1 To Ns

            ' YY = 0 marks a rock with no crossing, and h starts at r. Both are reset for every
            ' rock.
            YY = 0
            h = r

            ' The rock is examined only if its last vertex reaches the check line through
            ' (tempXck, NLY).
            If XXa(i, IndexNum(i)) >= tempXck - Math.Tan(THX) * (YYa(i, IndexNum(i)) - NLY) Then
                '計算点が最後の線分に入っている場合

                '2分検索
                SPOLYs = Int(IndexNum(i) * NumA) '2分検索開始点
                ip = SPOLYs
                Do While XXa(i, ip) <= x00 + 1
                    ip = ip + 1
                Loop
                ' Same index estimate as in table画面照査点計算, driven here by the tempXck argument
                ' instead of the shared EXck.
                NN = Int(ip * (tempXck - x00) / (XXa(i, ip) - x00))

                If NN < IndexNum(i) Then
                    ip = NN
                    Do While XXa(i, ip) <= x00 + 1
                        ip = ip + 1
                    Loop
                    kN = Int(ip * (tempXck - x00) / (XXa(i, ip) - x00))
                    If kN >= IndexNum(i) Then
                        NN = IndexNum(i)
                        kN = NN
                    End If
                Else
                    NN = IndexNum(i)
                    kN = SPOLYs
                End If

                ' If both estimates lie on the same side of the line, the search starts at kN;
                ' otherwise it starts at their midpoint.
                If (XXa(i, NN) - tempXck) * (XXa(i, kN) - tempXck) >= 0 Then
                    M = kN
                Else
                    M = Int((NN + kN) / 2)
                End If

                k = M
                Do
                    If XXa(i, k) <= tempXck - Math.Tan(THX) * (YYa(i, k) - NLY) Then Exit Do
                    k = k - 1
                Loop Until k = 0

                ip = k
                Do
                    ' The first segment with one vertex on each side of the check line is taken as
                    ' the crossing segment.
                    If XXa(i, ip) <= tempXck - Math.Tan(THX) * (YYa(i, ip) - NLY) And XXa(i, ip + 1) > tempXck - Math.Tan(THX) * (YYa(i, ip + 1) - NLY) Then
                        m1 = ip
                        '衝突点ck
                        YY11 = SIP2(tempXck, NLY, tempXck - Math.Tan(THX), NLY + 1, XXa(i, m1), YYa(i, m1), XXa(i, m1 + 1), YYa(i, m1 + 1), 1)
                        ' The line passes through (tempXck, NLY) and a point one unit above it,
                        ' shifted by -tan(THX). YY11 receives the crossing's x and YY its y.
                        YY = SIP2(tempXck, NLY, tempXck - Math.Tan(THX), NLY + 1, XXa(i, m1), YYa(i, m1), XXa(i, m1 + 1), YYa(i, m1 + 1), 2)
                        ' Example: m1 60 with IndexNum 300 gives NumA 0.2 for the next rock.
                        NumA = m1 / IndexNum(i) '衝突点位置の計算・細かい分割数決定用
                        Exit Do
                    End If
                    ip = ip + 1
                Loop While ip < IndexNum(i)

                If Flya(i, m1) = 3 Then
                    If OptD7 = 0 Then  'OptD7 = 0 なら水表面での落下を考慮しない
                        ' With OptD7 = 0 the depth comes from SLG2, selector 3, with ground
                        ' segment j. The other option measures straight to the ground point on the
                        ' check line.
                        h = SLG2(x(j), y(j), x(j + 1), y(j + 1), YY11, YY, 3)
                    Else   'OptD7 = 1 なら水表面での落下を考慮する
                        ' Example: crossing (13, 6) and ground point (10, 2) give HCK 25 and h 5.
                        HCK = (YY11 - tempXck) * (YY11 - tempXck) + (NLY - YY) * (NLY - YY)
                        h = Math.Sqrt(HCK)
                    End If
                End If

                If Flya(i, m1) = 1 Then
                    MotionState(3) = MotionState(3) + 1
                ElseIf Flya(i, m1) = 2 Then
                    MotionState(2) = MotionState(2) + 1
                Else
                    MotionState(1) = MotionState(1) + 1 '移動形式"0"の回数
                End If

                ' Unlike the table routine, this one fills only depth, speed and energy. Nothing
                ' is written to the grid.
                If YY <> 0 Then
                    ' sD, sV and sE share index ii. sXXck, sLa, SH and sB are not touched here.
                    sD(ii) = h
                    sV(ii) = Va(i, m1)
                    sE(ii) = 0.5 * RockM * Va(i, m1) ^ 2
                    ii = ii + 1

                    ' The filtered copy takes crossings whose segment has Flya other than 1 or 2.
                    If Not (Flya(i, m1) = 1) And Not (Flya(i, m1) = 2) Then
                        sFD(jj) = h
                        sFV(jj) = Va(i, m1)
                        sFE(jj) = 0.5 * RockM * Va(i, m1) ^ 2
                        jj = jj + 1
                    End If
                End If

            End If
        Next i


        ' These counts are what the statistics routines read to choose between the full and
        ' filtered arrays.
        DataNum = ii - 1
        FNs = jj - 1

        ' Counts are kept per check point for later use.
        AllData(tempNO) = DataNum
        FNsData(tempNO) = FNs

    End Sub

    ''' <summary>
    ''' 第2種機能 データの統計処理(pr2,h1)
    ''' </summary>
    Public Sub 跳躍量データ統計処理(ByVal tempNO As Integer, ByVal CP As Integer)
        ' Fills column 1 of MyDataA and MyDataB for check point tempNO. It uses sD with DataNum
        ' when Opt89 is set, else sFD with FNs. A CP of 0 allows the message box; any other value
        ' stays silent.
        Dim i, k As Integer
        Dim s1, s2 As Single
        Dim NSA3, NSA4, Nb1, Nb2 As Single
        ' This local QH hides the module array QH inside this routine. Here it holds the design
        ' value.
        Dim QH As Single
        ' HBN receives the rank of the design value, and tempFHS the sample size that the rank is
        ' divided by.
        Dim HBN As Integer
        Dim strNO As String
        Dim tempbn As Integer
        Dim tempFHS As Integer

        ' Flags are cleared first, so an early exit leaves neither distribution marked.
        FlagNormDist(1) = False
        FlagLogDist(1) = False

        ' Opt89 selects the full arrays, sD with DataNum. Otherwise the filtered sFD with FNs are
        ' used.
        If Opt89 = True Then
            ' Below 20 values, every cell of this column is blanked and nothing else is computed.
            If DataNum < 20 Then

                ' Only CP 0 shows the message. The blanking below runs either way.
                If CP = 0 Then
                    MsgBox("照査点NO" & tempNO & "のデータ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", MsgBoxStyle.OkOnly, "EvlatiaNet")
                End If

                ' Empty strings, rather than "-----", mark a column with too few values.
                For k = 1 To 14
                    MyDataA(k, 1, tempNO) = ""
                Next k

                For k = 1 To 9
                    MyDataB(k, 1, tempNO) = ""
                Next k

                Exit Sub

            End If


            ' D1max starts at 0 and D1min at 10000 before the scan.
            D1max = 0
            D1min = 10000

            For i = 1 To DataNum
                If sD(i) > D1max Then
                    D1max = sD(i)
                End If
                If sD(i) < D1min Then
                    D1min = sD(i)
                End If
            Next i
            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                s1 = s1 + sD(i)
            Next i
            ' The sums are Single, so the mean carries about seven significant digits.
            Ave1(1) = s1 / DataNum


            For i = 1 To DataNum
                s2 = s2 + (sD(i) - Ave1(1)) ^ 2
            Next i
            ' The divisor is n - qt: qt 1 gives the sample deviation, qt 0 the population one.
            Sigma1(1) = Math.Sqrt(s2 / (DataNum - qt))


            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                ' A zero depth makes its log negative infinity, and Ave2 and Sigma2 inherit it.
                s1 = s1 + Math.Log(sD(i))
            Next i
            ' Log-space mean and deviation feed the lognormal test and the lognormal design value.
            Ave2(1) = s1 / DataNum


            For i = 1 To DataNum
                s2 = s2 + (Math.Log(sD(i)) - Ave2(1)) ^ 2
            Next i
            Sigma2(1) = Math.Sqrt(s2 / (DataNum - qt))

            ' When the spread is nearly zero, skewness and kurtosis are not computed, because they
            ' divide by Sigma1. The table shows "-----", and the routine exits before the tests,
            ' design value and ε.
            If Sigma1(1) > 0.0001 Then
                s1 = 0
                For i = 1 To DataNum
                    ' Each value is standardised with Ave1 and Sigma1, then raised to the fourth
                    ' power for kurtosis.
                    s1 = s1 + ((sD(i) - Ave1(1)) / Sigma1(1)) ^ 4
                Next i
                ' Bias-adjusted excess kurtosis: n(n+1) / ((n-1)(n-2)(n-3)) * Σz^4 - 3(n-1)^2 /
                ' ((n-2)(n-3)). It is near 0 for normal data.
                NSA4 = s1 * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - ((3 * (DataNum - 1) ^ 2) / ((DataNum - 2) * (DataNum - 3)))
                s1 = 0
                For i = 1 To DataNum
                    s1 = s1 + ((sD(i) - Ave1(1)) / Sigma1(1)) ^ 3
                Next i
                ' Bias-adjusted skewness: n / ((n-1)(n-2)) * Σz^3, where z uses Sigma1 with the qt
                ' divisor.
                NSA3 = s1 * DataNum / ((DataNum - 1) * (DataNum - 2))
            Else
                ' Rows still filled here are the maximum, minimum, mean, σ and mean plus 1, 2 and
                ' 3σ. Rows 2–4, 6, 10 and 11 get "-----".
                MyDataA(1, 1, tempNO) = D1max.ToString("##0.000")
                MyDataA(2, 1, tempNO) = "-----"
                MyDataA(3, 1, tempNO) = "-----"
                MyDataA(4, 1, tempNO) = "-----"

                MyDataA(6, 1, tempNO) = "-----"
                MyDataA(7, 1, tempNO) = D1min.ToString("##0.000")
                MyDataA(8, 1, tempNO) = Ave1(1).ToString("##0.000")
                MyDataA(9, 1, tempNO) = Sigma1(1).ToString("##0.000")
                MyDataA(10, 1, tempNO) = "-----"
                MyDataA(11, 1, tempNO) = "-----"
                MyDataA(12, 1, tempNO) = (Ave1(1) + 1 * Sigma1(1)).ToString("##0.000")
                MyDataA(13, 1, tempNO) = (Ave1(1) + 2 * Sigma1(1)).ToString("##0.000")
                MyDataA(14, 1, tempNO) = (Ave1(1) + 3 * Sigma1(1)).ToString("##0.000")

                ' All nine result rows start as "---". Rows 5 and 8 of the tables are then set
                ' from the options below.
                For i = 1 To 9
                    MyDataB(i, 1, tempNO) = "---"
                Next i

                ' No fit is computed on this path, so row 5 and row 8 only state the distribution
                ' set by OptANL and Opt7.
                If OptANL = 1 Then

                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 1, tempNO) = "-----"
                        MyDataB(8, 1, tempNO) = "自動(正規性検定)"

                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 1, tempNO) = "正規分布"
                        MyDataB(8, 1, tempNO) = "正規分布"
                    Else
                        MyDataA(5, 1, tempNO) = "対数正規分布"
                        MyDataB(8, 1, tempNO) = "対数正規分布"
                    End If

                ElseIf OptANL = 2 Then
                    MyDataA(5, 1, tempNO) = "正規分布"
                    MyDataB(8, 1, tempNO) = "正規分布"

                ElseIf OptANL = 3 Then
                    MyDataA(5, 1, tempNO) = "対数正規分布"
                    MyDataB(8, 1, tempNO) = "対数正規分布"
                End If
                Exit Sub

            End If
            ' Tests run only in automatic mode with Opt7 = 0. Otherwise Nb1 and Nb2 stay 0 and are
            ' never shown.
            If OptANL = 1 And Opt7(1, tempNO) = 0 Then
                正規分布検定(sD, DataNum, Nb1, Ave1(1), Sigma1(1))
                対数正規分布検定(sD, DataNum, Nb2, Ave2(1), Sigma2(1))
            End If

        Else
            ' The filtered branch repeats every step above, on sFD with FNs.
            If FNs < 20 Then

                If CP = 0 Then
                    MsgBox("照査点NO" & tempNO & "のデータ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", MsgBoxStyle.OkOnly, "EvlatiaNet")
                End If
                For k = 1 To 14
                    MyDataA(k, 1, tempNO) = ""
                Next k

                For k = 1 To 9
                    MyDataB(k, 1, tempNO) = ""
                Next k

                Exit Sub

            End If

            ' Extremes of the filtered depths only.
            D1max = 0
            D1min = 10000

            For i = 1 To FNs
                If sFD(i) > D1max Then
                    D1max = sFD(i)
                End If
                If sFD(i) < D1min Then
                    D1min = sFD(i)
                End If
            Next i

            s1 = 0
            s2 = 0
            For i = 1 To FNs
                s1 = s1 + sFD(i)
            Next i
            Ave1(1) = s1 / FNs

            For i = 1 To FNs
                s2 = s2 + (sFD(i) - Ave1(1)) ^ 2
            Next i
            ' Same n - qt divisor, with FNs in place of DataNum.
            Sigma1(1) = Math.Sqrt(s2 / (FNs - qt))


            s1 = 0
            s2 = 0

            For i = 1 To FNs
                s1 = s1 + Math.Log(sFD(i))
            Next i
            Ave2(1) = s1 / FNs


            For i = 1 To FNs
                s2 = s2 + (Math.Log(sFD(i)) - Ave2(1)) ^ 2
            Next i
            Sigma2(1) = Math.Sqrt(s2 / (FNs - qt))

            ' A near-zero spread again skips the shape statistics, the tests and everything after
            ' them.
            If Sigma1(1) > 0.0001 Then

                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFD(i) - Ave1(1)) / Sigma1(1)) ^ 4
                Next i

                NSA4 = s1 * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - ((3 * (FNs - 1) ^ 2) / ((FNs - 2) * (FNs - 3)))

                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFD(i) - Ave1(1)) / Sigma1(1)) ^ 3
                Next i

                NSA3 = s1 * FNs / ((FNs - 1) * (FNs - 2))

            Else

                MyDataA(1, 1, tempNO) = D1max.ToString("##0.000")
                MyDataA(2, 1, tempNO) = "-----"
                MyDataA(3, 1, tempNO) = "-----"
                MyDataA(4, 1, tempNO) = "-----"
                MyDataA(6, 1, tempNO) = "-----"
                MyDataA(7, 1, tempNO) = D1min.ToString("##0.000")
                MyDataA(8, 1, tempNO) = Ave1(1).ToString("##0.000")
                MyDataA(9, 1, tempNO) = Sigma1(1).ToString("##0.000")
                MyDataA(10, 1, tempNO) = "-----"
                MyDataA(11, 1, tempNO) = "-----"
                MyDataA(12, 1, tempNO) = (Ave1(1) + 1 * Sigma1(1)).ToString("##0.000")
                MyDataA(13, 1, tempNO) = (Ave1(1) + 2 * Sigma1(1)).ToString("##0.000")
                MyDataA(14, 1, tempNO) = (Ave1(1) + 3 * Sigma1(1)).ToString("##0.000")


                For i = 1 To 9
                    MyDataB(i, 1, tempNO) = "---"
                Next i


                If OptANL = 1 Then

                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 1, tempNO) = "-----"
                        MyDataB(8, 1, tempNO) = "自動(正規性検定)"

                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 1, tempNO) = "正規分布"
                        MyDataB(8, 1, tempNO) = "正規分布"

                    Else
                        MyDataA(5, 1, tempNO) = "対数正規分布"
                        MyDataB(8, 1, tempNO) = "対数正規分布"

                    End If

                ElseIf OptANL = 2 Then
                    MyDataA(5, 1, tempNO) = "正規分布"
                    MyDataB(8, 1, tempNO) = "正規分布"

                ElseIf OptANL = 3 Then
                    MyDataA(5, 1, tempNO) = "対数正規分布"
                    MyDataB(8, 1, tempNO) = "対数正規分布"

                End If
                Exit Sub
            End If


            If OptANL = 1 And Opt7(1, tempNO) = 0 Then
                正規分布検定(sFD, FNs, Nb1, Ave1(1), Sigma1(1))
                対数正規分布検定(sFD, FNs, Nb2, Ave2(1), Sigma2(1))
            End If

        End If

        ' These common rows are reached only when Sigma1(1) exceeded 0.0001 in whichever branch
        ' ran.
        MyDataA(1, 1, tempNO) = D1max.ToString("##0.000")
        MyDataA(7, 1, tempNO) = D1min.ToString("##0.000")
        MyDataA(8, 1, tempNO) = Ave1(1).ToString("##0.000")
        MyDataA(9, 1, tempNO) = Sigma1(1).ToString("##0.000")
        MyDataA(10, 1, tempNO) = NSA4.ToString("##0.000")
        MyDataA(11, 1, tempNO) = NSA3.ToString("##0.000")
        MyDataA(12, 1, tempNO) = (Ave1(1) + 1 * Sigma1(1)).ToString("##0.000")
        MyDataA(13, 1, tempNO) = (Ave1(1) + 2 * Sigma1(1)).ToString("##0.000")
        MyDataA(14, 1, tempNO) = (Ave1(1) + 3 * Sigma1(1)).ToString("##0.000")

        '偏り
        Dim WBB As Single
        ' WBB and WNX are display values: distances from the mean in units of Sigma1.
        Dim WNX As Single
        ' The maximum value is expressed as a multiple of Sigma1 above the mean.
        WBB = (D1max - Ave1(1)) / Sigma1(1)
        WBB = Math.Round(Math.Abs(WBB), 2)
        ' WBB is already an absolute value, so Sign(WBB) + 1 is 1 or 2 and the outer Sign is
        ' always 1. Chr(43) then writes "+". Example: 1.234 becomes "(X~+1.23σ)".
        MyDataA(2, 1, tempNO) = "(X~" & Chr(45 - 2 * Math.Sign(Math.Sign(WBB) + 1)) & WBB.ToString("##0.00") & "σ)"

        ' OptANL 1 defers to Opt7 for this column. OptANL 2 and 3 force one distribution.
        If OptANL = 1 Then  '選択肢"自動"　の場合

            If Opt7(1, tempNO) = 0 Then

                ' The label follows OptDA, the same switch that chose the statistic inside the
                ' test routines.
                If OptDA = True Then
                    strNO = "K2"
                Else
                    strNO = "A2"
                End If
                ' Row 1 shows the normal statistic and row 4 the lognormal one.
                MyDataB(1, 1, tempNO) = strNO & "=" & Nb1.ToString("##0.000")
                MyDataB(4, 1, tempNO) = strNO & "=" & Nb2.ToString("##0.000")

                ' Lower statistics fit better. A value equal to sngDV counts as NG.
                If Nb1 >= sngDV Then
                    MyDataB(2, 1, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(3, 1, tempNO) = "NG"
                Else
                    MyDataB(2, 1, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(3, 1, tempNO) = "OK"
                End If
                If Nb2 >= sngDV Then
                    MyDataB(5, 1, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(6, 1, tempNO) = "NG"
                Else
                    MyDataB(5, 1, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(6, 1, tempNO) = "OK"
                End If

                '適合する分布を採用する。規格化されらデータが共に判定値を超えた場合、分布型を判定する。
                If Nb1 >= sngDV And Nb2 >= sngDV Then
                    MyDataB(7, 1, tempNO) = "適合分布なし"
                    ' Nb2 >= Nb1 means the normal statistic is no larger, so the normal fit is
                    ' used. A tie also picks normal.
                    If Nb2 >= Nb1 Then
                        tempbn = 11
                        FlagNormDist(1) = True

                        QH = Ave1(1) + ProbX * Sigma1(1)

                        MyDataA(3, 1, tempNO) = (Ave1(1) + ProbX * Sigma1(1)).ToString("##0.000")

                        MyDataA(4, 1, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "･σ)"
                        MyDataA(5, 1, tempNO) = "正規分布"

                        MyDataB(8, 1, tempNO) = "正規分布"

                    Else
                        tempbn = 12
                        FlagLogDist(1) = True

                        QH = Ave2(1) + ProbX * Sigma2(1)
                        QH = Math.Exp(QH)
                        ' A lognormal design value is also shown in normal-σ units. Example: Ave1
                        ' 2, Sigma1 0.5, QH 3.1 gives 2.20.
                        WNX = (QH - Ave1(1)) / Sigma1(1)
                        WNX = Math.Round(Math.Abs(WNX), 2)

                        MyDataA(3, 1, tempNO) = QH.ToString("##0.000")
                        MyDataA(4, 1, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"
                        MyDataA(5, 1, tempNO) = "対数正規分布"
                        MyDataB(8, 1, tempNO) = "対数正規分布"
                    End If
                ElseIf Nb1 >= sngDV And Nb2 < sngDV Then

                    ' Only the lognormal test passes, so only FlagLogDist is set.
                    FlagLogDist(1) = True
                    tempbn = 2


                    MyDataA(5, 1, tempNO) = "対数正規分布"
                    MyDataB(7, 1, tempNO) = "対数正規分布"
                    MyDataB(8, 1, tempNO) = "対数正規分布"

                    QH = Ave2(1) + ProbX * Sigma2(1)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(1)) / Sigma1(1)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 1, tempNO) = QH.ToString("##0.000")

                    MyDataA(4, 1, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 >= sngDV Then
                    ' Only the normal test passes, so only FlagNormDist is set.
                    FlagNormDist(1) = True
                    tempbn = 1
                    MyDataA(5, 1, tempNO) = "正規分布"
                    MyDataB(7, 1, tempNO) = "正規分布"
                    MyDataB(8, 1, tempNO) = "正規分布"

                    QH = Ave1(1) + ProbX * Sigma1(1)

                    MyDataA(3, 1, tempNO) = (Ave1(1) + ProbX * Sigma1(1)).ToString("##0.000")
                    MyDataA(4, 1, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "･σ)"
                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 < Nb1 Then

                    ' Both tests pass and the lognormal statistic is smaller, so both flags are
                    ' set and lognormal is recommended.
                    FlagNormDist(1) = True
                    FlagLogDist(1) = True
                    tempbn = 2

                    MyDataA(5, 1, tempNO) = "対数正規分布"
                    MyDataB(7, 1, tempNO) = "対数正規分布推奨"
                    MyDataB(8, 1, tempNO) = "対数正規分布"

                    QH = Ave2(1) + ProbX * Sigma2(1)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(1)) / Sigma1(1)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 1, tempNO) = QH.ToString("##0.000")

                    MyDataA(4, 1, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 >= Nb1 Then
                    ' Both tests pass and the normal statistic is no larger, so both flags are set
                    ' and normal is recommended.
                    FlagNormDist(1) = True
                    FlagLogDist(1) = True
                    tempbn = 1
                    MyDataA(5, 1, tempNO) = "正規分布"
                    MyDataB(7, 1, tempNO) = "正規分布推奨"
                    MyDataB(8, 1, tempNO) = "正規分布"

                    QH = Ave1(1) + ProbX * Sigma1(1)

                    MyDataA(3, 1, tempNO) = (Ave1(1) + ProbX * Sigma1(1)).ToString("##0.000")
                    MyDataA(4, 1, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

                End If

            ElseIf Opt7(1, tempNO) = 1 Then '選択肢"正規分布"を適用

                ' Opt7 1 forces the normal fit. The test rows show "---" because no test ran.
                MyDataA(5, 1, tempNO) = "正規分布"

                MyDataB(8, 1, tempNO) = "正規分布"

                MyDataB(1, 1, tempNO) = "---"
                MyDataB(2, 1, tempNO) = "---"
                MyDataB(3, 1, tempNO) = "---"
                MyDataB(4, 1, tempNO) = "---"
                MyDataB(5, 1, tempNO) = "---"
                MyDataB(6, 1, tempNO) = "---"
                MyDataB(7, 1, tempNO) = "---"
                FlagNormDist(1) = True
                tempbn = 1

                QH = Ave1(1) + ProbX * Sigma1(1)
                MyDataA(3, 1, tempNO) = (Ave1(1) + ProbX * Sigma1(1)).ToString("##0.000")


                MyDataA(4, 1, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

            Else '選択肢"対数正規分布"を適用

                ' Any Opt7 value other than 0 or 1 forces the lognormal fit.
                MyDataA(5, 1, tempNO) = "対数正規分布"
                MyDataB(8, 1, tempNO) = "対数正規分布"
                MyDataB(1, 1, tempNO) = "---"
                MyDataB(2, 1, tempNO) = "---"
                MyDataB(3, 1, tempNO) = "---"
                MyDataB(4, 1, tempNO) = "---"
                MyDataB(5, 1, tempNO) = "---"
                MyDataB(6, 1, tempNO) = "---"
                MyDataB(7, 1, tempNO) = "---"
                FlagLogDist(1) = True
                tempbn = 2

                QH = Ave2(1) + ProbX * Sigma2(1)
                QH = Math.Exp(QH)
                WNX = (QH - Ave1(1)) / Sigma1(1)
                WNX = Math.Round(Math.Abs(WNX), 2)

                MyDataA(3, 1, tempNO) = QH.ToString("##0.000")
                MyDataA(4, 1, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

            End If

        ElseIf OptANL = 2 Then 'オプション"正規分布採用"を選択した時

            ' OptANL 2 forces the normal fit for this column, whatever Opt7 holds.
            MyDataA(5, 1, tempNO) = "正規分布"
            MyDataB(8, 1, tempNO) = "正規分布"
            MyDataB(1, 1, tempNO) = "---"
            MyDataB(2, 1, tempNO) = "---"
            MyDataB(3, 1, tempNO) = "---"
            MyDataB(4, 1, tempNO) = "---"
            MyDataB(5, 1, tempNO) = "---"
            MyDataB(6, 1, tempNO) = "---"
            MyDataB(7, 1, tempNO) = "---"
            FlagNormDist(1) = True
            tempbn = 1

            QH = Ave1(1) + ProbX * Sigma1(1)
            MyDataA(3, 1, tempNO) = (Ave1(1) + ProbX * Sigma1(1)).ToString("##0.000")

            MyDataA(4, 1, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

        ElseIf OptANL = 3 Then 'オプション"対数正規分布採用"を選択した時

            ' OptANL 3 forces the lognormal fit for this column.
            MyDataA(5, 1, tempNO) = "対数正規分布"
            MyDataB(8, 1, tempNO) = "対数正規分布"
            MyDataB(1, 1, tempNO) = "---"
            MyDataB(2, 1, tempNO) = "---"
            MyDataB(3, 1, tempNO) = "---"
            MyDataB(4, 1, tempNO) = "---"
            MyDataB(5, 1, tempNO) = "---"
            MyDataB(6, 1, tempNO) = "---"
            MyDataB(7, 1, tempNO) = "---"
            FlagLogDist(1) = True
            tempbn = 2

            QH = Ave2(1) + ProbX * Sigma2(1)
            QH = Math.Exp(QH)
            WNX = (QH - Ave1(1)) / Sigma1(1)
            WNX = Math.Round(Math.Abs(WNX), 2)

            MyDataA(3, 1, tempNO) = QH.ToString("##0.000")
            MyDataA(4, 1, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

        End If


        '全部調べるバージョン
        If Opt89 = True Then
            昇順データ順位を求める(sD, DataNum, QH, HBN)
            ' The rank is taken in the same array the statistics came from, and tempFHS is its
            ' size. If OptANL was not 1, 2 or 3, QH is still 0 and the rank counts values at or
            ' below 0.
            tempFHS = DataNum

        Else
            昇順データ順位を求める(sFD, FNs, QH, HBN)
            tempFHS = FNs

        End If

        ' ε is the percentage of values at or below the design value. Example: 19 of 20 gives
        ' "ε=95.0%".
        MyDataA(6, 1, tempNO) = "ε=" & (HBN * 100L / tempFHS).ToString("##0.0") & "%"
        ' Row 9 shows the fraction behind row 6 before scaling. Example: 7 of 30 gives "(7/30)"
        ' here and "ε=23.3%" in row 6.
        MyDataB(9, 1, tempNO) = "(" & CStr(HBN) & "/" & CStr(tempFHS) & ")"

    End Sub

    ''' <summary>
    ''' Same steps as 跳躍量データ統計処理 for column 2, using sV or sFV. There is no CP parameter, so a short
    ''' data set is blanked without a message.
    ''' </summary>
    Public Sub 線速度データ統計処理(ByVal tempNO As Integer)
        Dim i, k As Integer
        Dim s1, s2 As Single
        Dim NSA3, NSA4, Nb1, Nb2 As Single
        Dim QH As Single
        Dim HBN As Integer
        Dim strNO As String
        Dim tempbn As Integer
        Dim tempFHS As Integer

        ' Column 2's flags are cleared first, so an early exit leaves neither set.
        FlagNormDist(2) = False
        FlagLogDist(2) = False

        If Opt89 = True Then
            ' Below 20 speeds the column is blanked, and no message is shown.
            If DataNum < 20 Then

                For k = 1 To 14
                    MyDataA(k, 2, tempNO) = ""
                Next k

                For k = 1 To 9
                    MyDataB(k, 2, tempNO) = ""
                Next k

                Exit Sub

            End If

            ' Extremes of the speeds used by this column.
            V1max = 0
            V1min = 10000
            For i = 1 To DataNum
                If sV(i) > V1max Then
                    V1max = sV(i)
                End If
                If sV(i) < V1min Then
                    V1min = sV(i)
                End If
            Next i
            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                s1 = s1 + sV(i)
            Next i
            Ave1(2) = s1 / DataNum


            For i = 1 To DataNum
                s2 = s2 + (sV(i) - Ave1(2)) ^ 2
            Next i
            ' Speed deviation with the shared n - qt divisor.
            Sigma1(2) = Math.Sqrt(s2 / (DataNum - qt))


            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                ' A zero speed makes its log negative infinity, which then reaches Ave2(2) and
                ' Sigma2(2).
                s1 = s1 + Math.Log(sV(i))
            Next i
            Ave2(2) = s1 / DataNum
            For i = 1 To DataNum
                s2 = s2 + (Math.Log(sV(i)) - Ave2(2)) ^ 2
            Next i
            Sigma2(2) = Math.Sqrt(s2 / (DataNum - qt))

            ' A near-zero spread skips skewness and kurtosis, which divide by Sigma1(2).
            If Sigma1(2) > 0.0001 Then
                s1 = 0
                For i = 1 To DataNum
                    s1 = s1 + ((sV(i) - Ave1(2)) / Sigma1(2)) ^ 4
                Next i
                NSA4 = s1 * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - ((3 * (DataNum - 1) ^ 2) / ((DataNum - 2) * (DataNum - 3)))
                s1 = 0
                For i = 1 To DataNum
                    s1 = s1 + ((sV(i) - Ave1(2)) / Sigma1(2)) ^ 3
                Next i
                NSA3 = s1 * DataNum / ((DataNum - 1) * (DataNum - 2))
            Else
                ' Same fallback rows as in the depth column.
                MyDataA(1, 2, tempNO) = V1max.ToString("##0.000")
                MyDataA(2, 2, tempNO) = "-----"
                MyDataA(3, 2, tempNO) = "-----"
                MyDataA(4, 2, tempNO) = "-----"

                MyDataA(6, 2, tempNO) = "-----"
                MyDataA(7, 2, tempNO) = V1min.ToString("##0.000")
                MyDataA(8, 2, tempNO) = Ave1(2).ToString("##0.000")
                MyDataA(9, 2, tempNO) = Sigma1(2).ToString("##0.000")
                MyDataA(10, 2, tempNO) = "-----"
                MyDataA(11, 2, tempNO) = "-----"
                MyDataA(12, 2, tempNO) = (Ave1(2) + 1 * Sigma1(2)).ToString("##0.000")
                MyDataA(13, 2, tempNO) = (Ave1(2) + 2 * Sigma1(2)).ToString("##0.000")
                MyDataA(14, 2, tempNO) = (Ave1(2) + 3 * Sigma1(2)).ToString("##0.000")

                For i = 1 To 9
                    MyDataB(i, 2, tempNO) = "---"
                Next i

                If OptANL = 1 Then

                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 2, tempNO) = "-----"
                        MyDataB(8, 2, tempNO) = "自動(正規性検定)"

                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 2, tempNO) = "正規分布"
                        MyDataB(8, 2, tempNO) = "正規分布"

                    Else
                        MyDataA(5, 2, tempNO) = "対数正規分布"
                        MyDataB(8, 2, tempNO) = "対数正規分布"

                    End If

                ElseIf OptANL = 2 Then
                    MyDataA(5, 2, tempNO) = "正規分布"
                    MyDataB(8, 2, tempNO) = "正規分布"

                ElseIf OptANL = 3 Then
                    MyDataA(5, 2, tempNO) = "対数正規分布"
                    MyDataB(8, 2, tempNO) = "対数正規分布"
                End If


                Exit Sub
            End If

            ' Tests run only when OptANL is 1 and Opt7(2, tempNO) is 0.
            If OptANL = 1 And Opt7(2, tempNO) = 0 Then
                正規分布検定(sV, DataNum, Nb1, Ave1(2), Sigma1(2))
                対数正規分布検定(sV, DataNum, Nb2, Ave2(2), Sigma2(2))
            End If

        Else
            ' The filtered branch works on sFV with FNs.
            If FNs < 20 Then

                For k = 1 To 14
                    MyDataA(k, 2, tempNO) = ""
                Next k
                For k = 1 To 9
                    MyDataB(k, 2, tempNO) = ""
                Next k
                Exit Sub
            End If

            V1max = 0
            V1min = 10000
            For i = 1 To FNs
                If sFV(i) > V1max Then
                    V1max = sFV(i)
                End If
                If sFV(i) < V1min Then
                    V1min = sFV(i)
                End If
            Next i
            s1 = 0
            s2 = 0
            For i = 1 To FNs
                s1 = s1 + sFV(i)
            Next i
            Ave1(2) = s1 / FNs

            For i = 1 To FNs
                s2 = s2 + (sFV(i) - Ave1(2)) ^ 2
            Next i
            Sigma1(2) = Math.Sqrt(s2 / (FNs - qt))

            s1 = 0
            s2 = 0
            For i = 1 To FNs
                s1 = s1 + Math.Log(sFV(i))
            Next i
            Ave2(2) = s1 / FNs
            For i = 1 To FNs
                s2 = s2 + (Math.Log(sFV(i)) - Ave2(2)) ^ 2
            Next i
            Sigma2(2) = Math.Sqrt(s2 / (FNs - qt))

            ' Same 0.0001 threshold for the filtered speeds.
            If Sigma1(2) > 0.0001 Then
                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFV(i) - Ave1(2)) / Sigma1(2)) ^ 4
                Next i
                NSA4 = s1 * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - ((3 * (FNs - 1) ^ 2) / ((FNs - 2) * (FNs - 3)))
                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFV(i) - Ave1(2)) / Sigma1(2)) ^ 3
                Next i
                NSA3 = s1 * FNs / ((FNs - 1) * (FNs - 2))
            Else
                MyDataA(1, 2, tempNO) = V1max.ToString("##0.000")
                MyDataA(2, 2, tempNO) = "-----"
                MyDataA(3, 2, tempNO) = "-----"
                MyDataA(4, 2, tempNO) = "-----"

                MyDataA(6, 2, tempNO) = "-----"
                MyDataA(7, 2, tempNO) = V1min.ToString("##0.000")
                MyDataA(8, 2, tempNO) = Ave1(2).ToString("##0.000")
                MyDataA(9, 2, tempNO) = Sigma1(2).ToString("##0.000")
                MyDataA(10, 2, tempNO) = "-----"
                MyDataA(11, 2, tempNO) = "-----"
                MyDataA(12, 2, tempNO) = (Ave1(2) + 1 * Sigma1(2)).ToString("##0.000")
                MyDataA(13, 2, tempNO) = (Ave1(2) + 2 * Sigma1(2)).ToString("##0.000")
                MyDataA(14, 2, tempNO) = (Ave1(2) + 3 * Sigma1(2)).ToString("##0.000")


                For i = 1 To 9
                    MyDataB(i, 2, tempNO) = "---"
                Next i

                If OptANL = 1 Then

                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 2, tempNO) = "-----"
                        MyDataB(8, 2, tempNO) = "自動(正規性検定)"
                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 2, tempNO) = "正規分布"
                        MyDataB(8, 2, tempNO) = "正規分布"
                    Else
                        MyDataA(5, 2, tempNO) = "対数正規分布"
                        MyDataB(8, 2, tempNO) = "対数正規分布"
                    End If
                ElseIf OptANL = 2 Then
                    MyDataA(5, 2, tempNO) = "正規分布"
                    MyDataB(8, 2, tempNO) = "正規分布"
                ElseIf OptANL = 3 Then
                    MyDataA(5, 2, tempNO) = "対数正規分布"
                    MyDataB(8, 2, tempNO) = "対数正規分布"
                End If


                Exit Sub
            End If


            If OptANL = 1 And Opt7(2, tempNO) = 0 Then
                正規分布検定(sFV, FNs, Nb1, Ave1(2), Sigma1(2))
                対数正規分布検定(sFV, FNs, Nb2, Ave2(2), Sigma2(2))
            End If

        End If

        ' Common speed rows, reached only after a spread above the threshold.
        MyDataA(1, 2, tempNO) = V1max.ToString("##0.000")
        MyDataA(7, 2, tempNO) = V1min.ToString("##0.000")
        MyDataA(8, 2, tempNO) = Ave1(2).ToString("##0.000")
        MyDataA(9, 2, tempNO) = Sigma1(2).ToString("##0.000")
        MyDataA(10, 2, tempNO) = NSA4.ToString("##0.000")
        MyDataA(11, 2, tempNO) = NSA3.ToString("##0.000")
        MyDataA(12, 2, tempNO) = (Ave1(2) + 1 * Sigma1(2)).ToString("##0.000")
        MyDataA(13, 2, tempNO) = (Ave1(2) + 2 * Sigma1(2)).ToString("##0.000")
        MyDataA(14, 2, tempNO) = (Ave1(2) + 3 * Sigma1(2)).ToString("##0.000")

        '偏り
        Dim WBB As Single
        Dim WNX As Single
        ' Maximum speed in σ units above the mean. The sign character is always "+", as in the
        ' depth column.
        WBB = (V1max - Ave1(2)) / Sigma1(2)
        WBB = Math.Round(Math.Abs(WBB), 2)
        MyDataA(2, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WBB) + 1))) & WBB.ToString("##0.00") & "σ)"

        ' In automatic mode, this part reads Opt7(2, tempNO), the speed column's own choice.
        If OptANL = 1 Then  '選択肢"自動"　の場合
            If Opt7(2, tempNO) = 0 Then
                If OptDA = True Then
                    strNO = "K2"
                Else
                    strNO = "A2"
                End If
                MyDataB(1, 2, tempNO) = strNO & "=" & Nb1.ToString("##0.000")
                MyDataB(4, 2, tempNO) = strNO & "=" & Nb2.ToString("##0.000")

                ' A statistic equal to sngDV counts as NG, as in the depth column.
                If Nb1 >= sngDV Then
                    MyDataB(2, 2, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(3, 2, tempNO) = "NG"
                Else
                    MyDataB(2, 2, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(3, 2, tempNO) = "OK"
                End If
                If Nb2 >= sngDV Then
                    MyDataB(5, 2, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(6, 2, tempNO) = "NG"
                Else
                    MyDataB(5, 2, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(6, 2, tempNO) = "OK"
                End If

                '適合する分布を採用する。規格化されらデータが共に判定値を超えた場合、分布型を判定する。
                If Nb1 >= sngDV And Nb2 >= sngDV Then
                    MyDataB(7, 2, tempNO) = "適合分布なし"
                    ' A tie between Nb1 and Nb2 picks the normal fit.
                    If Nb2 >= Nb1 Then
                        tempbn = 11
                        FlagNormDist(2) = True

                        QH = Ave1(2) + ProbX * Sigma1(2)

                        MyDataA(3, 2, tempNO) = (Ave1(2) + ProbX * Sigma1(2)).ToString("##0.000")

                        MyDataA(4, 2, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "･σ)"
                        MyDataA(5, 2, tempNO) = "正規分布"
                        MyDataB(8, 2, tempNO) = "正規分布"
                    Else
                        tempbn = 12
                        FlagLogDist(2) = True
                        QH = Ave2(2) + ProbX * Sigma2(2)
                        QH = Math.Exp(QH)
                        WNX = (QH - Ave1(2)) / Sigma1(2)
                        WNX = Math.Round(Math.Abs(WNX), 2)

                        MyDataA(3, 2, tempNO) = QH.ToString("##0.000")
                        MyDataA(4, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"
                        MyDataA(5, 2, tempNO) = "対数正規分布"
                        MyDataB(8, 2, tempNO) = "対数正規分布"
                    End If
                ElseIf Nb1 >= sngDV And Nb2 < sngDV Then

                    ' Only the lognormal test passes, so only FlagLogDist(2) is set.
                    FlagLogDist(2) = True
                    tempbn = 2

                    MyDataA(5, 2, tempNO) = "対数正規分布"
                    MyDataB(7, 2, tempNO) = "対数正規分布"
                    MyDataB(8, 2, tempNO) = "対数正規分布"
                    QH = Ave2(2) + ProbX * Sigma2(2)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(2)) / Sigma1(2)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 2, tempNO) = QH.ToString("##0.000")

                    MyDataA(4, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 >= sngDV Then
                    ' Only the normal test passes, so only FlagNormDist(2) is set.
                    FlagNormDist(2) = True
                    tempbn = 1
                    MyDataA(5, 2, tempNO) = "正規分布"
                    MyDataB(7, 2, tempNO) = "正規分布"
                    MyDataB(8, 2, tempNO) = "正規分布"

                    QH = Ave1(2) + ProbX * Sigma1(2)

                    MyDataA(3, 2, tempNO) = (Ave1(2) + ProbX * Sigma1(2)).ToString("##0.000")
                    MyDataA(4, 2, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"
                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 < Nb1 Then

                    ' Both tests pass and the lognormal statistic is smaller, so lognormal is
                    ' recommended.
                    FlagNormDist(2) = True
                    FlagLogDist(2) = True
                    tempbn = 2
                    MyDataA(5, 2, tempNO) = "対数正規分布"

                    MyDataB(7, 2, tempNO) = "対数正規分布推奨"
                    MyDataB(8, 2, tempNO) = "対数正規分布"

                    QH = Ave2(2) + ProbX * Sigma2(2)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(2)) / Sigma1(2)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 2, tempNO) = QH.ToString("##0.000")


                    MyDataA(4, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 >= Nb1 Then
                    ' Both tests pass and the normal statistic is no larger, so normal is
                    ' recommended.
                    FlagNormDist(2) = True
                    FlagLogDist(2) = True
                    tempbn = 1
                    MyDataA(5, 2, tempNO) = "正規分布"

                    MyDataB(7, 2, tempNO) = "正規分布推奨"
                    MyDataB(8, 2, tempNO) = "正規分布"

                    QH = Ave1(2) + ProbX * Sigma1(2)
                    MyDataA(3, 2, tempNO) = (Ave1(2) + ProbX * Sigma1(2)).ToString("##0.000")
                    MyDataA(4, 2, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

                End If

            ElseIf Opt7(2, tempNO) = 1 Then '選択肢"正規分布"を適用

                ' Opt7 1 forces the normal speed fit. No test ran, so the test rows show "---".
                MyDataA(5, 2, tempNO) = "正規分布"
                MyDataB(8, 2, tempNO) = "正規分布"
                MyDataB(1, 2, tempNO) = "---"
                MyDataB(2, 2, tempNO) = "---"
                MyDataB(3, 2, tempNO) = "---"
                MyDataB(4, 2, tempNO) = "---"
                MyDataB(5, 2, tempNO) = "---"
                MyDataB(6, 2, tempNO) = "---"
                MyDataB(7, 2, tempNO) = "---"
                FlagNormDist(2) = True
                tempbn = 1
                QH = Ave1(2) + ProbX * Sigma1(2)

                MyDataA(3, 2, tempNO) = (Ave1(2) + ProbX * Sigma1(2)).ToString("##0.000")
                MyDataA(4, 2, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"
            Else '選択肢"対数正規分布"を適用

                ' Any other Opt7 value forces the lognormal speed fit.
                MyDataA(5, 2, tempNO) = "対数正規分布"
                MyDataB(8, 2, tempNO) = "対数正規分布"
                MyDataB(1, 2, tempNO) = "---"
                MyDataB(2, 2, tempNO) = "---"
                MyDataB(3, 2, tempNO) = "---"
                MyDataB(4, 2, tempNO) = "---"
                MyDataB(5, 2, tempNO) = "---"
                MyDataB(6, 2, tempNO) = "---"
                MyDataB(7, 2, tempNO) = "---"
                FlagLogDist(2) = True
                tempbn = 2
                QH = Ave2(2) + ProbX * Sigma2(2)
                QH = Math.Exp(QH)
                WNX = (QH - Ave1(2)) / Sigma1(2)
                WNX = Math.Round(Math.Abs(WNX), 2)

                MyDataA(3, 2, tempNO) = QH.ToString("##0.000")
                MyDataA(4, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

            End If

        ElseIf OptANL = 2 Then 'オプション"正規分布採用"を選択した時

            ' OptANL 2 forces the normal fit, whatever Opt7 holds.
            MyDataA(5, 2, tempNO) = "正規分布"
            MyDataB(8, 2, tempNO) = "正規分布"
            MyDataB(1, 2, tempNO) = "---"
            MyDataB(2, 2, tempNO) = "---"
            MyDataB(3, 2, tempNO) = "---"
            MyDataB(4, 2, tempNO) = "---"
            MyDataB(5, 2, tempNO) = "---"
            MyDataB(6, 2, tempNO) = "---"
            MyDataB(7, 2, tempNO) = "---"
            FlagNormDist(2) = True
            tempbn = 1
            QH = Ave1(2) + ProbX * Sigma1(2)
            MyDataA(3, 2, tempNO) = (Ave1(2) + ProbX * Sigma1(2)).ToString("##0.000")

            MyDataA(4, 2, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

        ElseIf OptANL = 3 Then 'オプション"対数正規分布採用"を選択した時

            ' OptANL 3 forces the lognormal fit.
            MyDataA(5, 2, tempNO) = "対数正規分布"
            MyDataB(8, 2, tempNO) = "対数正規分布"
            MyDataB(1, 2, tempNO) = "---"
            MyDataB(2, 2, tempNO) = "---"
            MyDataB(3, 2, tempNO) = "---"
            MyDataB(4, 2, tempNO) = "---"
            MyDataB(5, 2, tempNO) = "---"
            MyDataB(6, 2, tempNO) = "---"
            MyDataB(7, 2, tempNO) = "---"
            FlagLogDist(2) = True
            tempbn = 2
            QH = Ave2(2) + ProbX * Sigma2(2)

            QH = Math.Exp(QH)
            WNX = (QH - Ave1(2)) / Sigma1(2)
            WNX = Math.Round(Math.Abs(WNX), 2)
            MyDataA(3, 2, tempNO) = QH.ToString("##0.000")
            MyDataA(4, 2, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"
        End If

        If Opt89 = True Then
            昇順データ順位を求める(sV, DataNum, QH, HBN)
            ' The rank uses the same speed array and size as the statistics.
            tempFHS = DataNum
        Else
            昇順データ順位を求める(sFV, FNs, QH, HBN)
            tempFHS = FNs
        End If

        ' Percentage of speeds at or below the design value, with the raw fraction in row 9.
        MyDataA(6, 2, tempNO) = "ε=" & Format(HBN * 100L / tempFHS, "##0.0") & "%"
        ' Row 9 holds the raw fraction behind the ε percentage in row 6.
        MyDataB(9, 2, tempNO) = "(" & CStr(HBN) & "/" & CStr(tempFHS) & ")"
    End Sub

    ''' <summary>
    ''' Same steps as 跳躍量データ統計処理 for column 3, using sE or sFE. Short data is blanked without a
    ''' message.
    ''' </summary>
    Public Sub エネルギーデータ統計処理(ByVal tempNO As Integer)
        Dim i, k As Integer
        Dim s1, s2 As Single
        Dim NSA3, NSA4, Nb1, Nb2 As Single
        Dim QH As Single
        Dim HBN As Integer
        Dim strNO As String
        Dim tempbn As Integer
        Dim tempFHS As Integer

        ' Column 3's flags are cleared first, so an early exit leaves neither set.
        FlagNormDist(3) = False
        FlagLogDist(3) = False
        If Opt89 = True Then
            ' Below 20 energies the column is blanked, and no message is shown.
            If DataNum < 20 Then

                For k = 1 To 14
                    MyDataA(k, 3, tempNO) = ""
                Next k

                For k = 1 To 9
                    MyDataB(k, 3, tempNO) = ""
                Next k

                Exit Sub

            End If


            ' Extremes of the energies used by this column.
            E1max = 0
            E1min = 10000
            For i = 1 To DataNum
                If sE(i) > E1max Then
                    E1max = sE(i)
                End If
                If sE(i) < E1min Then
                    E1min = sE(i)
                End If
            Next i
            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                s1 = s1 + sE(i)
            Next i
            Ave1(3) = s1 / DataNum


            For i = 1 To DataNum
                s2 = s2 + (sE(i) - Ave1(3)) ^ 2
            Next i
            ' Energy deviation with the shared n - qt divisor.
            Sigma1(3) = Math.Sqrt(s2 / (DataNum - qt))

            s1 = 0
            s2 = 0
            For i = 1 To DataNum
                ' A rock with zero speed has zero energy, so its log is negative infinity and the
                ' lognormal parameters inherit it.
                s1 = s1 + Math.Log(sE(i))
            Next i
            Ave2(3) = s1 / DataNum
            For i = 1 To DataNum
                s2 = s2 + (Math.Log(sE(i)) - Ave2(3)) ^ 2
            Next i
            Sigma2(3) = Math.Sqrt(s2 / (DataNum - qt))

            ' A near-zero spread skips skewness and kurtosis, which divide by Sigma1(3).
            If Sigma1(3) > 0.0001 Then
                s1 = 0
                For i = 1 To DataNum
                    s1 = s1 + ((sE(i) - Ave1(3)) / Sigma1(3)) ^ 4
                Next i
                NSA4 = s1 * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - ((3 * (DataNum - 1) ^ 2) / ((DataNum - 2) * (DataNum - 3)))
                s1 = 0
                For i = 1 To DataNum
                    s1 = s1 + ((sE(i) - Ave1(3)) / Sigma1(3)) ^ 3
                Next i
                NSA3 = s1 * DataNum / ((DataNum - 1) * (DataNum - 2))
            Else
                ' Same fallback rows as in the depth column.
                MyDataA(1, 3, tempNO) = E1max.ToString("##0.000")
                MyDataA(2, 3, tempNO) = "-----"
                MyDataA(3, 3, tempNO) = "-----"
                MyDataA(4, 3, tempNO) = "-----"

                MyDataA(6, 3, tempNO) = "-----"
                MyDataA(7, 3, tempNO) = E1min.ToString("##0.000")
                MyDataA(8, 3, tempNO) = Ave1(3).ToString("##0.000")
                MyDataA(9, 3, tempNO) = Sigma1(3).ToString("##0.000")
                MyDataA(10, 3, tempNO) = "-----"
                MyDataA(11, 3, tempNO) = "-----"
                MyDataA(12, 3, tempNO) = (Ave1(3) + 1 * Sigma1(3)).ToString("##0.000")
                MyDataA(13, 3, tempNO) = (Ave1(3) + 2 * Sigma1(3)).ToString("##0.000")
                MyDataA(14, 3, tempNO) = (Ave1(3) + 3 * Sigma1(3)).ToString("##0.000")

                For i = 1 To 9
                    MyDataB(i, 3, tempNO) = "---"
                Next i
                If OptANL = 1 Then

                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 3, tempNO) = "-----"
                        MyDataB(8, 3, tempNO) = "自動(正規性検定)"
                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 3, tempNO) = "正規分布"
                        MyDataB(8, 3, tempNO) = "正規分布"
                    Else
                        MyDataA(5, 3, tempNO) = "対数正規分布"
                        MyDataB(8, 3, tempNO) = "対数正規分布"
                    End If
                ElseIf OptANL = 2 Then
                    MyDataA(5, 3, tempNO) = "正規分布"
                    MyDataB(8, 3, tempNO) = "正規分布"
                ElseIf OptANL = 3 Then
                    MyDataA(5, 3, tempNO) = "対数正規分布"
                    MyDataB(8, 3, tempNO) = "対数正規分布"
                End If


                Exit Sub

            End If

            ' Tests run only when OptANL is 1 and Opt7(3, tempNO) is 0.
            If OptANL = 1 And Opt7(3, tempNO) = 0 Then
                正規分布検定(sE, DataNum, Nb1, Ave1(3), Sigma1(3))
                対数正規分布検定(sE, DataNum, Nb2, Ave2(3), Sigma2(3))
            End If

        Else
            ' The filtered branch works on sFE with FNs.
            If FNs < 20 Then

                For k = 1 To 14
                    MyDataA(k, 3, tempNO) = ""
                Next k

                For k = 1 To 9
                    MyDataB(k, 3, tempNO) = ""
                Next k

                Exit Sub

            End If


            ' Extremes of the filtered energies only.
            E1max = 0
            E1min = 10000
            For i = 1 To FNs
                If sFE(i) > E1max Then
                    E1max = sFE(i)
                End If
                If sFE(i) < E1min Then
                    E1min = sFE(i)
                End If
            Next i
            s1 = 0
            s2 = 0
            For i = 1 To FNs
                s1 = s1 + sFE(i)
            Next i
            Ave1(3) = s1 / FNs


            For i = 1 To FNs
                s2 = s2 + (sFE(i) - Ave1(3)) ^ 2
            Next i
            Sigma1(3) = Math.Sqrt(s2 / (FNs - qt))

            s1 = 0
            s2 = 0
            For i = 1 To FNs
                s1 = s1 + Math.Log(sFE(i))
            Next i
            Ave2(3) = s1 / FNs

            For i = 1 To FNs
                s2 = s2 + (Math.Log(sFE(i)) - Ave2(3)) ^ 2
            Next i
            Sigma2(3) = Math.Sqrt(s2 / (FNs - qt))

            ' Same 0.0001 threshold for the filtered energies.
            If Sigma1(3) > 0.0001 Then
                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFE(i) - Ave1(3)) / Sigma1(3)) ^ 4
                Next i
                NSA4 = s1 * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - ((3 * (FNs - 1) ^ 2) / ((FNs - 2) * (FNs - 3)))
                s1 = 0
                For i = 1 To FNs
                    s1 = s1 + ((sFE(i) - Ave1(3)) / Sigma1(3)) ^ 3
                Next i
                NSA3 = s1 * FNs / ((FNs - 1) * (FNs - 2))
            Else
                MyDataA(1, 3, tempNO) = E1max.ToString("##0.000")
                MyDataA(2, 3, tempNO) = "-----"
                MyDataA(3, 3, tempNO) = "-----"
                MyDataA(4, 3, tempNO) = "-----"

                MyDataA(6, 3, tempNO) = "-----"
                MyDataA(7, 3, tempNO) = E1min.ToString("##0.000")
                MyDataA(8, 3, tempNO) = Ave1(3).ToString("##0.000")
                MyDataA(9, 3, tempNO) = Sigma1(3).ToString("##0.000")
                MyDataA(10, 3, tempNO) = "-----"
                MyDataA(11, 3, tempNO) = "-----"
                MyDataA(12, 3, tempNO) = (Ave1(3) + 1 * Sigma1(3)).ToString("##0.000")
                MyDataA(13, 3, tempNO) = (Ave1(3) + 2 * Sigma1(3)).ToString("##0.000")
                MyDataA(14, 3, tempNO) = (Ave1(3) + 3 * Sigma1(3)).ToString("##0.000")


                For i = 1 To 9
                    MyDataB(i, 3, tempNO) = "---"
                Next i

                If OptANL = 1 Then
                    If Opt7(1, tempNO) = 0 Then
                        MyDataA(5, 3, tempNO) = "-----"
                        MyDataB(8, 3, tempNO) = "自動(正規性検定)"
                    ElseIf Opt7(1, tempNO) = 1 Then
                        MyDataA(5, 3, tempNO) = "正規分布"
                        MyDataB(8, 3, tempNO) = "正規分布"
                    Else
                        MyDataA(5, 3, tempNO) = "対数正規分布"
                        MyDataB(8, 3, tempNO) = "対数正規分布"
                    End If
                ElseIf OptANL = 2 Then
                    MyDataA(5, 3, tempNO) = "正規分布"
                    MyDataB(8, 3, tempNO) = "正規分布"
                ElseIf OptANL = 3 Then
                    MyDataA(5, 3, tempNO) = "対数正規分布"
                    MyDataB(8, 3, tempNO) = "対数正規分布"
                End If

                Exit Sub
            End If


            If OptANL = 1 And Opt7(3, tempNO) = 0 Then
                正規分布検定(sFE, FNs, Nb1, Ave1(3), Sigma1(3))
                対数正規分布検定(sFE, FNs, Nb2, Ave2(3), Sigma2(3))
            End If

        End If

        ' Common energy rows, reached only after a spread above the threshold.
        MyDataA(1, 3, tempNO) = E1max.ToString("##0.000")
        MyDataA(7, 3, tempNO) = E1min.ToString("##0.000")
        MyDataA(8, 3, tempNO) = Ave1(3).ToString("##0.000")
        MyDataA(9, 3, tempNO) = Sigma1(3).ToString("##0.000")
        MyDataA(10, 3, tempNO) = NSA4.ToString("##0.000")
        MyDataA(11, 3, tempNO) = NSA3.ToString("##0.000")
        MyDataA(12, 3, tempNO) = (Ave1(3) + 1 * Sigma1(3)).ToString("##0.000")
        MyDataA(13, 3, tempNO) = (Ave1(3) + 2 * Sigma1(3)).ToString("##0.000")
        MyDataA(14, 3, tempNO) = (Ave1(3) + 3 * Sigma1(3)).ToString("##0.000")

        '偏り
        Dim WBB As Single
        Dim WNX As Single
        ' The maximum energy is expressed in Sigma1 units above the mean, and the sign character
        ' is "+", as in the other columns.
        WBB = (E1max - Ave1(3)) / Sigma1(3)
        WBB = Math.Round(Math.Abs(WBB), 2)
        MyDataA(2, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WBB) + 1))) & WBB.ToString("##0.00") & "σ)"

        If OptANL = 1 Then  '選択肢"自動"　の場合

            ' In automatic mode, this part reads Opt7(3, tempNO), the energy column's own choice.
            If Opt7(3, tempNO) = 0 Then
                If OptDA = True Then
                    strNO = "K2"
                Else
                    strNO = "A2"
                End If
                MyDataB(1, 3, tempNO) = strNO & "=" & Nb1.ToString("##0.000")
                MyDataB(4, 3, tempNO) = strNO & "=" & Nb2.ToString("##0.000")

                ' A statistic equal to sngDV counts as NG.
                If Nb1 >= sngDV Then
                    MyDataB(2, 3, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(3, 3, tempNO) = "NG"
                Else
                    MyDataB(2, 3, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(3, 3, tempNO) = "OK"
                End If
                If Nb2 >= sngDV Then
                    MyDataB(5, 3, tempNO) = " >" & sngDV.ToString("##0.000")
                    MyDataB(6, 3, tempNO) = "NG"
                Else
                    MyDataB(5, 3, tempNO) = " <" & sngDV.ToString("##0.000")
                    MyDataB(6, 3, tempNO) = "OK"
                End If

                '適合する分布を採用する。規格化されらデータが共に判定値を超えた場合、分布型を判定する。
                If Nb1 >= sngDV And Nb2 >= sngDV Then
                    ' When both tests fail, the fit with the smaller statistic still supplies the
                    ' design value.
                    MyDataB(7, 3, tempNO) = "適合分布なし"
                    ' A tie between Nb1 and Nb2 picks the normal fit.
                    If Nb2 >= Nb1 Then
                        tempbn = 11
                        FlagNormDist(3) = True
                        QH = Ave1(3) + ProbX * Sigma1(3)

                        MyDataA(3, 3, tempNO) = (Ave1(3) + ProbX * Sigma1(3)).ToString("##0.000")

                        MyDataA(4, 3, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "･σ)"
                        MyDataA(5, 3, tempNO) = "正規分布"
                        MyDataB(8, 3, tempNO) = "正規分布"
                    Else
                        tempbn = 12
                        FlagLogDist(3) = True
                        QH = Ave2(3) + ProbX * Sigma2(3)
                        QH = Math.Exp(QH)
                        WNX = (QH - Ave1(3)) / Sigma1(3)
                        WNX = Math.Round(Math.Abs(WNX), 2)

                        MyDataA(3, 3, tempNO) = QH.ToString("##0.000")
                        MyDataA(4, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"
                        MyDataA(5, 3, tempNO) = "対数正規分布"
                        MyDataB(8, 3, tempNO) = "対数正規分布"
                    End If
                ElseIf Nb1 >= sngDV And Nb2 < sngDV Then

                    ' Only the lognormal test passes, so only FlagLogDist(3) is set.
                    FlagLogDist(3) = True
                    tempbn = 2

                    MyDataA(5, 3, tempNO) = "対数正規分布"
                    MyDataB(7, 3, tempNO) = "対数正規分布"
                    MyDataB(8, 3, tempNO) = "対数正規分布"
                    QH = Ave2(3) + ProbX * Sigma2(3)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(3)) / Sigma1(3)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 3, tempNO) = QH.ToString("##0.000")
                    MyDataA(4, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 >= sngDV Then
                    ' Only the normal test passes, so only FlagNormDist(3) is set.
                    FlagNormDist(3) = True
                    tempbn = 1
                    MyDataA(5, 3, tempNO) = "正規分布"
                    MyDataB(7, 3, tempNO) = "正規分布"
                    MyDataB(8, 3, tempNO) = "正規分布"
                    QH = Ave1(3) + ProbX * Sigma1(3)

                    MyDataA(3, 3, tempNO) = (Ave1(3) + ProbX * Sigma1(3)).ToString("##0.000")
                    MyDataA(4, 3, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"
                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 < Nb1 Then

                    ' Both tests pass and the lognormal statistic is smaller, so lognormal is
                    ' recommended.
                    FlagNormDist(3) = True
                    FlagLogDist(3) = True
                    tempbn = 2
                    MyDataA(5, 3, tempNO) = "対数正規分布"

                    MyDataB(7, 3, tempNO) = "対数正規分布推奨"
                    MyDataB(8, 3, tempNO) = "対数正規分布"
                    QH = Ave2(3) + ProbX * Sigma2(3)
                    QH = Math.Exp(QH)
                    WNX = (QH - Ave1(3)) / Sigma1(3)
                    WNX = Math.Round(Math.Abs(WNX), 2)

                    MyDataA(3, 3, tempNO) = QH.ToString("##0.000")
                    MyDataA(4, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

                ElseIf Nb1 < sngDV And Nb2 < sngDV And Nb2 >= Nb1 Then
                    ' Both tests pass and the normal statistic is no larger, so normal is
                    ' recommended.
                    FlagNormDist(3) = True
                    FlagLogDist(3) = True
                    tempbn = 1
                    MyDataA(5, 3, tempNO) = "正規分布"

                    MyDataB(7, 3, tempNO) = "正規分布推奨"
                    MyDataB(8, 3, tempNO) = "正規分布"

                    QH = Ave1(3) + ProbX * Sigma1(3)
                    MyDataA(3, 3, tempNO) = (Ave1(3) + ProbX * Sigma1(3)).ToString("##0.000")
                    MyDataA(4, 3, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

                End If

            ElseIf Opt7(3, tempNO) = 1 Then '選択肢"正規分布"を適用

                ' Opt7 1 forces the normal energy fit, and the test rows show "---".
                MyDataA(5, 3, tempNO) = "正規分布"
                MyDataB(8, 3, tempNO) = "正規分布"
                MyDataB(1, 3, tempNO) = "---"
                MyDataB(2, 3, tempNO) = "---"
                MyDataB(3, 3, tempNO) = "---"
                MyDataB(4, 3, tempNO) = "---"
                MyDataB(5, 3, tempNO) = "---"
                MyDataB(6, 3, tempNO) = "---"
                MyDataB(7, 3, tempNO) = "---"
                FlagNormDist(3) = True
                tempbn = 1

                QH = Ave1(3) + ProbX * Sigma1(3)

                MyDataA(3, 3, tempNO) = (Ave1(3) + ProbX * Sigma1(3)).ToString("##0.000")
                MyDataA(4, 3, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"
            Else '選択肢"対数正規分布"を適用

                ' Any other Opt7 value forces the lognormal energy fit.
                MyDataA(5, 3, tempNO) = "対数正規分布"
                MyDataB(8, 3, tempNO) = "対数正規分布"
                MyDataB(1, 3, tempNO) = "---"
                MyDataB(2, 3, tempNO) = "---"
                MyDataB(3, 3, tempNO) = "---"
                MyDataB(4, 3, tempNO) = "---"
                MyDataB(5, 3, tempNO) = "---"
                MyDataB(6, 3, tempNO) = "---"
                MyDataB(7, 3, tempNO) = "---"
                FlagLogDist(3) = True
                tempbn = 2
                QH = Ave2(3) + ProbX * Sigma2(3)
                QH = Math.Exp(QH)
                WNX = (QH - Ave1(3)) / Sigma1(3)
                WNX = Math.Round(Math.Abs(WNX), 2)

                MyDataA(3, 3, tempNO) = QH.ToString("##0.000")
                MyDataA(4, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

            End If

        ElseIf OptANL = 2 Then 'オプション"正規分布採用"を選択した時

            ' OptANL 2 forces the normal energy fit.
            MyDataA(5, 3, tempNO) = "正規分布"
            MyDataB(8, 3, tempNO) = "正規分布"
            MyDataB(1, 3, tempNO) = "---"
            MyDataB(2, 3, tempNO) = "---"
            MyDataB(3, 3, tempNO) = "---"
            MyDataB(4, 3, tempNO) = "---"
            MyDataB(5, 3, tempNO) = "---"
            MyDataB(6, 3, tempNO) = "---"
            MyDataB(7, 3, tempNO) = "---"
            FlagNormDist(3) = True
            tempbn = 1
            QH = Ave1(3) + ProbX * Sigma1(3)
            MyDataA(3, 3, tempNO) = (Ave1(3) + ProbX * Sigma1(3)).ToString("##0.000")
            MyDataA(4, 3, tempNO) = "(X~+" & ProbX.ToString("##0.00") & "σ)"

        ElseIf OptANL = 3 Or Opt7(3, tempNO) = 2 Then 'オプション"対数正規分布採用"を選択した時

            MyDataA(5, 3, tempNO) = "対数正規分布"
            MyDataB(8, 3, tempNO) = "対数正規分布"
            MyDataB(1, 3, tempNO) = "---"
            MyDataB(2, 3, tempNO) = "---"
            MyDataB(3, 3, tempNO) = "---"
            MyDataB(4, 3, tempNO) = "---"
            MyDataB(5, 3, tempNO) = "---"
            MyDataB(6, 3, tempNO) = "---"
            MyDataB(7, 3, tempNO) = "---"
            FlagLogDist(3) = True
            tempbn = 2
            QH = Ave2(3) + ProbX * Sigma2(3)
            QH = Math.Exp(QH)
            WNX = (QH - Ave1(3)) / Sigma1(3)
            WNX = Math.Round(Math.Abs(WNX), 2)

            MyDataA(3, 3, tempNO) = QH.ToString("##0.000")
            MyDataA(4, 3, tempNO) = "(X~" & Chr(45 - 2 * (Math.Sign(Math.Sign(WNX) + 1))) & WNX.ToString("##0.00") & "σ)"

        End If

        If Opt89 = True Then
            昇順データ順位を求める(sE, DataNum, QH, HBN)
            ' The rank uses the same energy array and size as the statistics.
            tempFHS = DataNum
        Else
            昇順データ順位を求める(sFE, FNs, QH, HBN)
            tempFHS = FNs
        End If
        ' Percentage of energies at or below the design value, with the raw fraction in row 9.
        MyDataA(6, 3, tempNO) = "ε=" & Format(HBN * 100L / tempFHS, "##0.0") & "%"
        ' Row 9 holds the raw fraction behind the ε percentage in row 6.
        MyDataB(9, 3, tempNO) = "(" & CStr(HBN) & "/" & CStr(tempFHS) & ")"

    End Sub

End Module
