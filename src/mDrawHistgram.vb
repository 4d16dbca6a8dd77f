' Draws a printable histogram chart: percentage bars with value labels, a cumulative-frequency
' line against a 0–100% right axis, and optionally normal and log-normal density and cumulative
' curves overlaid on the same grid. Every position is a row value, which falls as the plotted
' value rises, and a column multiplied by colpitch, both measured from Corg/Rorg within the CXmax
' by RYmax frame. 印刷用ヒストグラム表示 sets the shared bin width stepHist and vertical scale scaHist, so it
' must run before 印刷用分布グラフ表示, which reuses both to put curve points on bin centres. The two
' private helpers only place axis tick labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module mDrawHistgram
    
    ''' <summary>
    ''' Column and row of the frame's bottom-left corner; columns are multiplied by colpitch when
    ''' drawn, rows are passed directly.
    ''' </summary>
    Public Corg As Int32
    Public Rorg As Int32
    ''' <summary>
    ''' Frame width in columns and height in rows: the frame spans columns Corg..Corg+CXmax and rows
    ''' Rorg-RYmax..Rorg.
    ''' </summary>
    Public CXmax As Int32
    Public RYmax As Int32

    ''' <summary>
    ''' Pen style and weight shared by both cumulative distribution curves and their legend samples.
    ''' </summary>
    Public DotPenStyle As mAPIfunction.cPenStyle = mAPIfunction.cPenStyle.mm_PS_DASH
    Public DotWeight As Single = 1

    '印刷用ヒストグラム表示
    Public Sub 印刷用ヒストグラム表示(ByVal histnum As Int32, ByVal histMin As Single, ByVal stepX As Single, ByVal CP As Int32)

        ' Draws the legend, title, axes, bars and cumulative frequency for histnum bins.
        ' hist(1..histnum) holds percentages, histMin and stepX give the bin edge values, and CP
        ' picks the title (1, 2 or 3; any other value draws no title).
        Dim CumlNormY() As Single
        Dim W2 As Single
        Dim tmpHOrg As Int32
        Dim i As Int32 'Counter
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single

        Dim PitchH As Single

        ' Bin width in columns, e.g. CXmax=100 and histnum=5 give 20; 印刷用分布グラフ表示 reads it later.
        stepHist = CXmax / histnum

        ' Gap left on each side of a bar, shrinking as bins multiply: 4 bins give 3 columns, 9
        ' bins give 2.
        W2 = 6 / System.Math.Sqrt(histnum)

        ' Gridline pitch in percent chosen from DataMax; the left axis tops out at 10*PitchH, e.g.
        ' DataMax=30 gives PitchH=5 and a 50% top.
        If DataMax >= 50.0# Then
            PitchH = 10
        ElseIf DataMax >= 25.0# Then
            PitchH = 5
        ElseIf DataMax >= 10.0# Then
            PitchH = 2.5
        Else
            PitchH = 1
        End If

        ' Rows per percent on the left axis; with RYmax=50 and PitchH=5 one percent is one row.
        ' The density curves reuse it.
        scaHist = RYmax / (10 * PitchH)

        tmpHOrg = 17
        ' 凡例
        DrawLineEx(0.4F, 0.4F, 71 * colpitch, 74 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 1, RGB(&HFF, 0, 0))
        DrawString("正規分布曲線", 9, "ＭＳ 明朝", 0, 75 * colpitch, RGB(0, 0, 0), False)
        DrawLineEx(1.2F, 1.2F, 71 * colpitch, 74 * colpitch, DotPenStyle, DotWeight, RGB(&HFF, 0, 0))
        DrawString("正規分布累計", 9, "ＭＳ 明朝", 0.8F, 75 * colpitch, RGB(0, 0, 0), False)

        DrawLineEx(0.4F, 0.4F, 88 * colpitch, 91 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 1, DarkGreen)
        DrawString("対数正規分布", 9, "ＭＳ 明朝", 0, 92 * colpitch, RGB(0, 0, 0), False)
        DrawLineEx(1.2F, 1.2F, 88 * colpitch, 91 * colpitch, DotPenStyle, DotWeight, DarkGreen)
        DrawString("対数正規累計", 9, "ＭＳ 明朝", 0.8F, 92 * colpitch, RGB(0, 0, 0), False)

        DrawLineEx(2, 2, 88 * colpitch, 91 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 1, RGB(0, &HFF, 0))
        DrawString("累計頻度", 9, "ＭＳ 明朝", 1.6F, 92 * colpitch, RGB(0, 0, 0), False)

        ' Title and unit caption; the energy unit sits 1.5 columns further left than the others.
        If CP = 1 Then
            DrawString("跳躍量ヒストグラム", 11, "ＭＳ 明朝", Rorg - 14.8, (Corg + 30) * colpitch, RGB(0, 0, 0), True)
            DrawString("跳躍量(m)", 9, "ＭＳ 明朝", Rorg + 0.2, (Corg + 36) * colpitch, RGB(0, 0, 0), False)
        ElseIf CP = 2 Then
            DrawString("線速度ヒストグラム", 11, "ＭＳ 明朝", Rorg - 14.8, (Corg + 30) * colpitch, RGB(0, 0, 0), True)
            DrawString("線速度(m/s)", 9, "ＭＳ 明朝", Rorg + 0.2, (Corg + 36) * colpitch, RGB(0, 0, 0), False)
        ElseIf CP = 3 Then
            DrawString("エネルギーヒストグラム", 11, "ＭＳ 明朝", Rorg - 14.8, (Corg + 30) * colpitch, RGB(0, 0, 0), True)
            DrawString("エネルギー(kJ)", 9, "ＭＳ 明朝", Rorg + 0.2, (Corg + 34.5) * colpitch, RGB(0, 0, 0), False)
        End If

        ' Vertical axis captions are written one character per row step, the left one beside the
        ' frame and the right one past Corg+CXmax.
        DrawString("百", 10, "ＭＳ 明朝", Rorg - 9, (Corg - 6.5) * colpitch, RGB(0, 0, 0), False)
        DrawString("分", 10, "ＭＳ 明朝", Rorg - 8.3, (Corg - 6.5) * colpitch, RGB(0, 0, 0), False)
        DrawString("率", 10, "ＭＳ 明朝", Rorg - 7.6, (Corg - 6.5) * colpitch, RGB(0, 0, 0), False)
        DrawString("(%)", 10, "ＭＳ 明朝", Rorg - 6.9, (Corg - 7) * colpitch, RGB(0, 0, 0), False)

        DrawString("累", 10, "ＭＳ 明朝", Rorg - 9, (Corg + CXmax + 6) * colpitch, RGB(0, 0, 0), False)
        DrawString("計", 10, "ＭＳ 明朝", Rorg - 8.3, (Corg + CXmax + 6) * colpitch, RGB(0, 0, 0), False)
        DrawString("百", 10, "ＭＳ 明朝", Rorg - 7.6, (Corg + CXmax + 6) * colpitch, RGB(0, 0, 0), False)
        DrawString("分", 10, "ＭＳ 明朝", Rorg - 6.9, (Corg + CXmax + 6) * colpitch, RGB(0, 0, 0), False)
        DrawString("率", 10, "ＭＳ 明朝", Rorg - 6.2, (Corg + CXmax + 6) * colpitch, RGB(0, 0, 0), False)
        DrawString("(%)", 10, "ＭＳ 明朝", Rorg - 5.5, (Corg + CXmax + 5.5) * colpitch, RGB(0, 0, 0), False)

        ' X軸・ラベル描画
        For i = 0 To histnum
            ' A tick under each of the histnum+1 bin edges; the edge value histMin+stepX*i is
            ' moved further left the more integer digits it has, so the text stays roughly centred
            ' on its tick.
            DrawLineEx(Rorg - 0.1 - 1, Rorg + 0.2 - 1, (Corg + stepHist * (i)) * colpitch, (Corg + stepHist * (i)) * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
            If (histMin + stepX * i) < 9.99 Then
                DrawString((histMin + stepX * (i)).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg + 0.3 - 1, (Corg + stepHist * i - 1.5) * colpitch, RGB(0, 0, 0), False)
            ElseIf (histMin + stepX * (i)) < 99.99 Then
                DrawString((histMin + stepX * (i)).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg + 0.3 - 1, (Corg + stepHist * i - 2) * colpitch, RGB(0, 0, 0), False)
            Else
                DrawString((histMin + stepX * i).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg + 0.3 - 1, (Corg + stepHist * i - 3) * colpitch, RGB(0, 0, 0), False)
            End If
        Next i

        ' Y軸描画
        For i = 1 To 9
            ' Dotted gridlines at PitchH through 9*PitchH percent, each with its left-axis label;
            ' the 10*PitchH line is the top frame edge drawn next.
            DrawLineEx(Rorg - PitchH * scaHist * i - 1, Rorg - PitchH * scaHist * i - 1, Corg * colpitch, (Corg + CXmax) * colpitch, mAPIfunction.cPenStyle.mm_PS_DOT, -1, RGB(0, 0, 0))
            印刷用Zahyo2(PitchH, i, scaHist)
        Next i

        ' Frame edges in order: bottom, top, left, right.
        DrawLineEx(Rorg - 1, Rorg - 1, Corg * colpitch, (Corg + CXmax) * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5F, RGB(0, 0, 0))
        DrawLineEx(Rorg - RYmax - 1, Rorg - RYmax - 1, Corg * colpitch, (Corg + CXmax) * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5F, RGB(0, 0, 0))
        DrawLineEx(Rorg - 1, Rorg - RYmax - 1, Corg * colpitch, Corg * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5F, RGB(0, 0, 0))
        DrawLineEx(Rorg - 1, Rorg - RYmax - 1, (Corg + CXmax) * colpitch, (Corg + CXmax) * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5F, RGB(0, 0, 0))

        ' Right-axis labels 0% to 100% in steps of 10, on a scale where the full height equals
        ' 100%.
        For i = 0 To 10
            印刷用Zahyo3(i * 10, i, RYmax / 100.0#)
        Next i

        ' ヒストグラム
        For i = 1 To histnum
            ' Each bar spans its bin minus W2 on both sides, rising from the baseline to hist(i)
            ' percent; its value label sits 2 rows above the bar top near the bin centre.
            X1 = Corg + stepHist * (i - 1) + W2
            Y1 = Rorg - hist(i) * scaHist
            X2 = Corg + stepHist * (i) - W2
            Y2 = Rorg
            DrawBox(Y1 - 1, Y2 - 1, X1 * colpitch, X2 * colpitch, RGB(&H64, &H9B, &HF4))
            DrawString(hist(i).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - hist(i) * scaHist - 2, (Corg + stepHist / 2 + stepHist * (i - 1) - 1) * colpitch, RGB(0, 0, 0), False)
        Next i

        '累計頻度曲線
        Dim tmpSum As Single
        ' CumlNormY(i) is the running total of hist(1..i), e.g. hist = 10, 30, 60 gives 10, 40,
        ' 100.
        ReDim CumlNormY(histnum)
        tmpSum = 0

        ' 累計
        For i = 1 To histnum
            tmpSum = tmpSum + hist(i)
            CumlNormY(i) = tmpSum
        Next i

        ' Cumulative values use the right axis, where RYmax rows equal 100%, regardless of PitchH.
        scaHist1 = RYmax / 100.0#
        ' Segments join consecutive bin centres, so histnum-1 segments are drawn; a single bin
        ' gets only its marker.
        For i = 1 To histnum - 1
            X1 = Corg + stepHist / 2 + stepHist * (i - 1)
            Y1 = Rorg - CumlNormY(i) * scaHist1
            X2 = Corg + stepHist / 2 + stepHist * (i)
            Y2 = Rorg - CumlNormY(i + 1) * scaHist1
            DrawLineEx(Y1 - 1, Y2 - 1, X1 * colpitch, X2 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5, RGB(0, &HFF, 0))
        Next i

        ' Marker and value for each cumulative point, the label half a row below the point.
        For i = 1 To histnum
            X1 = Corg + stepHist * (i) - stepHist / 2
            Y1 = Rorg - CumlNormY(i) * scaHist1
            DrawMarkerBox(Y1 - 1, X1 * colpitch, RGB(0, &HFF, 0))
            DrawString(CumlNormY(i).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - CumlNormY(i) * scaHist1 + 0.5 - 1, (Corg + stepHist * (i) - stepHist / 2 - 1) * colpitch, RGB(0, &HFF, 0), False)
        Next i

    End Sub

    ' 印刷用散布図ラベル処理
    Private Sub 印刷用Zahyo2(ByVal PitchH As Single, ByVal i As Int32, ByVal tempscaHist As Single)

        ' Writes the left-axis label i*PitchH percent level with gridline i, using tempscaHist
        ' rows per percent.
        Dim Zahyo2 As Single

        Zahyo2 = i * PitchH

        ' Only the 2.5 pitch produces halves (2.5, 7.5 ...), so it alone gets one decimal. The
        ' column offset grows with digit count so labels end near the axis; from the caller, i
        ' runs 1 to 9, so values reach at most 90.
        If PitchH <> 2.5 Then
            If Zahyo2 <= 9 Then
                DrawString(Zahyo2.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 2.3) * colpitch, RGB(0, 0, 0), False)
            ElseIf Zahyo2 <= 99 Then
                DrawString(Zahyo2.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 3.3) * colpitch, RGB(0, 0, 0), False)
            ElseIf Zahyo2 <= 999 Then
                DrawString(Zahyo2.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 4.3) * colpitch, RGB(0, 0, 0), False)
            Else
                DrawString(Zahyo2.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 5.3) * colpitch, RGB(0, 0, 0), False)
            End If
        Else
            If Zahyo2 <= 9 Then
                DrawString(Zahyo2.ToString("##0.0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 3.5) * colpitch, RGB(0, 0, 0), False)
            ElseIf Zahyo2 <= 99 Then
                DrawString(Zahyo2.ToString("##0.0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 4.5) * colpitch, RGB(0, 0, 0), False)
            ElseIf Zahyo2 <= 999 Then
                DrawString(Zahyo2.ToString("##0.0") & "%", 9, "ＭＳ 明朝", Rorg - PitchH * tempscaHist * i - 0.4 - 1, (Corg - 5.5) * colpitch, RGB(0, 0, 0), False)
            End If
        End If

    End Sub

    ' 印刷用散布図ラベル処理（累計）
    Private Sub 印刷用Zahyo3(ByVal EN As Int32, ByVal i As Int32, ByVal tempscaHist As Single)

        ' EN is the percentage shown for step i; with tempscaHist = RYmax/100, step 10 lands on
        ' the top frame row. Wider numbers start closer to the frame so their right ends line up.
        If EN <= 9 Then
            DrawString(EN.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - 10 * tempscaHist * i - 0.4 - 1, (Corg + CXmax + 2.6) * colpitch, RGB(0, 0, 0), False)
        ElseIf EN <= 99 Then
            DrawString(EN.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - 10 * tempscaHist * i - 0.4 - 1, (Corg + CXmax + 1.6) * colpitch, RGB(0, 0, 0), False)
        Else
            DrawString(EN.ToString("##0") & "%", 9, "ＭＳ 明朝", Rorg - 10 * tempscaHist * i - 0.4 - 1, (Corg + CXmax + 0.6) * colpitch, RGB(0, 0, 0), False)
        End If

    End Sub

    '印刷用分布グラフ表示
    Public Sub 印刷用分布グラフ表示(ByVal histnum As Int32, ByVal tempFlagNormDist As Boolean, ByVal tempFlagLogDist As Boolean)

        ' Overlays the normal (Dist1, CuDist1) and log-normal (Dist2, CuDist2) curves chosen by
        ' the two flags, relying on stepHist and scaHist from 印刷用ヒストグラム表示.
        Dim Num As Int32, pf As Int32
        Dim tmpHOrg As Int32
        Dim i As Int32 'Counter
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single

        If tempFlagNormDist Then
            ' Normal density has three samples per bin from the first bin centre to the last,
            ' 3*histnum-2 points; with histnum=5, Num=13 and point 13 falls at Corg+4.5*stepHist,
            ' the fifth centre.
            Num = 3 * histnum - 2
            For i = 1 To Num - 1
                X1 = Corg + stepHist / 2 + stepHist / 3 * (i - 1)
                Y1 = Rorg - Dist1(i) * scaHist
                X2 = Corg + stepHist / 2 + stepHist / 3 * (i)
                Y2 = Rorg - Dist1(i + 1) * scaHist
                DrawLineEx(Y1 - 1, Y2 - 1, X1 * colpitch, X2 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5, RGB(&HFF, 0, 0))
            Next i

            ' Bin-centre samples are every third point, index 3i-2; each gets a circle and its
            ' value 2 rows above.
            For i = 1 To histnum
                X1 = Corg + stepHist * i - stepHist / 2
                Y1 = Rorg - Dist1(3 * i - 2) * scaHist
                DrawCircle(Y1 - 1, X1 * colpitch, 0.4, RGB(&HFF, 0, 0))
                DrawString(Dist1(3 * i - 2).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - Dist1(3 * i - 2) * scaHist - 2, (Corg + stepHist * i - stepHist / 2 - 1) * colpitch, RGB(&HFF, 0, 0), False)
            Next i

            scaHist1 = RYmax / 100.0#
            Num = 3 * histnum - 2
            ' The cumulative curve is one MoveTo/LineTo polyline drawn with the dotted pen; pf and
            ' tmpHOrg are handed back to ResetLinePenStyle, so the two calls must stay paired
            ' around the loop.
            pf = SetLinePenStyle(DotPenStyle, DotWeight, RGB(&HFF, 0, 0), tmpHOrg)
            For i = 1 To Num
                X1 = Corg + stepHist / 2 + stepHist / 3 * (i - 1)
                ' scaHist1 puts the cumulative curve on the right 0–100% axis.
                Y1 = Rorg - CuDist1(i) * scaHist1
                If i = 1 Then
                    DrawMoveToEx(Y1 - 1, X1 * colpitch)
                Else
                    DrawLineTo(Y1 - 1, X1 * colpitch)
                End If
            Next i
            ResetLinePenStyle(pf, tmpHOrg)
            For i = 1 To histnum
                X1 = Corg + stepHist * i - stepHist / 2
                Y1 = Rorg - CuDist1(3 * i - 2) * scaHist1
                DrawCircle(Y1 - 1, X1 * colpitch, 0.4, RGB(&HFF, 0, 0))
                DrawString(CuDist1(3 * i - 2).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - CuDist1(3 * i - 2) * scaHist1 - 2, (Corg + stepHist * i - stepHist / 2 - 1) * colpitch, RGB(&HFF, 0, 0), False)
            Next i
        End If

        If tempFlagLogDist Then
            ' Log-normal density is sampled T1+1 times per bin over the first histN bins and three
            ' times per bin after that; e.g. histnum=5, histN=1, T1=5 gives Num = 13-2-2+5 = 16.
            Num = 3 * histnum - 2 - (2 * histN) + T1 * histN
            ' Fine part, step stepHist/(T1+1): its last segment ends exactly stepHist*histN past
            ' the first centre, at index (T1+1)*histN+1, where the coarse part starts. In the
            ' example indices 1..7 run from bin 1's centre to bin 2's.
            For i = 1 To (T1 + 1) * histN
                X1 = Corg + stepHist / 2 + stepHist / (T1 + 1) * (i - 1)
                Y1 = Rorg - Dist2(i) * scaHist
                X2 = Corg + stepHist / 2 + stepHist / (T1 + 1) * (i)
                Y2 = Rorg - Dist2(i + 1) * scaHist
                DrawLineEx(Y1 - 1, Y2 - 1, X1 * colpitch, X2 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5, DarkGreen)
            Next i
            ' Coarse part in thirds of a bin measured from centre histN+1; in the example i runs
            ' 7..15 and point 16 lands on the fifth centre.
            For i = (T1 + 1) * histN + 1 To Num - 1
                X1 = Corg + stepHist / 2 + stepHist * histN + stepHist / 3 * (i - (T1 + 1) * histN - 1)
                Y1 = Rorg - Dist2(i) * scaHist
                X2 = Corg + stepHist / 2 + stepHist * histN + stepHist / 3 * (i - (T1 + 1) * histN)
                Y2 = Rorg - Dist2(i + 1) * scaHist
                DrawLineEx(Y1 - 1, Y2 - 1, X1 * colpitch, X2 * colpitch, mAPIfunction.cPenStyle.mm_PS_SOLID, 0.5, DarkGreen)
            Next i

            ' Bin centres in the fine part fall every T1+1 points starting at 1 (1, 7, 13 ... for
            ' T1=5).
            For i = 1 To histN
                X1 = Corg + stepHist * i - stepHist / 2
                Y1 = Rorg - Dist2((T1 + 1) * i - T1) * scaHist
                DrawCircle(Y1 - 1, X1 * colpitch, 0.4, DarkGreen)
                DrawString(Dist2((T1 + 1) * i - T1).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - Dist2((T1 + 1) * i - T1) * scaHist - 2, (Corg + stepHist * i - stepHist / 2 - 1) * colpitch, DarkGreen, False)
            Next i

            ' Past histN, centres are every third point shifted by the fine section: index
            ' 3i+histN*(T1-2)-2, e.g. i=2 gives 7 and i=5 gives 16 in the example.
            For i = histN + 1 To histnum
                X1 = Corg + stepHist * i - stepHist / 2
                Y1 = Rorg - Dist2((3 * i) + (histN * (T1 - 2)) - 2) * scaHist
                DrawCircle(Y1 - 1, X1 * colpitch, 0.4, DarkGreen)
                DrawString(Dist2((3 * i) + (histN * (T1 - 2)) - 2).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - Dist2((3 * i) + (histN * (T1 - 2)) - 2) * scaHist - 2, (Corg + stepHist * i - stepHist / 2 - 1) * colpitch, DarkGreen, False)
            Next i

            scaHist1 = RYmax / 100.0#
            ' Cumulative log-normal uses T2+1 steps across the first bin only, then thirds: Num =
            ' 3*histnum-4+T2. E.g. histnum=4, T2=5 gives 13 points, with point 7 (T2+2) on the
            ' second centre and point 13 on the fourth.
            Num = 3 * histnum - 4 + T2
            pf = SetLinePenStyle(DotPenStyle, DotWeight, DarkGreen, tmpHOrg)
            For i = 1 To T2 + 2
                X1 = Corg + stepHist / 2 + stepHist / (T2 + 1) * (i - 1)
                Y1 = Rorg - CuDist2(i) * scaHist1
                If i = 1 Then
                    DrawMoveToEx(Y1 - 1, X1 * colpitch)
                Else
                    DrawLineTo(Y1 - 1, X1 * colpitch)
                End If
            Next i
            ' Continues the same polyline from one third of a bin past the second centre.
            For i = T2 + 3 To Num
                X1 = Corg + stepHist / 2 + stepHist + stepHist / 3 * (i - T2 - 2)
                Y1 = Rorg - CuDist2(i) * scaHist1
                If i = 1 Then
                    DrawMoveToEx(Y1 - 1, X1 * colpitch)
                Else
                    DrawLineTo(Y1 - 1, X1 * colpitch)
                End If
            Next i
            ResetLinePenStyle(pf, tmpHOrg)

            ' The first bin's centre is point 1; centres of bins i≥2 are index 3i+T2-4 (T2+2 for
            ' i=2).
            X1 = Corg + stepHist / 2
            Y1 = Rorg - CuDist2(1) * scaHist1
            DrawCircle(Y1 - 1, X1 * colpitch, 0.4, DarkGreen)
            DrawString(CuDist2(1).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - CuDist2(1) * scaHist1 - 2, (Corg + stepHist / 2 - 1) * colpitch, DarkGreen, False)

            For i = 2 To histnum
                X1 = Corg + stepHist * i - stepHist / 2
                Y1 = Rorg - CuDist2((3 * i) + T2 - 4) * scaHist1
                DrawCircle(Y1 - 1, X1 * colpitch, 0.4, DarkGreen)
                DrawString(CuDist2((3 * i) + T2 - 4).ToString("##0.00"), 9, "ＭＳ 明朝", Rorg - CuDist2((3 * i) + T2 - 4) * scaHist1 - 2, (Corg + stepHist * i - stepHist / 2 - 1) * colpitch, DarkGreen, False)
            Next i
        End If

    End Sub

End Module
