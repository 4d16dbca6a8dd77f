' Lets the user pick an .frs file, reads it into memory line by line and rebuilds the
' application's shared state from it. Each section is found by its marker line ("Evlatia1" to
' "Evlatia8"), and its fields are read at fixed offsets after that marker into module-level
' variables of other modules. The slope points are then turned into plot ranges, grid pitch,
' per-segment angles and per-segment material values, and the enabled check lines are sorted by X.
' The step flags flg(0) to flg(3) come from the file. They decide which indicator images and menu
' items are shown or enabled, and whether the simulation is started again at once. Windows that
' show results of earlier data are closed before anything is read.
Option Strict Off
Option Explicit On
Module mFileOpen
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its results go into shared variables and into
    ''' controls of frmMain and NewForm, so callers read the loaded state from there.
    ''' </summary>
    Public Sub FileNewOpen()
        Dim Mity As String
        Dim NewFileName As String
        Dim Response As DialogResult
        Dim i, intFileNo, LineCount, j As Integer
        Dim Myfile As String
        ' Holds the file one line per element, starting at index 1. Index 0 is never filled, and
        ' the section searches below scan indices 1 to 499 only.
        Dim strLine(500) As String
        Dim intPatter As Integer
        Dim Kou1 As Single
        Dim flg50 As Boolean
        Dim strResponseJapanise As String
        Dim strVersion As String
        Dim tLnBufDbl As Single
        Dim tLnBufInt As Integer
        Dim intDgt As Integer
        Dim numValue As Integer
        Dim Ox As Single
        ' Given a value here so the pattern check at the combo step has a defined value when the
        ' file has no Evlatia5 section.
        Dim strRockPat As String = String.Empty

        Mity = String.Empty
        ''============================
        ''刈取り表示されている場合、閉じる
        ''============================
        If mDraw.IsFormShown("monitor") Then
            'グリッド軌跡ラインを消し去る
            mDraw.NewForm.FlagRedLineDraw = False
            mDraw.NewForm.pict.Refresh()
            monitor.Close()

        End If
        ''=========================================
        ''Analysチェック設定状態をリセット、表示されていれば、閉じる
        ''=========================================
        If mDraw.IsFormShown("EHtable") Then
            EHtable.Close()
        End If

        If mDraw.IsFormShown("result") Then
            Result.Close()
        End If

        If mDraw.IsFormShown("table") Then
            table.Close()
        End If
        ''新規斜面形状画面の準備
        If mDraw.IsFormShown("plotform") = False Then
            mDraw.NewFormShow()
        End If
        ' Falls back to the documents folder when the remembered folder no longer exists, so the
        ' dialog opens in a valid place.
        If IO.Directory.Exists(mFileSave.m_EvlatiaFolderPath) = False Then
            mFileSave.m_EvlatiaFolderPath = mInitial.m_strMyDocumentsPath
        End If

        ' The dialog starts in the last used folder with the last file name filled in, and accepts
        ' only existing files.
        Dim ofd As New OpenFileDialog
        With ofd
            .InitialDirectory = mFileSave.m_EvlatiaFolderPath
            .FileName = mFileSave.m_EvlatiaFileName
            .Filter = "Evlatiaファイル(*.frs)|*.frs|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
            .Title = "Evlatiaファイルを開く"
            .CheckFileExists = True
            .CheckPathExists = True
            .RestoreDirectory = True
            .DefaultExt = "frs"
        End With

        ' The dialog is disposed on both branches before any other work happens.
        If ofd.ShowDialog() = DialogResult.OK Then
            NewFileName = ofd.FileName
            ofd.Dispose()
        Else
            ofd.Dispose()
            ' On cancel nothing is loaded and the step flags keep their old values. The current
            ' slope is repainted, followed by the zoomed trajectory view when Flag0 is set, or a
            ' blank grid is drawn when the shape step is not marked done.
            If flg(1) = True Then
                Call mDraw.NewForm.NewForm斜面形状描画()
                If Flag0 = True Then
                    Application.DoEvents()
                    Call mDraw.NewForm.NewForm軌跡拡大縮小表示()
                End If
            Else
                mDraw.Plot画面初期グリッド描画(mDraw.NewForm.hBitmap, mDraw.NewFormBitmapWidth, mDraw.NewFormBitmapHeight)
            End If

            Exit Sub
        End If

        ' Lets the screen repaint where the dialog was before the file is read.
        Application.DoEvents()

        ' ToLower makes the extension check case-insensitive. Any other extension skips the whole
        ' load and reaches the message at the end.
        Myfile = IO.Path.GetExtension(NewFileName)
        Myfile = Myfile.ToLower()
        If Myfile = ".frs" Then
            Try
                ' Path, folder and name are stored before the content is checked. A file refused
                ' later for its version still becomes the default for the next dialog and the name
                ' shown in the title.
                m_EvlatiaFilePath = NewFileName
                m_EvlatiaFolderPath = GetParentFolderPath(NewFileName)
                m_EvlatiaFileName = IO.Path.GetFileName(NewFileName)

                ' Uses the VB file-number I/O. FreeFile gives an unused number, and LineInput
                ' reads one line per call until EOF. LineCount ends as the number of lines, and
                ' strLine(1..LineCount) holds them.
                intFileNo = FreeFile()
                FileOpen(intFileNo, NewFileName, OpenMode.Input)
                ''順次データファイル読み込み
                LineCount = 0
                While Not EOF(intFileNo)
                    LineCount = LineCount + 1
                    strLine(LineCount) = LineInput(intFileNo)
                End While

                ' The file is closed before parsing, which works only on strLine.
                FileClose(intFileNo)
                ' Parse errors, such as CBool on text that is not a Boolean, are caught by this
                ' inner block and reported without touching the file again.
                Try
                    ' The step flags are cleared first, so a section missing from the file leaves
                    ' its step marked not done. All other shared values keep whatever they held
                    ' before.
                    flg(0) = False : flg(1) = False : flg(2) = False : flg(3) = False
                    Flag0 = False
                    ' If "Evlatia1" is absent, i is 500 after the loop. strLine(501) is then out
                    ' of range, and the inner Catch reports it.
                    For i = 1 To 499
                        If strLine(i) = "Evlatia1" Then Exit For
                    Next
                    ' The version string is the line right after the Evlatia1 marker.
                    strVersion = strLine(i + 1)
                    ''新しいバージョンは読み込みが不可。新しいアプリケーションで読み込んで、実行することできない。
                    If mFileSave.IsVersionBigger(strVersion, NewVersion) Then
                        MessageBox.Show("データが未対応のバージョンのため読み込めません。" & vbCrLf &
                            "(Evlatiaを最新バージョンにして下さい)",
                            "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    ''旧バージョンは読み込み可能だが、前回のシミュレーション状態は完全には再現できない。
                    flg50 = False
                    If (strVersion = "Ver1.0.0" Or strVersion = "Ver1.0.1" Or strVersion = "Ver1.0.2" _
                        Or strVersion = "Ver1.0.3" Or strVersion = "Ver1.0.4" Or strVersion = "Ver1.0.5") Then
                        Call Beep()
                        strResponseJapanise = "「読込もうとしているデータは旧バージョンのデータです。" & vbCrLf &
                        "旧バージョンのデータについては前回シミュレーション結果を完全には再現でき" &
                            "ないため、新規にシミュレーションを実施します。よろしいですか?」"

                        Response = MessageBox.Show(strResponseJapanise, "EvlatiaNet",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        flg50 = True
                        ' Answering No stops the load with the step flags already cleared.
                        If Response = DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    For i = 1 To 499
                        If strLine(i) = "Evlatia2" Then flg(0) = CBool(strLine(i + 1)) : strDataName = strLine(i + 2) _
                            : strTitle = strLine(i + 3) : strComment = strLine(i + 4) : MaxFlyAngle = Val(strLine(i + 5)) _
                            : VVmin = Val(strLine(i + 6)) : Ak = Val(strLine(i + 7)) : Exit For
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia3" Then
                            flg(1) = CBool(strLine(i + 1)) : flg(2) = CBool(strLine(i + 2))
                            For j = 1 To MaxRow : strXYShape(j, 1) = strLine(j + i + 2) : Next
                            For j = 1 To MaxRow : strXYShape(j, 2) = strLine(j + 52 + i) : Next
                            Opt12 = CBool(strLine(103 + i))
                            For j = 1 To MaxRow - 1 : strMu(j) = strLine(j + 103 + i) : Next
                            For j = 1 To MaxRow - 1 : strCL(j) = strLine(j + 152 + i) : Next
                            For j = 1 To MaxRow - 1 : CmbIndex(j) = Val(strLine(j + 201 + i)) : Next
                            AA1 = Val(strLine(251 + i)) : BB2 = Val(strLine(252 + i))
                            For j = 1 To 10 : ParaName(j + 1) = strLine(j + 252 + i) : Next
                            ' ParaMatrix(2..11, 2..9) is read row by row, eight values per row.
                            ' Row 2 occupies marker+263 to marker+270, and the last row ends at
                            ' marker+342. IMCmbIndex(2..11) follows at marker+343 to marker+352.
                            For j = 1 To 10 : For numValue = 1 To 8 : ParaMatrix(j + 1, numValue + 1) =
                                strLine((j - 1) * 8 + numValue + 262 + i) : Next : Next
                            For j = 1 To 10 : IMCmbIndex(j + 1) = strLine(j + 342 + i) : Next
                            Exit For
                        End If
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia4" Then flg(3) = CBool(strLine(1 + i)) : Xst = Val(strLine(2 + i)) _
                            : fallH = Val(strLine(3 + i)) : VH0 = Val(strLine(4 + i)) : VV0 = Val(strLine(5 + i)) _
                            : Opt56 = CBool(strLine(6 + i)) : r = Val(strLine(7 + i)) : GM = Val(strLine(8 + i)) _
                            : RockW = Val(strLine(9 + i)) : RockM = RockW / 9.8 : Exit For
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia5" Then
                            Ns = Val(strLine(1 + i)) : PT = Val(strLine(2 + i))
                            For j = 1 To 20 : Rnd1(j) = Val(strLine(j + 2 + i)) : Next
                            For j = 1 To 20 : Rnd2(j) = Val(strLine(j + 22 + i)) : Next
                            For j = 1 To 20 : PatternName(j) = strLine(j + 42 + i) : Next
                            intPatter = Val(strLine(63 + i)) : strRockPat = strLine(64 + i)
                            Rndold1 = Val(strLine(65 + i)) : Rndold2 = Val(strLine(66 + i))
                            Exit For
                        End If
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia6" Then FlagtestLine(1) = CBool(strLine(1 + i)) _
                            : Xck(1) = Val(strLine(2 + i)) _
                        : FlagTH(1) = Val(strLine(3 + i)) : LineTH(1) = Val(strLine(4 + i)) _
                        : FlagtestLine(2) = CBool(strLine(5 + i)) : Xck(2) = Val(strLine(6 + i)) _
                        : FlagTH(2) = Val(strLine(7 + i)) : LineTH(2) = Val(strLine(8 + i)) _
                        : FlagtestLine(3) = CBool(strLine(9 + i)) : Xck(3) = Val(strLine(10 + i)) _
                        : FlagTH(3) = Val(strLine(11 + i)) : LineTH(3) = Val(strLine(12 + i)) _
                        : ComboData = Val(strLine(13 + i)) : Exit For
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia7" Then
                            OptANL = Val(strLine(1 + i)) : OptD7 = Val(strLine(2 + i)) : Opt67 = Val(strLine(3 + i)) _
                            : Opt89 = CBool(strLine(4 + i)) : OptDA = CBool(strLine(5 + i)) : OptAB = CBool(strLine(6 + i)) _
                            : strProb = strLine(7 + i) : ProbX = Val(strLine(8 + i)) _
                            : CMBListIndex = Val(strLine(9 + i)) : histDiv = Val(strLine(10 + i))
                            Exit For
                        End If
                    Next
                    For i = 1 To 499
                        If strLine(i) = "Evlatia8" Then
                            ' Evlatia8 stores Opt7 as nine values with the first index changing
                            ' fastest. Three triples of Opt3, Opt4 and Opt5 follow for indices 1,
                            ' 2 and 3.
                            Opt7(1, 1) = Val(strLine(1 + i)) : Opt7(2, 1) = Val(strLine(2 + i)) _
                            : Opt7(3, 1) = Val(strLine(3 + i)) _
                            : Opt7(1, 2) = Val(strLine(4 + i)) : Opt7(2, 2) = Val(strLine(5 + i)) _
                            : Opt7(3, 2) = Val(strLine(6 + i)) _
                            : Opt7(1, 3) = Val(strLine(7 + i)) : Opt7(2, 3) = Val(strLine(8 + i)) _
                            : Opt7(3, 3) = Val(strLine(9 + i)) : Opt3(1) = Val(strLine(10 + i)) _
                            : Opt4(1) = Val(strLine(11 + i)) : Opt5(1) = Val(strLine(12 + i)) _
                            : Opt3(2) = Val(strLine(13 + i)) : Opt4(2) = Val(strLine(14 + i)) _
                            : Opt5(2) = Val(strLine(15 + i)) : Opt3(3) = Val(strLine(16 + i)) _
                            : Opt4(3) = Val(strLine(17 + i)) : Opt5(3) = Val(strLine(18 + i))
                            Exit For
                        End If
                    Next
                    ' Without FlagPassWord the count read from the file is replaced by 80 before
                    ' it reaches Text1.
                    If FlagPassWord = False Then
                        Ns = 80
                    End If
                    With My.Forms.frmMain
                        ' Text1 and Text2 are given numbers. Option Strict Off converts them to
                        ' text implicitly.
                        .Text1.Text = Ns
                        .Text2.Text = PT
                        Dim str落石1, str落石2 As String
                        ' When the data step is done, the data name and title are drawn as images
                        ' into Pic1 and Pic2. Otherwise both pictures are cleared.
                        If flg(0) = True Then  '実施済み
                            Dim dt落石1, dt落石2 As Bitmap
                            Dim g As Graphics
                            Dim rect1, rect2 As Rectangle
                            Dim drawFormat As New StringFormat()
                            Dim drawFont As New Font("ＭＳ Ｐゴシック", 9)
                            drawFormat.Alignment = StringAlignment.Center
                            drawFormat.LineAlignment = StringAlignment.Near

                            ' fStrCut is given 22 and the data name. Its result is centered in
                            ' white at the top of a new bitmap the size of Pic1.
                            str落石1 = mInitial.fStrCut(strDataName, 22)
                            With My.Forms.frmMain.Pic1 '  .Pic1はイメージ変更可能な画像
                                dt落石1 = New Bitmap(.Width, .Height) '  『Pic1』はコントロール名
                                ' The previous image is disposed before it is replaced, so
                                ' repeated loads do not hold old bitmaps. A Graphics is made from
                                ' the new image, used once and disposed.
                                If .Image IsNot Nothing Then
                                    .Image.Dispose() '←すでにコントロールに画像があった場合は、まず
                                    .Image = Nothing '   それを開放しておく
                                End If
                                .Image = CType(dt落石1, Image)
                                g = Graphics.FromImage(.Image)
                                rect1 = New Rectangle(0, 0, .Width, .Height)
                                g.DrawString(str落石1, drawFont, Brushes.White, rect1, drawFormat)
                                g.Dispose()
                            End With
                            str落石2 = mInitial.fStrCut(strTitle, 22)
                            With My.Forms.frmMain.Pic2
                                dt落石2 = New Bitmap(.Width, .Height)
                                If .Image IsNot Nothing Then
                                    .Image.Dispose()
                                    .Image = Nothing
                                End If
                                .Image = CType(dt落石2, Image)
                                g = Graphics.FromImage(.Image)
                                rect2 = New Rectangle(0, 0, .Width, .Height)
                                g.DrawString(str落石2, drawFont, Brushes.White, rect2, drawFormat)
                                g.Dispose()
                                ' Pic1 and Pic2 share the same font and format, so both are
                                ' released only after the second picture is drawn.
                                drawFont.Dispose()
                                drawFormat.Dispose()
                            End With
                            ' Each step has a G/R image pair. The G image is shown when the step
                            ' is done and the R image when it is not; steps 2 and 3 below follow
                            ' the same pattern.
                            .Pic1R.Visible = False
                            .Pic1G.Visible = True
                        Else
                            ' Clearing both images keeps the previous file's name and title from
                            ' staying on screen.
                            With .Pic1
                                If .Image IsNot Nothing Then
                                    .Image.Dispose()
                                    .Image = Nothing
                                End If
                            End With
                            With .Pic2
                                If .Image IsNot Nothing Then
                                    .Image.Dispose()
                                    .Image = Nothing
                                End If
                            End With
                            .Pic1R.Visible = True
                            .Pic1G.Visible = False
                        End If
                    End With
                    ' The geometry is rebuilt only when both shape flags are set.
                    If flg(1) And flg(2) Then '実施済み
                        ' NP becomes the last row where either coordinate is not blank. For
                        ' example, rows 1 to 6 filled, row 7 blank and row 8 with only X give NP =
                        ' 8, and row 7 then counts as the point (0, 0) through Val.
                        NP = 0
                        For j = 1 To MaxRow
                            If strXYShape(j, 1) <> "" Or strXYShape(j, 2) <> "" Then NP = j
                        Next
                        Xsizemax = 0 : Ysizemax = 0
                        For j = 1 To NP
                            If Val(strXYShape(j, 1)) > Xsizemax Then Xsizemax = Val(strXYShape(j, 1))
                            If Val(strXYShape(j, 2)) > Ysizemax Then Ysizemax = Val(strXYShape(j, 2))
                        Next

                        Xsizemin = 10000 : Ysizemin = 10000
                        For j = 1 To NP
                            If Val(strXYShape(j, 1)) < Xsizemin Then Xsizemin = Val(strXYShape(j, 1))
                            If Val(strXYShape(j, 2)) < Ysizemin Then Ysizemin = Val(strXYShape(j, 2))
                        Next
                        For j = 1 To NP
                            X1(j) = Val(strXYShape(j, 1))
                            Y1(j) = Val(strXYShape(j, 2))
                        Next
                        Dim HV As Single
                        ' The grid pitch comes from the larger extent. For X from 0 to 40 and Y
                        ' from 5 to 25, HV is 40 and HV1 is 4.
                        If Ysizemax - Ysizemin >= Xsizemax - Xsizemin Then
                            HV = Ysizemax - Ysizemin
                        Else : HV = Xsizemax - Xsizemin
                        End If
                        Dim HV1 As Single
                        HV1 = HV / 10
                        ' Finds the band where PitchArray(j) < HV1 ≤ PitchArray(j+1) and uses the
                        ' upper bound as pitchXY. intDgt is a local that starts at 0, so when no
                        ' band matches, the pitch is PitchArray(1).
                        For j = 0 To 10
                            If HV1 > PitchArray(j) And HV1 <= PitchArray(j + 1) Then intDgt = j : Exit For
                        Next
                        pitchXY = PitchArray(intDgt + 1)
                        SmallX = MyInt(Xsizemin, pitchXY)
                        ' When Ysizemin is not zero and MyInt returns it unchanged, SmallY is set
                        ' one pitch lower, leaving an empty grid row under the lowest point. A
                        ' zero minimum goes through MyInt.
                        If Ysizemin <> 0 And Ysizemin - MyInt(Ysizemin, pitchXY) = 0 Then
                            SmallY = Ysizemin - pitchXY
                        Else : SmallY = MyInt(Ysizemin, pitchXY)
                        End If
                        ' LargeX is Xsizemax itself when MyInt returns it unchanged. Otherwise it
                        ' is one pitch above MyInt's result.
                        If Xsizemax - MyInt(Xsizemax, pitchXY) = 0 Then
                            LargeX = Xsizemax
                        Else : LargeX = MyInt(Xsizemax, pitchXY) + pitchXY
                        End If

                        'H線がY = .Ysizemax にある場合にはH線はグラフ上のラインとしては、
                        'Y =.Ysizemax - mdraw.pitchXY で描かれるため
                        'LargeYは必ず一つ上で定義する
                        LargeY = MyInt(Ysizemax, pitchXY) + pitchXY

                        '描図領域の横幅 > .3*描図領域の高さと仮定
                        '（落石は縦揺れが主なため、見た目の美しさを見やすさから、縦方向統一の原則を一部崩し描画）
                        If LargeY - SmallY < (LargeX - SmallX) * 3 / 5 Then
                            ' Keeps the plot height at least 3/5 of its width. With width 100 and
                            ' height 30 the target is 60, so SmallY becomes MyInt(LargeY − 60). A
                            ' negative result is clamped to 0.
                            SmallY = MyInt(LargeY - (LargeX - SmallX) * 3 / 5, pitchXY)
                            If SmallY < 0 Then SmallY = 0
                        End If
                        ' H0 is taken before Ysizemax can be raised for the fall height, so it
                        ' stays the highest slope point. It becomes the reference for the flipped
                        ' y values.
                        H0 = Ysizemax

                        '最大外寸グリッド数、x,y方向の0点グリッド位置を求める。
                        If fallH = 0 Then
                            Dim gridX As Integer
                            Dim gridY As Integer
                            ' Grd is the larger count of pitch cells across. Grdpitch0 is the
                            ' whole cell size that fits in XY0max, and XY0max is cut to an exact
                            ' multiple of it. XY0max 600 and Grd 7 give 85 and 595. gridX and
                            ' gridY are Integers, so the division is rounded on assignment.
                            gridX = (LargeX - SmallX) / pitchXY
                            gridY = (LargeY - SmallY) / pitchXY
                            If gridY > gridX Then Grd = gridY Else Grd = gridX
                            Grdpitch0 = Int(XY0max / Grd)
                            XY0max = Grdpitch0 * Grd

                        Else
                            ' Yst is the slope height under the start X. It is found by linear
                            ' interpolation on the first segment whose X range contains Xst. If no
                            ' segment contains it, Yst keeps its earlier value.
                            For j = 1 To NP - 1
                                If CSng(Xst) >= X1(j) And CSng(Xst) <= X1(j + 1) Then
                                    Yst = Y1(j) + (CSng(Xst) - X1(j)) * (Y1(j + 1) - Y1(j)) /
                                        (X1(j + 1) - X1(j))
                                    Exit For
                                End If
                            Next
                            ' Raises the top when the fall start is above the plot. With pitch 5,
                            ' fallH 12 and Yst 20, Ysizemax becomes 32; 32 is not a multiple of 5,
                            ' so LargeY becomes 35 and the grid is resized for it.
                            If fallH + Yst > LargeY Then
                                Ysizemax = fallH + Yst
                                If Ysizemax - Int(Ysizemax / pitchXY) * pitchXY = 0 Then
                                    LargeY = Ysizemax
                                Else : LargeY = (Int(Ysizemax / pitchXY) + 1) * pitchXY
                                End If

                                Dim gridX As Integer
                                Dim gridY As Integer
                                gridX = (LargeX - SmallX) / pitchXY
                                gridY = (LargeY - SmallY) / pitchXY
                                If gridY > gridX Then Grd = gridY Else Grd = gridX
                                Grdpitch0 = Int(XY0max / Grd)
                                XY0max = Grdpitch0 * Grd
                                ' ScaleXY is set again after this branch, so all three grid paths
                                ' end with the same formula.
                                ScaleXY = Grdpitch0 / pitchXY

                            Else
                                Dim gridX As Integer
                                Dim gridY As Integer
                                gridX = (LargeX - SmallX) / pitchXY
                                gridY = (LargeY - SmallY) / pitchXY
                                If gridY > gridX Then Grd = gridY Else Grd = gridX
                                Grdpitch0 = Int(XY0max / Grd)
                                XY0max = Grdpitch0 * Grd
                            End If
                        End If
                        ' x keeps the file's X values. y is measured downward from H0, so the
                        ' highest point gets y = 0 and lower points get larger y.
                        For j = 1 To NP
                            x(j) = X1(j)
                            y(j) = H0 - Y1(j)
                        Next
                        ' Ox is the midpoint between the first and last X. It is used as the first
                        ' check X when no check line is enabled.
                        Ox = (X1(1) + X1(NP)) / 2
                        'Anglesは新規斜面内線分象限に対応した斜面勾配(角度)
                        ReDim Koubai(NP)
                        For j = 1 To NP - 1
                            If x(j + 1) <> x(j) Then
                                ' Koubai(j) is the segment angle from Atan of rise over run in the
                                ' flipped y. A segment from (0, 0) to (10, 10) gives Atan(1),
                                ' about 0.785.
                                Koubai(j) = Math.Atan((y(j + 1) - y(j)) / (x(j + 1) - x(j)))
                            Else
                                ' For a vertical segment Atan cannot be used, so the angle is set
                                ' to about ±π/2, with the sign taken from the direction of y.
                                If y(j) > y(j + 1) Then
                                    Koubai(j) = -1.5707964F
                                ElseIf y(j) < y(j + 1) Then
                                    Koubai(j) = 1.5707964F
                                End If
                            End If
                        Next
                        ' For files newer than Ver2.0.6 the extra last entry is fixed at about
                        ' π/2. For older files it is Atan(y(NP)/x(NP)), taken from the last point
                        ' alone.
                        If IsVersionBigger(strVersion, "Ver2.0.6") Then
                            Koubai(NP) = 1.5707964F
                        Else
                            Koubai(NP) = Math.Atan((y(NP) / x(NP)))
                        End If
                        ' Each segment's eight M and R values come from the ParaMatrix row
                        ' CmbIndex+2: M from the even columns 2, 4, 6 and 8, and R from the odd
                        ' columns 3 to 9. CmbIndex 0 selects row 2. An index of −1 or an unnamed
                        ' row copies the previous segment's values; for segment 1 the copy comes
                        ' from index 0.
                        For j = 1 To NP - 1     'CmbIndex()->numValue(colomn)->ParaMatrix(colomn,row)
                            If CmbIndex(j) <> -1 Then
                                If ParaName(CmbIndex(j) + 2) <> "" Then
                                    numValue = CmbIndex(j)
                                    M1(j) = Val(ParaMatrix(numValue + 2, 2))
                                    M2(j) = Val(ParaMatrix(numValue + 2, 4))
                                    M3(j) = Val(ParaMatrix(numValue + 2, 6))
                                    M4(j) = Val(ParaMatrix(numValue + 2, 8))
                                    R1(j) = Val(ParaMatrix(numValue + 2, 3))
                                    R2(j) = Val(ParaMatrix(numValue + 2, 5))
                                    R3(j) = Val(ParaMatrix(numValue + 2, 7))
                                    R4(j) = Val(ParaMatrix(numValue + 2, 9))
                                Else
                                    M1(j) = M1(j - 1)
                                    M2(j) = M2(j - 1)
                                    M3(j) = M3(j - 1)
                                    M4(j) = M4(j - 1)
                                    R1(j) = R1(j - 1)
                                    R2(j) = R2(j - 1)
                                    R3(j) = R3(j - 1)
                                    R4(j) = R4(j - 1)
                                End If
                            Else
                                M1(j) = M1(j - 1)
                                M2(j) = M2(j - 1)
                                M3(j) = M3(j - 1)
                                M4(j) = M4(j - 1)
                                R1(j) = R1(j - 1)
                                R2(j) = R2(j - 1)
                                R3(j) = R3(j - 1)
                                R4(j) = R4(j - 1)
                            End If
                        Next
                        ' ScaleXY is the grid cell size divided by the pitch. For example, 85 / 5
                        ' gives 17.
                        ScaleXY = Grdpitch0 / pitchXY

                        With My.Forms.frmMain
                            .Pic2G.Visible = True : .Pic2R.Visible = False
                        End With

                        ' Opt12 decides which list is filled, Mu or CL. A blank entry repeats the
                        ' previous point's value, and a blank first entry takes index 0.
                        If Opt12 = True Then
                            For j = 1 To NP
                                If strMu(j) <> "" Then
                                    Mu(j) = Val(strMu(j))
                                Else : Mu(j) = Mu(j - 1)
                                End If
                            Next
                        Else
                            For j = 1 To NP
                                If strCL(j) <> "" Then
                                    CL(j) = Val(strCL(j))
                                Else
                                    CL(j) = CL(j - 1)
                                End If
                            Next
                        End If
                    Else
                        With My.Forms.frmMain
                            .Pic2G.Visible = False : .Pic2R.Visible = True
                        End With
                    End If
                    ' The step 3 indicator follows flg(3) alone, whether or not a shape was
                    ' loaded.
                    If flg(3) Then  '実施済み
                        With My.Forms.frmMain
                            .Pic3G.Visible = True : .Pic3R.Visible = False
                        End With
                    Else
                        With My.Forms.frmMain
                            .Pic3G.Visible = False : .Pic3R.Visible = True
                        End With
                    End If
                    ' FlagNewEHtable stays True only when none of the three check lines is
                    ' enabled.
                    FlagNewEHtable = True
                    ' Yck is the slope height at the check X. Koubai holds Atan of the slope, so
                    ' Tan(Kou1) gives back the segment's rise over run, and the result is a linear
                    ' interpolation. If no segment contains Xck, j ends at NP and Kou1 keeps its
                    ' earlier value.
                    If FlagtestLine(1) = True Then
                        FlagNewEHtable = False
                        tXck(1) = Xck(1)
                        For j = 1 To NP - 1
                            If Xck(1) >= x(j) And Xck(1) < x(j + 1) Then
                                Kou1 = Koubai(j)
                                Exit For
                            End If
                        Next
                        Yck(1) = y(j) + Math.Tan(Kou1) * (Xck(1) - x(j))
                    Else
                        ' A disabled line gets an X of 10000 so the sort below places it after the
                        ' enabled lines.
                        tXck(1) = 10000
                    End If

                    If FlagtestLine(2) = True Then
                        FlagNewEHtable = False
                        tXck(2) = Xck(2)
                        For j = 1 To NP - 1
                            If Xck(2) >= x(j) And Xck(2) < x(j + 1) Then
                                Kou1 = Koubai(j)
                                Exit For
                            End If
                        Next
                        Yck(2) = y(j) + Math.Tan(Kou1) * (Xck(2) - x(j))
                    Else
                        tXck(2) = 10000
                    End If

                    If FlagtestLine(3) = True Then
                        FlagNewEHtable = False
                        tXck(3) = Xck(3)
                        For j = 1 To NP - 1
                            If Xck(3) >= x(j) And Xck(3) < x(j + 1) Then
                                Kou1 = Koubai(j)
                                Exit For
                            End If
                        Next
                        Yck(3) = y(j) + Math.Tan(Kou1) * (Xck(3) - x(j))
                    Else
                        tXck(3) = 10000
                    End If
                    ' Three compare-and-swap steps sort tXck in ascending order, and tLineNO
                    ' carries the original line numbers along. With Xck 30, 10 and a disabled
                    ' third line, the result is tXck (10, 30, 10000) and tLineNO (2, 1, 3).
                    tLineNO(1) = 1 : tLineNO(2) = 2 : tLineNO(3) = 3
                    If tXck(1) >= tXck(2) Then
                        tLnBufInt = tLineNO(2) : tLineNO(2) = tLineNO(1) : tLineNO(1) = tLnBufInt
                        tLnBufDbl = tXck(2) : tXck(2) = tXck(1) : tXck(1) = tLnBufDbl
                    End If
                    If tXck(1) >= tXck(3) Then
                        tLnBufInt = tLineNO(3) : tLineNO(3) = tLineNO(1) : tLineNO(1) = tLnBufInt
                        tLnBufDbl = tXck(3) : tXck(3) = tXck(1) : tXck(1) = tLnBufDbl
                    End If
                    If tXck(2) >= tXck(3) Then
                        tLnBufInt = tLineNO(3) : tLineNO(3) = tLineNO(2) : tLineNO(2) = tLnBufInt
                        tLnBufDbl = tXck(3) : tXck(3) = tXck(2) : tXck(2) = tLnBufDbl
                    End If
                    ' LineNO is the inverse mapping, from line number to sorted rank. In the
                    ' example above, LineNO(2) = 1, LineNO(1) = 2 and LineNO(3) = 3. tYck follows
                    ' the sorted order.
                    LineNO(tLineNO(1)) = 1 : LineNO(tLineNO(2)) = 2 : LineNO(tLineNO(3)) = 3
                    tYck(1) = Yck(tLineNO(1))
                    tYck(2) = Yck(tLineNO(2))
                    tYck(3) = Yck(tLineNO(3))
                    ' With no check line enabled, the first check X is set to the middle of the
                    ' slope.
                    If FlagNewEHtable Then Xck(1) = Ox
                    ' sngDV takes one of four fixed values, chosen by the combination of OptDA and
                    ' OptAB.
                    If OptDA Then
                        If OptAB Then
                            sngDV = 5.991
                        Else
                            sngDV = 9.21
                        End If
                    Else
                        If OptAB = True Then
                            sngDV = 0.752
                        Else
                            sngDV = 1.035
                        End If
                    End If
                    ' Resets table numbers, scroll offsets and indicators, so views built for the
                    ' earlier data do not keep their positions.
                    TableNO = 1
                    VSmove(3) = 0 : VSmove(4) = 0 : VSmove(5) = 0 : Vmove1 = 0 : Hmove1 = 0 : Vmove2 = 0 : Hmove2 = 0 _
                    : Vmove3 = 0 : Hmove3 = 0 : Vmove4 = 0 : HEHtable = 0 : VEHtable = 0 : currTab(1) = 0 _
                    : currTab(2) = 0 : currTab(3) = 0 : B0i = 1 : Bi = 1
                    For j = 1 To 3
                        Indicate(j) = 1
                    Next
                    IndicateNO = 1
                    monitorRow = 1
                    ' Colors for slope segments 0 to 50 are all reset to the same gray.
                    For j = 0 To 50
                        SlopeColor(j) = RGB(192, 192, 192)
                    Next
                    ' "新規パターン" is always entry 0. "前回パターン" becomes entry 1 only when the file's
                    ' pattern text equals it, and named patterns follow, with blank names skipped.
                    If flg50 = False Then
                        With My.Forms.frmMain.Combo1
                            .Items.Clear()
                            .Items.Add("新規パターン")
                            If strRockPat = "前回パターン" Then
                                .Items.Add("前回パターン")
                            End If
                            For j = 1 To 20
                                If PatternName(j) <> "" Then
                                    .Items.Add(PatternName(j))
                                End If
                            Next
                            ' A stored index of 0 selects the previous pattern when it is listed,
                            ' or else the new pattern. Any other value is used directly as the
                            ' combo index, so it counts the previous-pattern entry when that entry
                            ' is present.
                            If intPatter = 0 Then
                                If strRockPat = "前回パターン" Then
                                    .SelectedIndex = 1
                                Else
                                    .SelectedIndex = 0
                                End If
                            Else : .SelectedIndex = intPatter
                            End If
                        End With
                        Pn = 1
                    Else
                        ' For old-version files the previous pattern is never offered and the new
                        ' pattern is selected.
                        With My.Forms.frmMain.Combo1
                            .Items.Clear() : .Items.Add("新規パターン")
                            For j = 1 To 20
                                If PatternName(j) <> "" Then
                                    .Items.Add(PatternName(j))
                                End If
                            Next
                            .SelectedIndex = 0
                        End With
                        Pn = 1
                    End If
                    With My.Forms.frmMain
                        ' The title shows the application version in lower case and the loaded
                        ' file name.
                        .Text = "落石シミュレーションEvlatia.Net" & Space(1) & mFileSave.NewVersion.ToLower & "-[" & mFileSave.m_EvlatiaFileName & "]"
                    End With
                    NewFormCaption = m_EvlatiaFileName

                    Dim newformRECT As Rectangle
                    newformRECT = NewForm.ClientRectangle
                    Dim Rtmp As Integer
                    ' Rtmp is the larger of the client height and MaxScaleHeight. Yorg is placed
                    ' NewFormYorgOffset above that bottom edge.
                    Rtmp = newformRECT.Height
                    If Rtmp < MaxScaleHeight Then
                        Rtmp = MaxScaleHeight
                    End If

                    With NewForm
                        .PSM0.Visible = False
                        .PSH0.Visible = False
                        .PSV0.Visible = False
                        Xorg = NewFormXorgOffset
                        Yorg = Rtmp - NewFormYorgOffset
                        VNewForm = 0
                        HNewForm = 0
                        ' The picture is hidden while it is resized to the full scale size, then
                        ' shown and refreshed.
                        .pict.Visible = False
                        .pict.SetBounds(0, 0, MaxScaleWidth, MaxScaleHeight)
                        .pict.Visible = True
                        .pict.Refresh()
                    End With
                    ' PSH0 is a strip 31 high along the bottom of the picture, and PSV0 a strip 31
                    ' wide along its left edge. Both were hidden above.
                    With NewForm.PSH0
                        .Width = NewForm.pict.Width
                        .Height = 31
                        .Top = MaxScaleHeight - .Height
                        .Left = 0
                    End With
                    With NewForm.PSV0
                        .Height = NewForm.pict.Height
                        .Width = 31
                        .Top = 0
                        .Left = 0
                    End With

                    My.Forms.frmMain.拡大ToolStripButton1.Enabled = True

                    ' A shape whose last two points share one X is not accepted. The grid is
                    ' redrawn blank, flg(1) is cleared and the notice dialog is shown. Because
                    ' flg(1) is now False, the final branch below draws only the grid.
                    If flg(1) AndAlso flg(2) AndAlso x(NP - 1) = x(NP) Then
                        Call mDraw.Plot画面初期グリッド描画(mDraw.NewForm.hBitmap, mDraw.NewFormBitmapWidth, mDraw.NewFormBitmapHeight)
                        flg(1) = False
                        My.Forms.frmMain.Pic2R.Visible = True
                        My.Forms.frmMain.Pic2G.Visible = False
                        frmNotice.ShowDialog()
                        Application.DoEvents()
                    End If

                    ' With all four steps done, the slope is drawn and the analysis items are
                    ' disabled. The simulation is then started through the start button's click
                    ' handler, which PerformClick runs before returning.
                    If flg(0) And flg(1) And flg(2) And flg(3) Then
                        Call mDraw.NewForm.NewForm斜面形状描画()
                        With My.Forms.frmMain
                            .Pic4D.Visible = False : .Pic4W.Visible = True
                            .Pic6R.Visible = True : .Pic6G.Visible = False
                            .Pic7R.Visible = True : .Pic7G.Visible = False
                            .軌跡図表示.Enabled = False
                            .軌跡図表示.BackColor = System.Drawing.SystemColors.Control
                            .計算過程表示.Enabled = False : .照査点設定.Enabled = False : .分析設定.Enabled = False
                            .mnuSimuStart.Enabled = True
                            .mnuTraceShow.Enabled = False : .mnuMonitor.Enabled = False _
                                : .mnuInspectPointSetting.Enabled = False : .mnuAnalySetting.Enabled = False _
                                : .照査点1分析.Enabled = False : .mnuInspectAnaly1.Enabled = False : .分析結果一覧.Enabled = False _
                                : .mnuresultShow.Enabled = False : .照査点2分析.Enabled = False _
                                : .mnuInspectAnaly2.Enabled = False : .照査点3分析.Enabled = False _
                                : .mnuInspectAnaly3.Enabled = False
                            .開始.PerformClick()
                            ' retsimu is read right after the click. Cancel resets the pattern
                            ' combo to its first entry and leaves with the analysis items still
                            ' disabled.
                            If retsimu = System.Windows.Forms.DialogResult.Cancel Then
                                My.Forms.frmMain.Combo1.SelectedIndex = 0
                                Exit Sub
                            End If

                            ' Unless the run was aborted, analysis settings are enabled, and each
                            ' check-point item is enabled only when the line in that sorted
                            ' position is on. tLineNO(1) is the enabled line with the smallest X.
                            If m_bAbort = False Then
                                .分析設定.Enabled = True : .分析設定.Refresh() : .mnuAnalySetting.Enabled = True
                                If FlagtestLine(tLineNO(1)) Then
                                    .照査点1分析.Enabled = True : .照査点1分析.Refresh() : .mnuInspectAnaly1.Enabled = True _
                                        : .分析結果一覧.Enabled = True : .分析結果一覧.Refresh() : .mnuresultShow.Enabled = True
                                End If
                                If FlagtestLine(tLineNO(2)) Then
                                    .照査点2分析.Enabled = True : .照査点2分析.Refresh() : .mnuInspectAnaly2.Enabled = True
                                End If
                                If FlagtestLine(tLineNO(3)) Then
                                    .照査点3分析.Enabled = True : .照査点3分析.Refresh() : .mnuInspectAnaly3.Enabled = True
                                End If
                                Call 跳躍量エネルギー追跡計算()
                            End If
                        End With
                        My.Forms.frmMain.Activate()
                    ElseIf flg(1) And flg(2) Then
                        Call mDraw.NewForm.NewForm斜面形状描画()
                        With My.Forms.frmMain
                            .Pic4D.Visible = True : .Pic4W.Visible = False
                            .Pic5D.Visible = True : .Pic5W.Visible = False
                            .Pic6R.Visible = True : .Pic6G.Visible = False
                            .Pic7R.Visible = True : .Pic7G.Visible = False
                            .軌跡図表示.Enabled = False
                            .軌跡図表示.BackColor = System.Drawing.SystemColors.Control
                            .計算過程表示.Enabled = False : .照査点設定.Enabled = False : .分析設定.Enabled = False
                            .照査点1分析.Enabled = False : .照査点2分析.Enabled = False : .照査点3分析.Enabled = False : .分析結果一覧.Enabled = False
                            .mnuSimuStart.Enabled = False
                            .mnuTraceShow.Enabled = False : .mnuMonitor.Enabled = False : .mnuInspectPointSetting.Enabled = False : .mnuAnalySetting.Enabled = False _
                                : .mnuInspectAnaly1.Enabled = False : .mnuInspectAnaly2.Enabled = False : .mnuInspectAnaly3.Enabled = False : .mnuresultShow.Enabled = False
                        End With
                    Else
                        ' Without a usable shape, only the blank grid is drawn and every
                        ' simulation and analysis command is disabled.
                        Call mDraw.Plot画面初期グリッド描画(mDraw.NewForm.hBitmap, mDraw.NewFormBitmapWidth, mDraw.NewFormBitmapHeight)
                        With My.Forms.frmMain
                            .Pic4D.Visible = True : .Pic4W.Visible = False
                            .Pic5D.Visible = True : .Pic5W.Visible = False
                            .Pic6R.Visible = True : .Pic6G.Visible = False
                            .Pic7R.Visible = True : .Pic7G.Visible = False
                            .軌跡図表示.Enabled = False
                            .軌跡図表示.BackColor = System.Drawing.SystemColors.Control
                            .計算過程表示.Enabled = False : .照査点設定.Enabled = False : .分析設定.Enabled = False
                            .照査点1分析.Enabled = False : .照査点2分析.Enabled = False : .照査点3分析.Enabled = False
                            .分析結果一覧.Enabled = False
                            .mnuSimuStart.Enabled = False
                            .mnuTraceShow.Enabled = False : .mnuMonitor.Enabled = False
                            .mnuInspectPointSetting.Enabled = False : .mnuAnalySetting.Enabled = False
                            .mnuInspectAnaly1.Enabled = False : .mnuInspectAnaly2.Enabled = False : .mnuInspectAnaly3.Enabled = False
                            .mnuresultShow.Enabled = False
                        End With
                    End If
                Catch Ex As Exception
                    Mity = Ex.Message
                    MessageBox.Show(Mity, "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Catch Ex As Exception
                ' Errors while opening or reading end here. FileClose is called again so the file
                ' number is released if reading stopped partway.
                Mity = Ex.Message
                FileClose(intFileNo)
                MessageBox.Show(Mity, "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            Exit Sub
        End If

        ' Reached only for files whose extension is not .frs.
        MessageBox.Show("ファイルタイプが違います。" & vbCrLf & "正しいファイル名を指定して下さい。",
            "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

End Module
