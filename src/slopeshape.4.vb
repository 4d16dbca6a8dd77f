' Edits, stores and draws a slope profile: FGrid holds up to MaxRow points (X, Y, coefficient,
' class name), and FGrid1 holds ten parameter classes, each with a line colour chosen in Combo2.
' Points come in and go out through CSV save, the read dialog, clipboard cut and paste, and the
' clear buttons; class defaults go to and from Evlatia.ini. These paths share SlopeColor,
' ListSelectedIndex, InputRow and the FlagNewShape/FlagNewPara flags, and the read, paste and
' clear paths end with pict.Refresh so pict_Paint redraws. pict_Paint computes SlopeXmin,
' SlopeYmin and SlopeScale, which SlopePoint and 斜面部分強調表示 read afterwards, so those give correct
' positions only after a paint. Zooming resizes pict inside PanelConfirm and scrolls it with
' HScroll2/VScroll2.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class slopeshape
	Inherits System.Windows.Forms.Form
	
	
	'スロープ表示位置
	Public currentTop As Integer
	''' <summary>
	''' Together with currentTop, the BackPanel position at scroll value 0; the HScroll1/VScroll1
	''' handlers offset the panel from these.
	''' </summary>
	Public currentLeft As Integer
	
	'スロープ表示の座標変換（pict_Paint で設定）
	Private SlopeXmin, SlopeYmin, SlopeScale As Single
	''' <summary>
	''' Pixel gap left on each side of the drawing in pict; the axis labels are drawn inside it, and
	''' every plotted X is shifted right by it and every Y is measured up from the bottom edge minus
	''' it.
	''' </summary>
	Private Const SlopeMargin As Integer = 30
	
	'パラメータリストの選択インデックス
	
    Friend WithEvents BackPanel As System.Windows.Forms.Panel
    Friend WithEvents 換算式編集 As System.Windows.Forms.Button
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScroll1 As System.Windows.Forms.HScrollBar

    '--------------------------------------------------------------------------
    '形状データ保存メニュー
    '--------------------------------------------------------------------------
    Private Sub 形状データ保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 形状データ保存.Click
        Dim i As Integer
        Dim tmpstrPara As String
        Dim tmpstrP(8) As String
        Dim tmpPara As Integer
        Dim tmpExt As String
        Try
            '------------------------------------------------------
            '初期設定
            '------------------------------------------------------
            Dim tmpdlgsave As SaveFileDialog = New SaveFileDialog
            ' Falls back to the My Documents path when the remembered folder no longer exists.
            If System.IO.Directory.Exists(m_SlopeShapeFolderPath) = False Then
                m_SlopeShapeFolderPath = m_strMyDocumentsPath
            End If
            With tmpdlgsave
                .InitialDirectory = m_SlopeShapeFolderPath
                .FileName = m_SlopeShapeFileName
                .Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
                .FilterIndex = 1
                .Title = "CSVファイルを名前を付けて保存"
                .DefaultExt = "csv"
                .AddExtension = True
                .RestoreDirectory = True
            End With
            Dim FileName As String
            If (tmpdlgsave.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                FileName = tmpdlgsave.FileName
            Else
                ' キャンセル時
                tmpdlgsave.Dispose()
                Exit Sub
            End If

            'フォーカス地点の移動
            System.Windows.Forms.Application.DoEvents()
            tmpdlgsave.Dispose()
            tmpExt = System.IO.Path.GetExtension(FileName).ToLower
            ' Only a .csv name is written, in any letter case because the extension was lowered;
            ' only then are folder and file name remembered for the next save, and any other
            ' extension just shows the warning.
            If tmpExt = ".csv" Then
                m_SlopeShapeFolderPath = GetParentFolderPath(FileName)
                m_SlopeShapeFileName = System.IO.Path.GetFileName(FileName)

                ' FileOpen with Output replaces an existing file; each WriteLine writes one
                ' comma-separated record with strings quoted, so the sheet is a 12-column table
                ' padded with "*".
                i = FreeFile()
                FileOpen(i, FileName, OpenMode.Output)
                Dim k As Integer
                Dim n As Integer
                With FGrid
                    ' Opt12 picks the heading of the coefficient column: equivalent friction
                    ' coefficient when True, resistance coefficient otherwise; the values written
                    ' are whatever column 2 currently shows.
                    If Opt12 = True Then
                        WriteLine(i, "*", "座標変化点", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*")
                        WriteLine(i, "NO", "X座標(m)", "Y座標(m)", "等価摩擦係数", "パラメータの区分", "*", "*", "*", "*", "*", "*", "*")
                    Else
                        WriteLine(i, "*", "座標変化点", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*")
                        WriteLine(i, "NO", "X座標(m)", "Y座標(m)", "抵抗係数", "パラメータの区分", "*", "*", "*", "*", "*", "*", "*")
                    End If

                    ' Rows 0 to 48 each give NO, X, Y, coefficient, class text and a class number;
                    ' the number is ListSelectedIndex(k + 1) + 1, so that list is indexed by
                    ' one-based row and an unset entry of -1 is written as 0.
                    For k = 0 To 48
                        tmpPara = ListSelectedIndex(k + 1) + 1
                        tmpstrPara = CStr(.Item(3, k).Value)
                        For n = 0 To 3
                            tmpstrP(n) = CStr(.Item(n, k).Value)
                        Next
                        ' Empty cells come back as Nothing; CheckData turns them into empty
                        ' strings so each gives an empty field.
                        CheckData(tmpstrP, 3)
                        WriteLine(i, k + 1, tmpstrP(0), tmpstrP(1), tmpstrP(2), tmpstrP(3), tmpPara, "*", "*", "*", "*", "*", "*")
                    Next
                    ' Row 49 writes only X and Y, with NO fixed to "50" and the rest padded.
                    For n = 0 To 1
                        tmpstrP(n) = CStr(.Item(n, 49).Value)
                    Next
                    CheckData(tmpstrP, 1)
                    WriteLine(i, "50", tmpstrP(0), tmpstrP(1), "*", "*", "*", "*", "*", "*", "*", "*", "*")
                End With

                ' Colour names indexed by the Combo2 selection + 1, so index 0 (no selection,
                ' SelectedIndex -1) gives an empty name.
                Dim tmpStr(10) As String
                tmpStr(0) = ""
                tmpStr(1) = "黒色"
                tmpStr(2) = "青色"
                tmpStr(3) = "桃色"
                tmpStr(4) = "緑色"
                tmpStr(5) = "橙色"
                tmpStr(6) = "紫色"
                tmpStr(7) = "茶色"
                tmpStr(8) = "水色"
                tmpStr(9) = "草色"
                tmpStr(10) = "灰青色"
                ' A blank record separates the point table from the parameter table.
                WriteLine(i)
                WriteLine(i, "*", "*", "すべり摩擦係数", "*", "法線方向速度比", "*", "接線方向速度比", "*", "限界速度", "*", "線色設定", "*")
                WriteLine(i, "NO", "区分", "平均値", "標準偏差", "平均値", "標準偏差", "平均値", "標準偏差", "平均値", "標準偏差", "*", "*")
                With FGrid1
                    ' Ten parameter rows: nine FGrid1 cells, then the Combo2 number and its colour
                    ' name; the cell values are assigned without CStr, relying on Option Strict
                    ' Off.
                    For k = 0 To 9
                        tmpPara = Combo2(k).SelectedIndex + 1
                        For n = 0 To 8
                            tmpstrP(n) = .Item(n, k).Value
                        Next
                        CheckData(tmpstrP, 8)
                        WriteLine(i, k + 1, tmpstrP(0), tmpstrP(1), tmpstrP(2), tmpstrP(3), tmpstrP(4), tmpstrP(5), tmpstrP(6), tmpstrP(7), tmpstrP(8), tmpPara, tmpStr(tmpPara))
                    Next
                End With
                FileClose(i)
            Else
                MessageBox.Show("ファイルタイプが違います。" & vbCrLf & "正しいファイル名を指定して下さい。", "ファイル保存", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Closes the file number on any failure; the error text is shown instead of being
            ' raised.
            FileClose(i)
            MessageBox.Show(ex.Message, "形状データ保存エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Nothing with "" in strData(0) to strData(Index), Index inclusive, in place; in VB a
    ''' string compares equal to Nothing also when it is "", so empty strings are simply reassigned.
    ''' </summary>
    Private Sub CheckData(ByRef strData() As String, ByVal Index As Integer)
        Dim i As Integer
        For i = 0 To Index
            If strData(i) = Nothing Then
                strData(i) = ""
            End If
        Next
    End Sub

    Private Sub 形状データ読込_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 形状データ読込.Click
        ' Returns without change unless the read dialog closes with OK.
        If frmDataRead.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' As after a paste: coefficient cells editable up to the last point, buttons, colours.
        Dim i As Integer
        With FGrid
            ' InputRow becomes the one-based number of the last row with X or Y text, or 1 when
            ' there is none; empty rows before it do not lower it. Coefficient cells up to it are
            ' opened and from it on locked; the locking loop runs second, so row InputRow ends
            ' locked.
            InputRow = 1
            For i = 1 To MaxRow
                If .Item(0, i - 1).Value <> "" Or .Item(1, i - 1).Value <> "" Then
                    InputRow = i
                End If
            Next i
            For i = 1 To InputRow
                .Item(2, i - 1).ReadOnly = False
                .Item(2, i - 1).Style = DefaultCellStyle
            Next i
            For i = InputRow To MaxRow
                .Item(2, i - 1).ReadOnly = True
                .Item(2, i - 1).Style = InputLimitCellStyle
            Next i
        End With
        ' Buttons of rows 1 to InputRow - 1 are enabled and those of InputRow to 50 disabled;
        ' BtnEnabled takes zero-based row numbers.
        For i = 1 To InputRow - 1
            BtnEnabled(i - 1, True)
        Next i
        For i = InputRow To 50
            BtnEnabled(i - 1, False)
        Next i
        Call SlopeColorSetting()
        pict.Refresh()
        FlagNewShape = True
        FlagNewPara = True
    End Sub

    Private Sub Option1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option1.CheckedChanged
        ' FlagFormShown and FlagOption keep setup-time changes of the buttons from swapping
        ' values; only the newly checked button acts, since CheckedChanged also fires on the one
        ' being cleared.
        If FlagFormShown = False Then Exit Sub
        If FlagOption = False Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            Opt12 = False
            With FGrid
                Dim i As Integer
                ' Column 2 holds one of two coefficient sets: switching to resistance keeps the
                ' shown friction values in tmpstrMu and shows tmpstrCL. Both arrays are indexed by
                ' one-based row 1 to MaxRow - 1, so the last grid row is not swapped.
                For i = 1 To MaxRow - 1
                    tmpstrMu(i) = .Item(2, i - 1).Value
                    .Item(2, i - 1).Value = tmpstrCL(i)
                Next
                .Refresh()
            End With
            換算式編集.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Mirror of Option1_CheckedChanged: keeps the shown resistance values in tmpstrCL, shows
    ''' tmpstrMu again and enables the formula editor, which Option1 disables.
    ''' </summary>
    Private Sub Option2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option2.CheckedChanged
        If FlagFormShown = False Then Exit Sub
        If FlagOption = False Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            Opt12 = True
            With FGrid
                Dim i As Integer
                For i = 1 To MaxRow - 1
                    tmpstrCL(i) = .Item(2, i - 1).Value
                    .Item(2, i - 1).Value = tmpstrMu(i)
                Next
                .Refresh()
            End With
            換算式編集.Enabled = True
        End If
    End Sub

#Region "コピー・カット・ペースト"
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        System.Windows.Forms.Application.DoEvents()
        Try
            ' Puts the selected cells on the clipboard as tab-separated text, the layout
            ' mnuPaste_Click parses; any exception is shown in a message instead of propagating.
            Clipboard.SetText(FGrid.GetClipboardContent.GetData(DataFormats.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        System.Windows.Forms.Application.DoEvents()
        Try
            Clipboard.SetText(FGrid.GetClipboardContent.GetData(DataFormats.Text))
            Dim BeginColumn As Integer
            Dim BeginRow As Integer
            Dim EndColumn As Integer
            Dim EndRow As Integer
            With FGrid
                ' The cleared area is the rectangle spanned by the first and last entries of
                ' SelectedCells, each bound ordered by min/max, so every cell inside it is emptied
                ' even if it was not itself selected.
                Dim tmpInt1 As Integer = .SelectedCells.Count - 1
                Dim tmpInt2 As Integer = .SelectedCells(0).ColumnIndex
                Dim tmpInt3 As Integer = .SelectedCells(tmpInt1).ColumnIndex
                If tmpInt2 < tmpInt3 Then
                    BeginColumn = tmpInt2
                    EndColumn = tmpInt3
                Else
                    BeginColumn = tmpInt3
                    EndColumn = tmpInt2
                End If
                Dim tmpInt4 As Integer = .SelectedCells(0).RowIndex
                Dim tmpInt5 As Integer = .SelectedCells(tmpInt1).RowIndex
                If tmpInt4 < tmpInt5 Then
                    BeginRow = tmpInt4
                    EndRow = tmpInt5
                Else
                    BeginRow = tmpInt5
                    EndRow = tmpInt4
                End If
                Dim ColCount As Integer
                Dim RowCount As Integer
                For ColCount = BeginColumn To EndColumn
                    For RowCount = BeginRow To EndRow
                        ' Cells are only emptied; SlopeColor, ListSelectedIndex and pict are left
                        ' unchanged here.
                        .Item(ColCount, RowCount).Value = ""
                    Next
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        System.Windows.Forms.Application.DoEvents()
        ' Acts only when the clipboard holds non-empty text.
        If My.Computer.Clipboard.ContainsText Then
            Dim strBuff As String = My.Computer.Clipboard.GetText()
            If strBuff = "" Then
                Exit Sub
            End If
            Dim BeginRow As Integer
            Dim FirstColumn As Integer
            Dim tmpRecordFlag As Boolean
            Dim Row As Integer
            Dim Column As Integer
            With FGrid
                FirstColumn = .CurrentCell.ColumnIndex
                BeginRow = .CurrentCell.RowIndex

                ' Everything from the current cell rightwards and downwards is cleared first, so
                ' the pasted text replaces the tail of the table instead of merging with old
                ' values.
                For Row = BeginRow To .RowCount - 1
                    For Column = FirstColumn To .Columns.Count - 1
                        .Item(Column, Row).Value = ""
                    Next Column
                Next Row
                .CurrentCell = .Item(FirstColumn, BeginRow)
            End With
            ' Class choices from index BeginRow to the end are reset to -1.
            For Row = BeginRow To GetUbound(ListSelectedIndex, 0)
                ListSelectedIndex(Row) = -1
            Next Row

            ' From the paste start the colours are set to the colour at BeginRow (grey when
            ' pasting from the top), and entry 50 follows 49; the class matching below then
            ' recolours from each classed row.
            If BeginRow = 0 Then
                SlopeColor(0) = RGB(192, 192, 192)
            End If
            For Row = BeginRow To 48
                SlopeColor(Row + 1) = SlopeColor(Row)
            Next Row

            SlopeColor(50) = SlopeColor(49)

            Dim IndexCRLF As Integer
            Dim IndexTAB As Integer
            Dim strItem As String

            tmpRecordFlag = False
            Dim stats1 As String

            ' Splits the text on tabs and line feeds: a tab ends a cell and moves right, a line
            ' feed ends the row and returns to FirstColumn one row down, a CR just before the LF
            ' is dropped, and only columns 0 to 3 receive text. E.g. "1<TAB>2<CR><LF>3<TAB>4"
            ' pasted at (0,0) fills (0,0)=1, (1,0)=2, (0,1)=3, (1,1)=4; the last piece, with
            ' neither separator, empties the buffer and ends the loop.
            Row = BeginRow
            Column = FirstColumn
            With FGrid
                Do
                    IndexTAB = strBuff.IndexOf(ControlChars.Tab)
                    IndexCRLF = strBuff.IndexOf(ControlChars.Lf)
                    ' With both separators present, whichever comes first decides whether this
                    ' piece ends a cell or a whole row.
                    If IndexTAB > -1 And IndexCRLF > -1 Then
                        If IndexTAB < IndexCRLF Then
                            strItem = strBuff.Substring(0, IndexTAB)
                            If Column <= 3 Then
                                FGrid.Item(Column, Row).Value = strItem
                            End If
                            strBuff = strBuff.Substring(IndexTAB + 1)
                        Else
                            tmpRecordFlag = True
                            ' stats1 is the character before the LF, or "" when the LF is first,
                            ' so CRLF and bare LF endings both work.
                            stats1 = If(IndexCRLF > 0, strBuff.Substring(IndexCRLF - 1, 1), "")
                            If stats1 = vbCr Then
                                strItem = strBuff.Substring(0, IndexCRLF - 1)
                                If Column <= 3 Then
                                    FGrid.Item(Column, Row).Value = strItem
                                End If
                                strBuff = strBuff.Substring(IndexCRLF + 1)
                            Else
                                strItem = strBuff.Substring(0, IndexCRLF)
                                If Column <= 3 Then
                                    FGrid.Item(Column, Row).Value = strItem
                                End If
                                strBuff = strBuff.Substring(IndexCRLF + 1)
                            End If
                        End If
                    ElseIf IndexTAB > -1 Then
                        strItem = strBuff.Substring(0, IndexTAB)
                        If Column <= 3 Then
                            FGrid.Item(Column, Row).Value = strItem
                        End If
                        strBuff = strBuff.Substring(IndexTAB + 1)
                    ElseIf IndexTAB = -1 Then
                        If IndexCRLF = -1 Then
                            If Column <= 3 Then
                                FGrid.Item(Column, Row).Value = strBuff
                            End If
                            strBuff = ""
                        Else
                            tmpRecordFlag = True
                            stats1 = If(IndexCRLF > 0, strBuff.Substring(IndexCRLF - 1, 1), "")
                            If stats1 = vbCr Then
                                strItem = strBuff.Substring(0, IndexCRLF - 1)
                                If Column <= 3 Then
                                    FGrid.Item(Column, Row).Value = strItem
                                End If
                                strBuff = strBuff.Substring(IndexCRLF + 1)
                            Else
                                strItem = strBuff.Substring(0, IndexCRLF)
                                If Column <= 3 Then
                                    FGrid.Item(Column, Row).Value = strItem
                                End If
                                strBuff = strBuff.Substring(IndexCRLF + 1)
                            End If
                        End If
                    End If
                    Column = Column + 1
                    If tmpRecordFlag = True Then
                        Column = FirstColumn
                        Row = Row + 1
                        ' Stops after row 49, dropping any remaining text; text ending in a line
                        ' break also ends here, because the buffer empties right after the row
                        ' advances.
                        If Row >= 50 Then Exit Do
                    End If
                    tmpRecordFlag = False
                Loop Until strBuff = ""
            End With
            Dim i As Integer
            With FGrid
                ' Same InputRow search and coefficient-cell locking as in 形状データ読込_Click, now on
                ' the pasted data.
                InputRow = 1
                For i = 1 To MaxRow
                    '未入力行のチェック
                    If .Item(0, i - 1).Value <> "" Or .Item(1, i - 1).Value <> "" Then
                        InputRow = i
                    End If
                Next i
                '入力行まで入力可能
                For i = 1 To InputRow
                    .Item(2, i - 1).ReadOnly = False
                    .Item(2, i - 1).Style = DefaultCellStyle
                Next i
                '入力行以降は入力不可
                For i = InputRow To MaxRow
                    .Item(2, i - 1).ReadOnly = True
                    .Item(2, i - 1).Style = InputLimitCellStyle
                Next i
            End With

            For i = 1 To InputRow - 1
                BtnEnabled(i - 1, True)
            Next i

            ' From InputRow on, the class column is cleared too, so a class can stay only on rows
            ' before the last point.
            For i = InputRow To 50
                BtnEnabled(i - 1, False)
                FGrid.Item(3, i - 1).Value = ""
            Next i

            Dim tmpPara(9) As String

            ' Class names come from column 0 of the ten FGrid1 rows; each non-empty column-3 value
            ' is matched against them by exact text.
            For i = 0 To 9
                tmpPara(i) = FGrid1.Item(0, i).Value
            Next i
            Dim flag As Boolean = False
            Dim intTmp As Integer

            With FGrid
                For i = 1 To MaxRow
                    If .Item(3, i - 1).Value <> "" Then
                        For intTmp = 0 To 9
                            If tmpPara(intTmp) = .Item(3, i - 1).Value Then
                                Exit For
                            End If
                        Next
                        ' intTmp is 10 when nothing matched. A match stores the class in
                        ' ListSelectedIndex(i) and sets SlopeColor(i - 1) to 50 to ss(ColorIndex);
                        ' later classed rows overwrite from their own start, so each colour runs
                        ' until the next classed row. No match greys the same range and raises
                        ' flag for the message.
                        If intTmp <= 9 Then
                            Dim ColorIndex As Integer = Combo2(intTmp).SelectedIndex + 1
                            ListSelectedIndex(i) = intTmp
                            For n As Integer = i - 1 To 50
                                SlopeColor(n) = ss(ColorIndex)
                            Next
                        Else
                            flag = True
                            For n As Integer = i - 1 To 50
                                SlopeColor(n) = RGB(192, 192, 192)
                            Next
                        End If
                    End If
                Next i
                '入力行まで入力可能
                For i = 1 To InputRow
                    .Item(2, i - 1).ReadOnly = False
                    .Item(2, i - 1).Style = DefaultCellStyle
                Next i
                '入力行以降は入力不可
                For i = InputRow To MaxRow
                    .Item(2, i - 1).ReadOnly = True
                    .Item(2, i - 1).Style = InputLimitCellStyle
                Next i
            End With
            pict.Refresh()

            ' Raises both change flags, as the read dialog path does.
            FlagNewShape = True
            FlagNewPara = True
            ' The paste is kept either way; the message only asks for unmatched classes to be set
            ' by hand.
            If flag Then
                MessageBox.Show("地形座標を貼り付けました。なお存在しないパラメータの区分がありましたので、手動で設定して下さい。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
#End Region

    Private Sub 換算式編集_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 換算式編集.Click
        ' Opens the formula dialog modally; Option2 enables this button and Option1 disables it.
        frmFormulaSet.ShowDialog()
    End Sub

    Private Sub 規定値として保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 規定値として保存.Click
        Dim mes As String = "現在のパラメータを規定値として保存します。よろしいですか。"
        Dim result As DialogResult = MessageBox.Show(mes, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' After a Yes, rewrites Evlatia.ini in the settings folder, adding a separator only when
        ' the path lacks a trailing one. Each of the ten rows gets nine cell values, with & ""
        ' turning Nothing into "", and the Combo2 number: the layout 規定値に戻す_Click reads back. No
        ' Try surrounds the write, so a failure propagates from the handler.
        Dim filename As String = GetSettingFileFolderPath()
        If Not filename.Substring(filename.Length - 1, 1) = m_strPathSeparatorChar Then
            filename = filename & m_strPathSeparatorChar
        End If
        filename = filename & "Evlatia.ini"
        Dim fn As Integer = FreeFile()
        FileOpen(fn, filename, OpenMode.Output)
        With FGrid1
            Dim i As Integer
            For i = 0 To 9
                Dim tmpPara As Integer = Combo2(i).SelectedIndex + 1
                WriteLine(fn, .Item(0, i).Value & "", .Item(1, i).Value & "", .Item(2, i).Value & "", .Item(3, i).Value & "", .Item(4, i).Value & "", .Item(5, i).Value & "", .Item(6, i).Value & "", .Item(7, i).Value & "", .Item(8, i).Value & "", tmpPara)
            Next
        End With
        FileClose(fn)
    End Sub

    Private Sub btnDataDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataDelete.Click
        Dim mes As String = "現在の形状データをすべて消去します。よろしいですか。"
        Dim result As DialogResult = MessageBox.Show(mes, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim Row As Integer
        Dim Col As Integer
        ' After a Yes, empties columns 0 to 3 of every point row, resets all class choices to -1
        ' and greys every colour, then redraws; FGrid1 and the change flags are left as they are.
        With FGrid
            For Row = 0 To mDraw.MaxRow - 1
                For Col = 0 To 3
                    .Item(Col, Row).Value = ""
                Next Col
            Next Row
        End With

        Dim i As Integer
        For i = 0 To GetUbound(ListSelectedIndex, 0)
            ListSelectedIndex(i) = -1
        Next i

        ' Colours 0 to 50 are reset here.
        For i = 0 To 50
            SlopeColor(i) = RGB(192, 192, 192)
        Next i

        pict.Refresh()


    End Sub

    Private Sub btnDeletePara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePara.Click
        Dim mes As String = "現在の設定パラメータをすべて消去します。よろしいですか。"
        Dim result As DialogResult = MessageBox.Show(mes, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim Row As Integer
        Dim Col As Integer
        ' After a Yes, empties the nine cells of the ten FGrid1 rows and sets each Combo2 by
        ' SelectedItem to its row number, then clears the class column of FGrid rows 0 to MaxRow -
        ' 2, resets class choices and greys all colours.
        With FGrid1
            For Row = 2 To 11
                For Col = 1 To 9
                    .Item(Col - 1, Row - 2).Value = ""
                Next Col
                Combo2(Row - 2).SelectedItem = Row - 2
            Next Row
        End With

        With FGrid
            Dim RowCount As Integer
            For RowCount = 0 To mDraw.MaxRow - 2
                .Item(3, RowCount).Value = ""
            Next
        End With

        Dim i As Integer
        For i = 0 To GetUbound(ListSelectedIndex, 0)
            ListSelectedIndex(i) = -1
        Next i

        ' Like the shape reset, this also greys entry 0.
        For i = 0 To 50
            SlopeColor(i) = RGB(192, 192, 192)
        Next i

        pict.Refresh()

    End Sub

    Private Sub ListBox1_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.VisibleChanged
        'ダイアログが非表示状態になった時、グリッドビューにフォーカスを移す。
        If CType(sender, ListBox).Visible = False Then
            FGrid.Select()
        End If
    End Sub

    Private Sub FGrid_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FGrid.MouseMove
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ' tmpRowIndex is Static, so it survives between calls and holds the row whose column-3
        ' tooltip was set last; that tooltip is cleared on each move before a new one is set, and
        ' the index returns to -1 whenever none is set. Moves outside any row return early and
        ' leave it in place.
        Static tmpRowIndex As Integer = -1
        Dim info As DataGridView.HitTestInfo = dgv.HitTest(e.X, e.Y)

        '移動先セルの行インデックスを取得する
        If info.RowIndex = -1 Then
            Return
        End If

        Dim val As String
        If Not dgv.Item(3, info.RowIndex).Value Is Nothing Then
            val = CStr(dgv.Item(3, info.RowIndex).Value)
        Else
            val = String.Empty
        End If
        '移動する前の箇所もチェックする
        If tmpRowIndex <> -1 Then
            dgv.Item(3, tmpRowIndex).ToolTipText = Nothing
        End If
        ' Only a non-empty column-3 cell under the pointer gets its own text as tooltip.
        If info.ColumnIndex = 3 Then
            If val <> String.Empty Then
                Dim dispChar As String = dgv.Item(3, info.RowIndex).ToolTipText
                If dgv.Item(3, info.RowIndex).ToolTipText <> vbNullChar Then
                    dgv.Item(3, info.RowIndex).ToolTipText = CStr(val)
                    tmpRowIndex = info.RowIndex
                Else
                    tmpRowIndex = -1
                End If
            Else
                tmpRowIndex = -1
            End If
        Else
            tmpRowIndex = -1
        End If
    End Sub

#Region "スロープ表示"
    Private Sub HScroll1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HScroll1.ValueChanged
        ' BackPanel moves left as the bar value grows, measured from its base currentLeft; the
        ' value is also kept in Hslope.
        BackPanel.Left = currentLeft - HScroll1.Value
        Hslope = HScroll1.Value
    End Sub

    Private Sub VScroll1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VScroll1.ValueChanged
        ' BackPanel moves up as the bar value grows, measured from its base currentTop; the value
        ' is also kept in Vslope.
        BackPanel.Top = currentTop - VScroll1.Value
        Vslope = VScroll1.Value

    End Sub

    ''' <summary>
    ''' Draws the profile of the grid rows that have both X and Y, in the segment colours, over a
    ''' grid, scaled to fit pict (pict itself is enlarged by SizeRate).
    ''' </summary>
    Private Sub pict_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pict.Paint
        Dim i, n As Integer
        Dim xmin, xmax, ymin, ymax, pitch, v As Single
        Dim g As Graphics = e.Graphics
        ' Cleared first so that every early exit leaves SlopeScale at 0, which 斜面部分強調表示 treats as
        ' nothing drawn.
        SlopeScale = 0
        ' The grid gets its rows in slopeshape_Shown (ControlSetting).
        If FGrid.Rows.Count < MaxRow Then Exit Sub
        ' Bounds are taken only over rows with both X and Y; Val reads the leading number of the
        ' text, so text that is not numeric counts as 0.
        xmin = Single.MaxValue : ymin = Single.MaxValue : xmax = Single.MinValue : ymax = Single.MinValue
        For i = 0 To MaxRow - 1
            If IsSlopePoint(i) Then
                n = n + 1
                xmin = Math.Min(xmin, CSng(Val(FGrid.Item(0, i).Value))) : xmax = Math.Max(xmax, CSng(Val(FGrid.Item(0, i).Value)))
                ymin = Math.Min(ymin, CSng(Val(FGrid.Item(1, i).Value))) : ymax = Math.Max(ymax, CSng(Val(FGrid.Item(1, i).Value)))
            End If
        Next
        ' At least two points are needed for a line.
        If n < 2 Then Exit Sub
        ' 目盛間隔は 1, 2, 5 × 10^n で、長い方の辺が 4～10 目盛になるもの
        v = Math.Max(Math.Max(xmax - xmin, ymax - ymin), 0.001)
        pitch = CSng(10 ^ Int(Math.Log10(v / 4)))
        If v / pitch > 20 Then
            pitch = pitch * 5
        ElseIf v / pitch > 8 Then
            pitch = pitch * 2
        End If
        ' Bounds snap outwards to pitch multiples: with pitch 5, xmin 3.2 gives Int(0.64) * 5 = 0
        ' and xmax 40.2 gives -Int(-8.04) * 5 = 45.
        xmin = Int(xmin / pitch) * pitch : xmax = -Int(-xmax / pitch) * pitch
        ymin = Int(ymin / pitch) * pitch : ymax = -Int(-ymax / pitch) * pitch
        ' A flat or vertical profile would have zero extent on one axis; widening it by one pitch
        ' keeps the divisions below finite.
        If xmax = xmin Then xmax = xmin + pitch
        If ymax = ymin Then ymax = ymin + pitch
        SlopeXmin = xmin
        SlopeYmin = ymin
        ' The smaller of the two ratios is used for both axes, so the drawing fits pict and slopes
        ' keep their true angle.
        SlopeScale = Math.Min((pict.ClientSize.Width - 2 * SlopeMargin) / (xmax - xmin), (pict.ClientSize.Height - 2 * SlopeMargin) / (ymax - ymin))
        ' Zero or negative when pict is no larger than the two margins; nothing is drawn then.
        If SlopeScale <= 0 Then Exit Sub

        Using GridPen As New Pen(ToColor(GridColor)), fnt As New Font("ＭＳ Ｐゴシック", 8)
            ' The extra pitch / 2 lets the last grid line through despite Single rounding in the
            ' repeated Step.
            For v = xmin To xmax + pitch / 2 Step pitch
                ' Y pixels are measured up from the bottom margin, so larger Y values appear
                ' higher.
                g.DrawLine(GridPen, SlopeMargin + (v - xmin) * SlopeScale, pict.ClientSize.Height - SlopeMargin, SlopeMargin + (v - xmin) * SlopeScale, pict.ClientSize.Height - SlopeMargin - (ymax - ymin) * SlopeScale)
                g.DrawString(v.ToString(), fnt, Brushes.Black, SlopeMargin + (v - xmin) * SlopeScale - 6, pict.ClientSize.Height - SlopeMargin + 3)
            Next
            For v = ymin To ymax + pitch / 2 Step pitch
                g.DrawLine(GridPen, SlopeMargin, pict.ClientSize.Height - SlopeMargin - (v - ymin) * SlopeScale, SlopeMargin + (xmax - xmin) * SlopeScale, pict.ClientSize.Height - SlopeMargin - (v - ymin) * SlopeScale)
                g.DrawString(v.ToString(), fnt, Brushes.Black, 2, pict.ClientSize.Height - SlopeMargin - (v - ymin) * SlopeScale - 6)
            Next
        End Using
        ' 区間 i（行 i～i+1）の色は SlopeColor(i + 1)
        For i = 0 To MaxRow - 2
            ' A segment is drawn only when both of its rows are points, so an empty row breaks the
            ' line instead of joining across it.
            If IsSlopePoint(i) And IsSlopePoint(i + 1) Then
                Using SlopePen As New Pen(ToColor(SlopeColor(i + 1)), 2)
                    g.DrawLine(SlopePen, SlopePoint(i), SlopePoint(i + 1))
                End Using
            End If
        Next
    End Sub

    Private Function IsSlopePoint(ByVal Row As Integer) As Boolean
        ' True when both X and Y cells hold text; & "" makes Nothing count as empty, and text that
        ' is not a number still counts as a point.
        Return FGrid.Item(0, Row).Value & "" <> "" And FGrid.Item(1, Row).Value & "" <> ""
    End Function

    Private Function SlopePoint(ByVal Row As Integer) As PointF
        ' Uses the mapping from the last pict_Paint. E.g. SlopeXmin 0, SlopeYmin 0, SlopeScale 10
        ' and client height 300: X = 5, Y = 2 gives (30 + 50, 300 - 30 - 20) = (80, 250).
        Return New PointF(SlopeMargin + (CSng(Val(FGrid.Item(0, Row).Value)) - SlopeXmin) * SlopeScale, _
                          pict.ClientSize.Height - SlopeMargin - (CSng(Val(FGrid.Item(1, Row).Value)) - SlopeYmin) * SlopeScale)
    End Function

    ''' <summary>
    ''' Marks the segment of the current row (CurrentRowNo, 1-based) in red over the drawn profile.
    ''' </summary>
    Private Sub 斜面部分強調表示()
        ' CurrentRowNo is one-based, so i is the zero-based start of the segment to rows i and i +
        ' 1; the last row starts no segment.
        Dim i As Integer = CurrentRowNo - 1
        If SlopeScale <= 0 Or i < 0 Or i >= MaxRow - 1 Then Exit Sub
        If Not (IsSlopePoint(i) And IsSlopePoint(i + 1)) Then Exit Sub
        ' Drawn through CreateGraphics, so the red mark lasts only until pict paints again.
        Using g As Graphics = pict.CreateGraphics, RedPen As New Pen(Color.Red, 4)
            g.DrawLine(RedPen, SlopePoint(i), SlopePoint(i + 1))
        End Using
    End Sub

    Private Sub btnBig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBig.Click
        ' Doubling from 1 and capping at 8 limits SizeRate to 1, 2, 4 and 8.
        If SizeRate >= 8 Then Exit Sub
        SizeRate = SizeRate * 2
        Call PictZoom()
    End Sub

    Private Sub btnSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmall.Click
        If SizeRate <= 1 Then Exit Sub
        SizeRate = SizeRate / 2
        Call PictZoom()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' The base size is taken again from the current PanelConfirm client area, so after the
        ' form is resized the reset fits the new panel.
        SizeRate = 1.0#
        OrgPictWidth = PanelConfirm.ClientSize.Width
        OrgPictHeight = PanelConfirm.ClientSize.Height
        Call PictZoom()
    End Sub

    ''' <summary>
    ''' pict becomes SizeRate times its base size; HScroll2/VScroll2 move it inside PanelConfirm,
    ''' keeping the centre of the view.
    ''' </summary>
    Private Sub PictZoom()
        ' The visible area is the panel minus the scrollbars, and cx, cy are the fractions of pict
        ' at its centre, taken before the resize. E.g. w = 400, HScroll2 value 200, width 800: cx
        ' = 0.5; after doubling to 1600 the value becomes 0.5 * 1600 - 200 = 600, within the clamp
        ' 0 to 1200.
        Dim w As Integer = PanelConfirm.ClientSize.Width - VScroll2.Width
        Dim h As Integer = PanelConfirm.ClientSize.Height - HScroll2.Height
        Dim cx As Double = (HScroll2.Value + w / 2) / pict.Width
        Dim cy As Double = (VScroll2.Value + h / 2) / pict.Height
        pict.SetBounds(0, 0, CInt(OrgPictWidth * SizeRate), CInt(OrgPictHeight * SizeRate))
        HScroll2.Visible = SizeRate > 1
        VScroll2.Visible = SizeRate > 1
        HScroll2.SetBounds(0, h, w, HScroll2.Height)
        VScroll2.SetBounds(w, 0, VScroll2.Width, h)
        ' Values are zeroed before the new limits are set, so Value stays inside the range while
        ' Maximum changes; through the ValueChanged handlers this also moves pict back to the
        ' panel origin.
        HScroll2.Value = 0
        VScroll2.Value = 0
        If SizeRate > 1 Then
            ' With Maximum = width - 1 and LargeChange = w, the highest value the bar lets a user
            ' reach is width - w, the same bound the centring clamp uses.
            HScroll2.LargeChange = w : HScroll2.SmallChange = 20 : HScroll2.Maximum = pict.Width - 1
            VScroll2.LargeChange = h : VScroll2.SmallChange = 20 : VScroll2.Maximum = pict.Height - 1
            HScroll2.Value = CInt(Math.Max(0, Math.Min(pict.Width - w, cx * pict.Width - w / 2)))
            VScroll2.Value = CInt(Math.Max(0, Math.Min(pict.Height - h, cy * pict.Height - h / 2)))
            HScroll2.BringToFront()
            VScroll2.BringToFront()
        End If
        pict.Refresh()
    End Sub

    Private Sub HScroll2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScroll2.ValueChanged
        ' pict moves left and up inside PanelConfirm by the bar values, showing the scrolled part.
        pict.Left = -HScroll2.Value
    End Sub

    Private Sub VScroll2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll2.ValueChanged
        pict.Top = -VScroll2.Value
    End Sub
