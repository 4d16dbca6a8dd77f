' Validates a slope profile and a table of parameter sets, then copies them into shared arrays for
' the rest of the program. The profile is entered in FGrid as X, Y, a per-row coefficient and a
' per-row category. The parameter table in FGrid1 holds up to ten sets. btnOK_Click runs
' CheckParameters, CheckLandShape, CheckLastKoubai and CheckParamValue in that order and stops at
' the first failure. Each failing check puts back flg(1) and flg(2) from Flagold, except
' CheckLastKoubai and the missing-category exit in CheckParamValue. On success it may ask about
' clearing earlier results, then computes plot extents, grid pitch and scale, segment angles and
' per-segment parameters, updates frmMain's indicators and redraws NewForm.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class slopeshape
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set outside this code. Together with Flag0, these flags choose which confirmation
    ''' btnOK_Click shows, and both are cleared once the input is applied or the user declines to
    ''' clear results.
    ''' </summary>
    Public FlagNewShape As Boolean
    Public FlagNewPara As Boolean

    ''' <summary>
    ''' Upper bound of the loops in CheckParamValue, which visit profile rows 1 to NNP - 1 (grid
    ''' index r - 1).
    ''' </summary>
    Dim NNP As Integer
    ''' <summary>
    ''' Strings of the coefficient kind not currently shown in column 2. btnOK_Click copies them
    ''' back into strMu or strCL, so toggling Option2 keeps the other set.
    ''' </summary>
    Dim tmpstrMu(49) As String
    Dim tmpstrCL(49) As String
    ''' <summary>
    ''' Saved values of flg(1) and flg(2), restored on most validation failures and on cancel,
    ''' because btnOK_Click clears both flags at its start.
    ''' </summary>
    Dim Flagold(2) As Boolean
    Public ListSelectedIndex(51) As Integer     ' 行 1～49 の区分。FGrid_KeyDown の Enter は MaxRow + 1 まで書く
    ''' <summary>
    ''' One combo per FGrid1 row; btnOK_Click stores SelectedIndex + 1 in IMCmbIndex, so a combo
    ''' with no selection (-1) is stored as 0.
    ''' </summary>
    Public Combo2(9) As ComboBox

    Friend WithEvents FGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Option2 As System.Windows.Forms.RadioButton
    Friend WithEvents FGrid As System.Windows.Forms.DataGridView
    Friend WithEvents pict As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Checks the coefficients and only those parameter sets that profile rows refer to, and
    ''' returns True only when all pass. Row k + 2 of tempParaMatrix holds FGrid1 row k, and its
    ''' column j holds grid column j - 1.
    ''' </summary>
    Private Function CheckParamValue(ByVal tempF1() As String, ByVal tempParaName() As String, ByVal tempParaMatrix(,) As String) As Boolean

        Dim FlagTemp As Boolean = True
        Dim iTempStart As Integer = 1
        Dim r, c, ic As Integer
        Dim wStr As String
        Dim iz As Integer
        ' A row with category text but ListSelectedIndex -1 makes the function return its default
        ' False at once, without selecting a cell or restoring flags.
        For r = iTempStart To NNP - 1
            If FGrid.Item(3, r - 1).Value <> String.Empty Then
                If ListSelectedIndex(r) = -1 Then
                    MessageBox.Show("パラメーターの区分が設定されていません。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If
        Next r

        ' The coefficient range depends on Opt12: 0.001–1 in one mode, 0.001–5 in the other. Blank
        ' cells are skipped because they inherit the previous row later. The first bad row is
        ' selected in columns 0–2, and the message is shown only after the category checks below.
        If Opt12 Then
            For r = iTempStart To NNP - 1
                If tempF1(r) <> "" Then
                    If Val(tempF1(r)) < 0.001 Or Val(tempF1(r)) > 1 Then
                        FlagTemp = False
                        With FGrid
                            .ClearSelection()
                            .Item(0, r - 1).Selected = True
                            .Item(1, r - 1).Selected = True
                            .Item(2, r - 1).Selected = True
                        End With
                        Exit For
                    End If
                End If
            Next r
        Else
            For r = iTempStart To NNP - 1
                If tempF1(r) <> "" Then
                    If Val(tempF1(r)) < 0.001 Or Val(tempF1(r)) > 5 Then
                        FlagTemp = False
                        With FGrid
                            .ClearSelection()
                            .Item(0, r - 1).Selected = True
                            .Item(1, r - 1).Selected = True
                            .Item(2, r - 1).Selected = True
                        End With
                        Exit For
                    End If
                End If
            Next r
        End If


        ' Unlike CheckParameters, which checks every non-blank FGrid1 row, this loop checks only
        ' the sets that a categorised profile row selects through ListSelectedIndex.
        For r = iTempStart To NNP - 1
            If FGrid.Item(3, r - 1).Value <> "" Then
                iz = ListSelectedIndex(r)
                ' A set name longer than 24 by GetLenB stops validation here with its own message,
                ' and the whole FGrid1 row is selected.
                If GetLenB(tempParaName(iz + 2)) > 24 Then
                    FlagRow = True
                    With FGrid1
                        .ClearSelection()
                        For c = 0 To 8
                            .Item(c, iz).Selected = True
                        Next c
                    End With
                    wStr = "区分名称入力文字数が多すぎます。" + System.Environment.NewLine + "指定の文字数内にしてください。"
                    MessageBox.Show(wStr, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    flg(1) = Flagold(1)
                    flg(2) = Flagold(2)
                    Exit Function
                End If
                ' Matrix columns 2, 4 and 6 must be 0.01–1, and column 8 must be 0.01–15. If every
                ' value passes, the loop ends with c = 8; an Exit For leaves c below 8, which the
                ' next test reads as failure.
                For c = 2 To 6 Step 2
                    If Val(tempParaMatrix(iz + 2, c)) < 0.01 Or Val(tempParaMatrix(iz + 2, c)) > 1 Then
                        FlagTemp = False
                        Exit For
                    End If
                    If Val(tempParaMatrix(iz + 2, 8)) < 0.01 Or Val(tempParaMatrix(iz + 2, 8)) > 15 Then
                        FlagTemp = False
                        Exit For
                    End If
                Next c

                ' On failure the whole FGrid1 row of that set is selected and the scan stops; the
                ' shared message is shown further down.
                If c < 8 Then
                    With FGrid1
                        .ClearSelection()
                        For c = 0 To 8
                            .Item(c, iz).Selected = True
                        Next
                    End With
                    Exit For
                End If

                ' Matrix columns 3, 5 and 7 must be 0–1, and column 9 must be 0–5. Passing leaves
                ' c = 9, and anything smaller marks a failure.
                For c = 3 To 7 Step 2
                    If Val(tempParaMatrix(iz + 2, c)) < 0 Or Val(tempParaMatrix(iz + 2, c)) > 1 Then
                        FlagTemp = False
                        Exit For
                    End If
                    If Val(tempParaMatrix(iz + 2, 9)) < 0 Or Val(tempParaMatrix(iz + 2, 9)) > 5 Then
                        FlagTemp = False
                        Exit For
                    End If
                Next c

                If c < 9 Then
                    With FGrid1
                        .ClearSelection()
                        For ic = 0 To 8
                            .Item(ic, iz).Selected = True
                        Next
                    End With
                    Exit For
                End If
            End If
        Next r

        ' One message covers both a bad coefficient and a bad parameter set.
        If FlagTemp = False Then
            Beep()
            FlagRow = True
            wStr = "地形パラメータが入力されていません。" + System.Environment.NewLine + "または" & "パラメータの値が適切ではありません。"
            MessageBox.Show(wStr, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            flg(1) = Flagold(1)
            flg(2) = Flagold(2)
            Exit Function
        End If

        CheckParamValue = True
    End Function

    ''' <summary>
    ''' Checks every parameter row that holds an entry against the ranges the status bar names
    ''' (FGrid1_CellEnter), and selects the first bad cell. Empty rows are unused sets.
    ''' </summary>
    Private Function CheckParameters() As Boolean
        Dim r, c As Integer
        Dim wStr As String = ""
        ' MinV and MaxV are indexed by FGrid1 column, and index 0 is the name column. Odd columns
        ' need 0.01 to 1, except column 7, which allows up to 15. Even columns accept 0 to 1,
        ' except column 8, which allows 0 to 5.
        Dim MinV() As Double = {0, 0.01, 0, 0.01, 0, 0.01, 0, 0.01, 0}
        Dim MaxV() As Double = {0, 1, 1, 1, 1, 1, 1, 15, 5}
        With FGrid1
            ' A row whose nine cells join to an empty string is an unused set and is skipped.
            For r = 0 To 9
                wStr = ""
                For c = 0 To 8
                    wStr = wStr & .Item(c, r).Value
                Next
                If wStr <> "" Then
                    wStr = ""
                    If GetLenB(.Item(0, r).Value & "") > 24 Then
                        c = 0
                        wStr = "区分名称入力文字数が多すぎます。" + System.Environment.NewLine + "指定の文字数内にしてください。"
                        Exit For
                    End If
                    For c = 1 To 8
                        ' Only odd columns are required. A blank even column reads as Val("") = 0,
                        ' which meets its 0 lower bound. For example, "20" in column 7 fails with
                        ' the range text 0.010 ～ 15.000.
                        If .Item(c, r).Value & "" = "" And (c Mod 2) = 1 Then
                            wStr = "地形パラメータが入力されていません。"
                            Exit For
                        ElseIf Val(.Item(c, r).Value & "") < MinV(c) Or Val(.Item(c, r).Value & "") > MaxV(c) Then
                            wStr = "入力値が不正です。" & vbCrLf & MinV(c).ToString("0.000") & " ～ " & MaxV(c).ToString("0.000") & " までの数値を入力して下さい。"
                            Exit For
                        End If
                    Next c
                    If wStr <> "" Then Exit For
                End If
            Next r
            ' Every error leaves both loops by Exit For, so r and c still point at the offending
            ' cell when it is selected.
            If wStr = "" Then Return True
            Beep()
            FlagRow = True
            .ClearSelection()
            .Item(c, r).Selected = True
        End With
        MessageBox.Show(wStr, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        flg(1) = Flagold(1)
        flg(2) = Flagold(2)
        Return False
    End Function

    ''' <summary>
    ''' The profile must have at least two points, every row up to the last one must have both X
    ''' and Y, and X must not go backwards (equal X is a vertical segment). Selects the bad row.
    ''' </summary>
    Private Function CheckLandShape(ByVal tempx1() As String, ByVal tempY1() As String) As Boolean
        Dim i, Lastrow As Integer
        Dim wStr As String = ""
        ' Lastrow is the last row holding either coordinate, so a blank row before it is reported
        ' below as a missing coordinate.
        For i = 1 To MaxRow
            If tempx1(i) <> "" Or tempY1(i) <> "" Then Lastrow = i
        Next i
        ' With fewer than two points, the error is reported against row 1.
        If Lastrow < 2 Then
            i = 1
            wStr = "地形形状データが入力されていません。" & vbCrLf & "2点以上の座標を入力して下さい。"
        Else
            For i = 1 To Lastrow
                If tempx1(i) = "" Or tempY1(i) = "" Then
                    wStr = "X座標またはY座標が入力されていない行があります。"
                    Exit For
                End If
                ' For X = 0, 10, 8 the loop stops at i = 3; i then addresses grid row i - 1, and
                ' equal X values pass.
                If i > 1 AndAlso Val(tempx1(i)) < Val(tempx1(i - 1)) Then
                    wStr = "X座標が前の点より小さくなっています。" & vbCrLf & "X座標は前の点以上の値を入力して下さい。"
                    Exit For
                End If
            Next i
        End If
        If wStr = "" Then Return True
        Beep()
        FlagRow = True
        With FGrid
            .ClearSelection()
            .Item(0, i - 1).Selected = True
            .Item(1, i - 1).Selected = True
        End With
        MessageBox.Show(wStr, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        flg(1) = Flagold(1)
        flg(2) = Flagold(2)
        Return False
    End Function

    ''' <summary>
    ''' Rejects a profile whose last segment is vertical, meaning its last two X values are equal.
    ''' It scrolls so the row before the last is on top, selects the last X, shows frmNotice modally
    ''' and returns False. It relies on CheckLandShape passing first, which guarantees Lastrow ≥ 2
    ''' so the indices Lastrow - 2 and Lastrow - 1 are valid.
    ''' </summary>
    Private Function CheckLastKoubai(ByVal tempx1() As String, ByVal tempY1() As String) As Boolean
        Dim i As Integer
        Dim Lastrow As Integer
        With Me.FGrid
            Lastrow = 0
            For i = 1 To MaxRow
                If tempx1(i) <> "" Or tempY1(i) <> "" Then
                    Lastrow = i
                End If
            Next i

            If Val(tempx1(Lastrow - 1)) = Val(tempx1(Lastrow)) Then
                .ClearSelection()
                .FirstDisplayedScrollingRowIndex = Lastrow - 2
                .Item(0, Lastrow - 1).Selected = True
                frmNotice.ShowDialog()
                Exit Function
            End If

        End With

        CheckLastKoubai = True
    End Function

    ''' <summary>
    ''' Validates all input, confirms with the user when Flag0 is set, then rebuilds the shared
    ''' profile, scale and parameter arrays and closes the form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        Dim i, j, K As Integer
        Dim ix, iy As Single
        Dim Lastrow, LargeXYpitch As Integer
        Dim InputFilecheck As System.Windows.Forms.DialogResult
        Dim Xmodify As Boolean
        Dim Xtmp As Single
        Dim ix1(50) As String
        Dim iy1(50) As String
        Dim tmpF1(49) As String
        Dim tmpParaName(11) As String
        Dim tmpParaMatrix(11, 9) As String
        ' flg(1) and flg(2) start False and are set only as each group of checks passes.
        FlagRow = False
        flg(1) = False
        flg(2) = False
        Xmodify = True
        Dim FlagStart = True

        If CheckParameters() = False Then Exit Sub

        With Me.FGrid
            ' ix1 and iy1 are 1-based: index i holds grid row i - 1.
            For i = 1 To MaxRow
                ix1(i) = .Item(0, i - 1).Value
                iy1(i) = .Item(1, i - 1).Value
            Next
            Lastrow = 0

            For i = 1 To MaxRow
                If ix1(i) <> "" Or iy1(i) <> "" Then
                    Lastrow = i
                End If
            Next i
            ' tmpF1 is filled only up to Lastrow, so rows past it stay Nothing.
            For i = 1 To Lastrow
                tmpF1(i) = .Item(2, i - 1).Value
            Next
        End With

        If CheckLandShape(ix1, iy1) = False Then Exit Sub

        If CheckLastKoubai(ix1, iy1) = False Then Exit Sub

        flg(1) = True

        ' FGrid1 is copied into the layout that ParaName and ParaMatrix use: row i is grid row i -
        ' 2, and column j is grid column j - 1.
        With Me.FGrid1
            For i = 2 To 11
                tmpParaName(i) = .Item(0, i - 2).Value
                For j = 2 To 9
                    tmpParaMatrix(i, j) = .Item(j - 1, i - 2).Value
                Next
            Next i
        End With

        If CheckParamValue(tmpF1, tmpParaName, tmpParaMatrix) = False Then Exit Sub

        flg(2) = True

        ' With Flag0 set and nothing changed, the user is asked whether to clear results. No
        ' restores the flags, re-shows frmMain's indicators and closes without applying the input.
        ' Yes calls 外部変数初期化 and carries on.
        If Flag0 = True And FlagNewShape = False And FlagNewPara = False Then
            Beep()
            InputFilecheck = MessageBox.Show("前回の計算結果をクリアしますか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If InputFilecheck = Windows.Forms.DialogResult.No Then
                FlagRow = True
                flg(1) = Flagold(1)
                flg(2) = Flagold(2)
                With frmMain
                    .Pic2G.Visible = True
                    .Pic2R.Visible = False
                    If flg(0) And flg(1) And flg(2) And flg(3) Then
                        .Pic4D.Visible = False
                        .Pic4W.Visible = True
                        .mnuSimuStart.Enabled = True
                    End If
                End With
                Me.Close()
                Exit Sub
            Else
                Call 外部変数初期化()
            End If

        End If
        If Flag0 = False And FlagNewShape = True Then
            frmMain.Text = "落石シミュレーションEvlatia.Net"
        End If


        ' With Flag0 set and changed input, No drops the change flags and closes without applying.
        ' Yes resets frmMain's indicators, clears flg(3) and sets Opt56. For a new shape it also
        ' restarts Xst at the first X and zeroes fallH, VH0 and VV0.
        If Flag0 = True And (FlagNewShape = True Or FlagNewPara = True) Then
            Beep()
            InputFilecheck = MessageBox.Show("地形形状または、パラメータが変更されました。" + System.Environment.NewLine + "前回の計算結果をクリアします。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If InputFilecheck = Windows.Forms.DialogResult.No Then
                FlagNewShape = False
                FlagNewPara = False
                FlagRow = True
                flg(1) = Flagold(1)
                flg(2) = Flagold(2)
                With frmMain
                    .Pic2G.Visible = True
                    .Pic2R.Visible = False
                    If flg(0) And flg(1) And flg(2) And flg(3) Then
                        .Pic4D.Visible = False
                        .Pic4W.Visible = True
                        .mnuSimuStart.Enabled = True
                    End If
                End With
                Me.Close()
                Exit Sub
            Else
                With frmMain
                    .Pic3G.Visible = False
                    .Pic3R.Visible = True
                    .Pic4D.Visible = True
                    .Pic4Y.Visible = False
                    .Pic4W.Visible = False
                    .mnuSimuStart.Enabled = False
                End With
                flg(3) = False
                Opt56 = True

                If FlagNewShape Then
                    Xst = Val(ix1(1))
                    fallH = 0
                    VH0 = 0
                    VV0 = 0
                End If
                Call 外部変数初期化()
            End If
        End If
        ' Without Flag0, a change only resets frmMain's indicators and flg(3), and no question is
        ' asked.
        If Flag0 = False And (FlagNewShape = True Or FlagNewPara = True) Then
            With frmMain
                .Pic3G.Visible = False
                .Pic3R.Visible = True
                .Pic4D.Visible = True
                .Pic4Y.Visible = False
                .Pic4W.Visible = False
                .mnuSimuStart.Enabled = False
            End With
            flg(3) = False
        End If

        Try

            ' The old bitmap handle is deleted and zeroed so it is not deleted twice.
            ' FlagBitmapReady stays False until the shared arrays below are rebuilt.
            With NewForm
                .FlagBitmapReady = False
                If .hBitmap <> 0 Then
                    ' 使い終わったらメモリ上から削除する
                    DeleteObject(.hBitmap)
                    .hBitmap = 0
                End If
                .pict.Refresh()
            End With

            DoOpacity(Me)

            ' The result is already OK at this point, so a caught exception below still closes the
            ' dialog with OK.
            m_ReturnDialog = Windows.Forms.DialogResult.OK

            NP = Lastrow


            '' get X Y Size
            Xsizemax = 0
            Ysizemax = 0

            ' The maxima start at 0, so a profile lying entirely below zero still gets Xsizemax =
            ' Ysizemax = 0.
            For i = 1 To Lastrow
                If Val(ix1(i)) > Xsizemax Then
                    Xsizemax = CSng(Val(ix1(i)))
                End If
                If Val(iy1(i)) > Ysizemax Then
                    Ysizemax = CSng(Val(iy1(i)))
                End If
            Next i

            Xsizemin = 10000.0#
            Ysizemin = 10000.0#

            For i = 1 To Lastrow
                If Val(ix1(i)) < Xsizemin Then
                    Xsizemin = CSng(Val(ix1(i)))
                End If
                If Val(iy1(i)) < Ysizemin Then
                    Ysizemin = CSng(Val(iy1(i)))
                End If
            Next i


            Dim SmallXYpitch, Xypitch As Single
            Dim iw As Integer

            ' The pitch is based on the larger of the two spans divided by ten. The loop finds the
            ' interval (PitchArray(i), PitchArray(i + 1)] that contains it and takes the upper
            ' end. If no interval matches, iw stays 0 and PitchArray(1) is used.
            If Ysizemax - Ysizemin >= Xsizemax - Xsizemin Then
                Xypitch = Ysizemax - Ysizemin
            Else
                Xypitch = Xsizemax - Xsizemin
            End If

            SmallXYpitch = Xypitch / 10
            For i = 0 To 10
                If SmallXYpitch > PitchArray(i) And SmallXYpitch <= PitchArray(i + 1) Then
                    iw = i
                    Exit For
                End If
            Next

            pitchXY = PitchArray(iw + 1)

            SmallX = CInt(MyInt(Xsizemin, pitchXY))

            ' SmallY drops one pitch below Ysizemin when Ysizemin is nonzero and MyInt returns it
            ' unchanged. LargeX likewise stays at Xsizemax only when MyInt returns it unchanged;
            ' otherwise it moves one pitch above MyInt's result.
            If Ysizemin <> 0 And Ysizemin - MyInt(Ysizemin, pitchXY) = 0 Then
                SmallY = CInt(Ysizemin - pitchXY)
            Else
                SmallY = CInt(MyInt(Ysizemin, pitchXY))
            End If


            If Xsizemax - MyInt(Xsizemax, pitchXY) = 0 Then
                LargeX = CInt(Xsizemax)
            Else
                LargeX = CInt(MyInt(Xsizemax, pitchXY) + pitchXY)
            End If

            For i = 1 To NP
                X1(i) = CSng(Val(ix1(i)))
                Y1(i) = CSng(Val(iy1(i)))
            Next

            ' y is measured downward from the highest point: with H0 = Ysizemax, the top point has
            ' y = 0.
            H0 = Ysizemax

            For i = 1 To NP
                x(i) = X1(i)
                y(i) = H0 - Y1(i)
            Next i

            ' For example, first and last X values of 0 and 120 give Xck(1) = 60.
            Xck(1) = (X1(1) + X1(NP)) / 2

            ' LargeY is always one pitch above MyInt(Ysizemax). If the vertical span is below 3/5
            ' of the horizontal, SmallY is lowered (but not below 0). For example, SmallX 0,
            ' LargeX 100, SmallY 50 and LargeY 80 give 30 < 60, so SmallY becomes MyInt(20,
            ' pitchXY).
            LargeY = CInt(MyInt(Ysizemax, pitchXY) + pitchXY)
            ' Adjust LargeY > SmallY
            If LargeY - SmallY < (LargeX - SmallX) * 3 / 5 Then
                SmallY = CInt(MyInt(CSng(LargeY - (LargeX - SmallX) * 3 / 5), pitchXY))
                If SmallY < 0 Then SmallY = 0
            End If


            Dim GridX, GridY As Integer

            ' Both change branches above clear flg(3), so this branch runs only for unchanged
            ' input. Yst is interpolated linearly on the segment that contains Xst: points (0,10)
            ' and (10,0) with Xst = 4 give 10 - 4·10/10 = 6.
            If flg(3) = True Then
                For i = 1 To NP - 1
                    If CSng(Xst) >= x(i) And CSng(Xst) <= x(i + 1) Then
                        Yst = CSng(Y1(i) - (CSng(Xst) - X1(i)) * (Y1(i) - Y1(i + 1)) / (X1(i + 1) - X1(i)))
                        Exit For
                    End If
                Next i

                ' If fallH + Yst goes past LargeY, the top is raised to that height when it is a
                ' multiple of pitchXY, otherwise to the next multiple above it.
                If fallH + Yst > LargeY Then
                    Ysizemax = CSng(fallH + Yst)
                    If Ysizemax - Int(Ysizemax / pitchXY) * pitchXY = 0 Then
                        LargeY = CInt(Ysizemax)
                    Else
                        LargeY = CInt((Int(Ysizemax / pitchXY) + 1) * pitchXY)
                    End If
                    ' Grd is the larger count of pitch cells, and Grdpitch0 is the whole number of
                    ' XY0max units per cell. XY0max is then cut to Grdpitch0 × Grd: for example,
                    ' 500 with Grd = 12 gives Grdpitch0 = 41 and XY0max = 492.
                    GridX = CInt((LargeX - SmallX) / pitchXY)
                    GridY = CInt((LargeY - SmallY) / pitchXY)

                    If GridY > GridX Then
                        Grd = GridY
                    Else
                        Grd = GridX
                    End If
                    Grdpitch0 = CInt(Int(XY0max / Grd))
                    XY0max = Grdpitch0 * Grd
                    ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
                Else
                    GridX = CInt((LargeX - SmallX) / pitchXY)
                    GridY = CInt((LargeY - SmallY) / pitchXY)

                    If GridY > GridX Then
                        Grd = GridY
                    Else
                        Grd = GridX
                    End If
                    Grdpitch0 = CInt(Int(XY0max / Grd))
                    XY0max = Grdpitch0 * Grd
                    ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
                End If
            Else
                GridX = CInt((LargeX - SmallX) / pitchXY)
                GridY = CInt((LargeY - SmallY) / pitchXY)
                If GridY > GridX Then
                    Grd = GridY
                Else
                    Grd = GridX
                End If
                Grdpitch0 = CInt(Int(XY0max / Grd))
                XY0max = Grdpitch0 * Grd
                ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
            End If


            ''コンボインデックス、パラメータ名、パラメータの取得

            For i = 1 To MaxRow - 1
                ' The category chosen for each profile row is kept so the form can be refilled
                ' later.
                CmbIndex(i) = ListSelectedIndex(i)
            Next

            With Me.FGrid1
                For i = 2 To 11
                    ParaName(i) = .Item(0, i - 2).Value
                    IMCmbIndex(i) = Combo2(i - 2).SelectedIndex + 1
                    For j = 2 To 9
                        ParaMatrix(i, j) = .Item(j - 1, i - 2).Value
                    Next
                Next i
            End With

            ' ReDim without Preserve resets every angle to 0, so a segment whose two points
            ' coincide keeps 0.
            ReDim Koubai(NP)

            ' Koubai(i) is the angle of the segment from point i to point i + 1 in the y-down
            ' frame, so a positive value means the profile falls as X grows. For example, (0,0) to
            ' (10,5) gives Atan(0.5) ≈ 0.464 rad. A vertical segment gets ±PI/2 by its direction,
            ' and the last point is fixed at PI/2.
            For i = 1 To NP - 1
                If x(i + 1) <> x(i) Then
                    Koubai(i) = CSng(Atan((y(i + 1) - y(i)) / (x(i + 1) - x(i))))
                ElseIf y(i) > y(i + 1) Then
                    Koubai(i) = CSng(-PI / 2)
                ElseIf y(i) < y(i + 1) Then
                    Koubai(i) = CSng(PI / 2)
                End If
            Next
            Koubai(NP) = CSng(PI / 2)

            ' The raw strings of every row, blanks included, are kept so the grid can be restored
            ' exactly.
            For i = 1 To MaxRow
                strXYShape(i, 1) = ix1(i)
                strXYShape(i, 2) = iy1(i)

            Next i

            ''システムパラメータを配列に格納　警告はすでにチェックされている

            With Me.FGrid
                ' Segment i takes M1–M4 from even matrix columns 2, 4, 6 and 8 of set K, and R1–R4
                ' from odd columns 3, 5, 7 and 9. A row without a category inherits segment i - 1,
                ' so an uncategorised row 1 copies index 0.
                For i = 1 To NP - 1
                    If .Item(3, i - 1).Value <> "" Then
                        K = ListSelectedIndex(i)
                        M1(i) = CSng(Val(ParaMatrix(K + 2, 2)))
                        M2(i) = CSng(Val(ParaMatrix(K + 2, 4)))
                        M3(i) = CSng(Val(ParaMatrix(K + 2, 6)))
                        M4(i) = CSng(Val(ParaMatrix(K + 2, 8)))
                        R1(i) = CSng(Val(ParaMatrix(K + 2, 3)))
                        R2(i) = CSng(Val(ParaMatrix(K + 2, 5)))
                        R3(i) = CSng(Val(ParaMatrix(K + 2, 7)))
                        R4(i) = CSng(Val(ParaMatrix(K + 2, 9)))
                    Else
                        M1(i) = M1(i - 1)
                        M2(i) = M2(i - 1)
                        M3(i) = M3(i - 1)
                        M4(i) = M4(i - 1)
                        R1(i) = R1(i - 1)
                        R2(i) = R2(i - 1)
                        R3(i) = R3(i - 1)
                        R4(i) = R4(i - 1)
                    End If

                Next i
            End With

            ' Option2 decides whether column 2 holds Mu or cl; the other kind keeps its earlier
            ' strings. Blank entries inherit the previous point: for example, 0.3, blank, 0.5
            ' gives 0.3, 0.3, 0.5.
            If Me.Option2.Checked = True Then
                Opt12 = True
                For i = 1 To MaxRow - 1
                    strMu(i) = tmpF1(i)
                    strCL(i) = tmpstrCL(i)
                Next

                For i = 1 To NP
                    If strMu(i) <> "" Then
                        Mu(i) = CSng(Val(strMu(i)))
                    Else
                        Mu(i) = Mu(i - 1)
                    End If
                Next i


            Else
                Opt12 = False
                For i = 1 To MaxRow - 1
                    strCL(i) = tmpF1(i)
                    strMu(i) = tmpstrMu(i)
                Next

                For i = 1 To NP
                    If strCL(i) <> "" Then
                        cl(i) = CSng(Val(strCL(i)))
                    Else
                        cl(i) = cl(i - 1)
                    End If
                Next i
            End If

            ' The input is now applied, so both change flags are cleared.
            FlagRow = True

            FlagNewShape = False
            FlagNewPara = False

            With frmMain
                ' Simulation start is enabled only when flg(0) through flg(3) are all True, and
                ' any change above left flg(3) False.
                If flg(1) And flg(2) Then
                    .Pic2G.Visible = True
                    .Pic2R.Visible = False
                End If
                If flg(0) And flg(1) And flg(2) And flg(3) Then
                    .Pic4D.Visible = False
                    .Pic4W.Visible = True
                    .mnuSimuStart.Enabled = True
                End If
            End With

            ' NewForm is redrawn only after every shared array above has been rebuilt.
            With NewForm
                .FlagBitmapReady = True
                .ResizeDraw()
                .pict.Refresh()
            End With

            m_ReturnDialog = Windows.Forms.DialogResult.OK

            Me.Close()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End Try

    End Sub

End Class