#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Restores flg(1) and flg(2) from Flagold and reports Cancel through m_ReturnDialog before
        ' closing.
        DoOpacity(Me)
        flg(1) = Flagold(1)
        flg(2) = Flagold(2)
        m_ReturnDialog = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the window place for the next Load and for Option.ini, and removes the handlers that
    ''' Load and SetComboBox added.
    ''' </summary>
    Private Sub slopeshape_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim rc As Rectangle = Me.Bounds
        ' When maximized or minimized, RestoreBounds gives the normal-state place, and a minimized
        ' state is stored as Normal so the form does not reopen minimized.
        If WindowState <> FormWindowState.Normal Then rc = RestoreBounds
        m_slopeshapeLeft = rc.Left
        m_slopeshapeTop = rc.Top
        m_slopeshapeWidth = rc.Width
        m_slopeshapeHeight = rc.Height
        If WindowState = FormWindowState.Minimized Then
            m_slopeshapeWindowState = FormWindowState.Normal
        Else
            m_slopeshapeWindowState = WindowState
        End If
        DoOpacity(Me)
        ' SystemEvents is static and keeps a reference to its handlers, so the form detaches
        ' before closing.
        RemoveHandler Microsoft.Win32.SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_UserPreferencesChanged
        Call ControlHandlerDispose()
    End Sub

    ''' <summary>
    ''' Reads Evlatia.ini, written by 規定値として保存, back into the parameter grid and colours.
    ''' </summary>
    Private Sub 規定値に戻す_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 規定値に戻す.Click
        Dim mes As String = "パラメータを規定値に戻します。よろしいですか。"
        Dim result As DialogResult = MessageBox.Show(mes, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Reads ten rows of nine strings and one class number, in the order 規定値として保存_Click writes
        ' them, and sets each Combo2 to number - 1.
        Dim filename As String = GetSettingFileFolderPath()
        If Not filename.Substring(filename.Length - 1, 1) = m_strPathSeparatorChar Then
            filename = filename & m_strPathSeparatorChar
        End If
        filename = filename & "Evlatia.ini"
        Dim fn As Integer = FreeFile()
        Dim i, j, tmpPara As Integer
        Dim strData As String = ""
        Try
            FileOpen(fn, filename, OpenMode.Input)
            For i = 0 To 9
                For j = 0 To 8
                    Input(fn, strData)
                    FGrid1.Item(j, i).Value = strData
                Next
                Input(fn, tmpPara)
                Combo2(i).SelectedIndex = tmpPara - 1
            Next
            FileClose(fn)
        Catch ex As Exception
            ' A missing or short file stops at the failing row: rows already read stay, the error
            ' is shown, and the grid is still refreshed below.
            FileClose(fn)
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        FGrid1.Refresh()
        If flg(2) Then FlagNewPara = True
    End Sub

End Class
