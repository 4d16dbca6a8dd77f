' Handles keyboard editing, input filtering, display formatting, range checks and cross-table
' bookkeeping for two DataGridViews on this form. FGrid holds up to MaxRow rows of X, Y, a
' column-2 coefficient and a column-3 key. FGrid1 holds ten rows of a column-0 name and eight
' numbers. Three arrays tie the tables together: ListSelectedIndex maps each FGrid row (1-based)
' to an FGrid1 row or -1, Combo2 is indexed by FGrid1 row, and SlopeColor (1-based by FGrid row)
' is rebuilt from both. Every row shift updates ListSelectedIndex before SlopeColor is rebuilt,
' and then redraws pict. Most handlers do nothing until FlagFormShown is True.
Partial Public Class slopeshape
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Set to the 1-based number of the last FGrid row whose column 0 or 1 has a value, or 1 when
    ''' there is none. It is recomputed before column-2 read-only state and BtnEnabled are set.
    ''' Example: data in rows 0 to 2 gives 3.
    ''' </summary>
    Private InputRow As Integer
    ''' <summary>
    ''' Set to the 1-based number of the FGrid row just entered, right before pict.Refresh, so the
    ''' repaint sees the new row.
    ''' </summary>
    Private CurrentRowNo As Integer
    ''' <summary>
    ''' This flag and the next one are set by the Enter handlers after Select and cleared by the
    ''' LostFocus handlers, so Select runs once each time a grid gains focus.
    ''' </summary>
    Private FGridGetFocus As Boolean        ' 入力テーブルがフォーカスを持っているか
    Private FGrid1GetFocus As Boolean       ' 入力テーブルがフォーカスを持っているか
    ''' <summary>
    ''' Each handler in this class that tests this flag returns at once while it is False.
    ''' </summary>
    Private FlagFormShown As Boolean
    ''' <summary>
    ''' VB gives each variable in this declaration its own New instance. The first style marks
    ''' editable column-2 cells in FGrid and the second marks read-only ones.
    ''' </summary>
    Private DefaultCellStyle, InputLimitCellStyle As New DataGridViewCellStyle

#Region "地形形状入力テーブルのキーダウンイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルのキーダウンイベント
    ' **************************************************************
    Private Sub FGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGrid.KeyDown
        Dim i, sx, sy, ex, ey As Integer
        Dim k, j, index, kk, ek As Integer
        Dim record As String
        Dim m As DialogResult
        With FGrid
            ' NNP ends as the 0-based index of the last row with an X or Y value. It is 0 both for
            ' an empty table and when only row 0 has data. Single-row Delete and the CellEnter
            ' highlight depend on it.
            NNP = 0
            For k = 0 To MaxRow - 1
                If .Item(0, k).Value <> "" Or .Item(1, k).Value <> "" Then
                    NNP = k
                End If
            Next k
            ' Only the first and last entries of SelectedCells form the bounding box. sx holds a
            ' column index at first and is then reused for the top row.
            i = .SelectedCells.Count - 1
            sx = .SelectedCells.Item(0).ColumnIndex
            ex = .SelectedCells.Item(i).ColumnIndex
            ' sy and ey become the lower and higher column. Example: a first cell in column 2 and
            ' a last cell in column 0 give sy=0 and ey=2.
            If sx < ex Then
                sy = sx
                ey = ex
            Else
                sy = ex
                ey = sx
            End If
            ' sx becomes the top row and ek the bottom row. Example: rows 5 and 3 give sx=3 and
            ' ek=5.
            sx = .SelectedCells.Item(0).RowIndex
            kk = .SelectedCells.Item(i).RowIndex
            If sx < kk Then
                ek = kk
            Else
                ek = sx
                sx = kk
            End If
        End With
        Select Case e.KeyCode
            Case Keys.Enter                                     ' Enter 
                With FGrid
                    ' Enter moves from column 0 to column 1 on the same row. From any other column
                    ' it moves to column 0 of the next row, and row 50 wraps back to row 0.
                    If .CurrentCell.ColumnIndex = 0 Then
                        .CurrentCell = .Item(.CurrentCell.ColumnIndex + 1, .CurrentCell.RowIndex)
                    Else
                        If .CurrentCell.RowIndex < 50 Then
                            .CurrentCell = .Item(0, .CurrentCell.RowIndex + 1)
                        ElseIf .CurrentCell.RowIndex = 50 Then
                            .CurrentCell = .Item(0, 0)
                        End If
                    End If
                End With
                If k < MaxRow - 2 Then
                    ListSelectedIndex(k + 1) = ListSelectedIndex(k + 2)
                Else
                    ListSelectedIndex(k + 1) = -1
                End If
                ' Handled suppresses the grid's own Enter move. Exit Sub skips the row and button
                ' refresh below, since Enter changes no data.
                e.Handled = True
                Exit Sub
            Case Keys.Delete                                    ' Delete
                ' Only a selection spanning several rows clears a rectangle. A single row, even
                ' with several cells selected, goes to the confirm-and-remove branch.
                If ek <> sx Then                                    ' 複数行選択削除
                    With FGrid
                        For i = sx To ek
                            For j = sy To ey
                                .Item(j, i).Value = ""
                            Next j
                        Next i
                        ' When column 3 is the rightmost selected column, the cleared rows lose
                        ' their FGrid1 link and every colour is rebuilt.
                        If ey = 3 Then                              ' 拡張色削除
                            For j = sx To ek
                                ListSelectedIndex(j + 1) = -1
                            Next j
                            ' For each row i, SlopeColor(i+1) repeats the previous row's colour
                            ' when column 3 is empty. Otherwise it takes ss at one past the
                            ' SelectedIndex of the Combo2 chosen by that row's ListSelectedIndex.
                            ' Example: an empty row 4 copies SlopeColor(4) into SlopeColor(5).
                            For i = 0 To 48
                                If .Item(3, i).Value = "" Then
                                    SlopeColor(i + 1) = SlopeColor(i)
                                Else
                                    j = ListSelectedIndex(i + 1)
                                    index = Combo2(j).SelectedIndex + 1
                                    SlopeColor(i + 1) = ss(index)
                                End If
                            Next i

                        End If
                        ' The selection collapses to the top-left cell of the cleared block.
                        .ClearSelection()
                        .Item(sy, sx).Selected = True
                        .CurrentCell = .Item(sy, sx)
                    End With
                Else                                                ' １行選択削除
                    ' A row more than one past the last data row is blank, so it returns with no
                    ' prompt. The row just after the last data row can still be removed.
                    If sx > NNP + 1 Then Exit Sub                       ' 空白行
                    record = " 一行削除します。よろしいですか。"
                    m = MessageBox.Show(record, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If m = System.Windows.Forms.DialogResult.No Then Exit Sub
                    With FGrid
                        ' Each row below moves up one, together with its ListSelectedIndex entry.
                        ' The entry for the last row becomes -1 once the loop reaches MaxRow-2.
                        For k = sx To MaxRow - 2                    ' 選択行より下のレコードを上へコピー
                            For j = 0 To 2
                                .Item(j, k).Value = .Item(j, k + 1).Value
                            Next j
                            .Item(3, k).Value = .Item(3, k + 1).Value
                            If k < MaxRow - 2 Then
                                ListSelectedIndex(k + 1) = ListSelectedIndex(k + 2)
                            Else
                                ListSelectedIndex(k + 1) = -1
                            End If
                        Next k
                        ' The last row is emptied because its content has already moved up.
                        For j = 0 To 3                              ' 最終行データクリア
                            .Item(j, MaxRow - 1).Value = ""
                        Next j

                        ' The colours are rebuilt with the same rule as above, using the shifted
                        ' links.
                        For i = 0 To 48                             ' 地形形状色更新
                            If .Item(3, i).Value = "" Then
                                SlopeColor(i + 1) = SlopeColor(i)
                            Else
                                j = ListSelectedIndex(i + 1)
                                index = Combo2(j).SelectedIndex + 1
                                SlopeColor(i + 1) = ss(index)
                            End If
                        Next i

                        .ClearSelection()
                        .Item(0, sx).Selected = True
                        .CurrentCell = .Item(0, sx)
                    End With
                    ' The rebuild loop stops at row 48, so SlopeColor(50) repeats SlopeColor(49).
                    SlopeColor(50) = SlopeColor(49)
                End If
                ' Delete does not exit here. It continues to the InputRow and button refresh after
                ' End Select.
                pict.Refresh()
                If flg(1) Then FlagNewShape = True

            Case Keys.Insert                                    ' Insert
                With FGrid
                    ' Rows are copied bottom-up so each row is read before it is overwritten, and
                    ' row MaxRow-1's old content is dropped. The blank row opens at the top row of
                    ' the selection, with no prompt.
                    For k = MaxRow - 2 To sx Step -1              ' 選択行より下のレコードを下へコピー
                        For j = 0 To 3
                            .Item(j, k + 1).Value = .Item(j, k).Value
                        Next j
                        ListSelectedIndex(k + 1) = ListSelectedIndex(k)
                    Next k
                    .Item(0, sx).Value = ""                         ' 選択行 空白セット
                    .Item(1, sx).Value = ""
                    .Item(2, sx).Value = ""
                    .Item(3, sx).Value = ""
                    ' The new blank row has no FGrid1 link.
                    ListSelectedIndex(sx + 1) = -1
                    .ClearSelection()
                    .Item(0, sx).Selected = True
                    .CurrentCell = .Item(0, sx)
                End With
                ' Colours shift down in step with the rows. Row sx keeps the colour it already
                ' had.
                For i = 48 To sx Step -1                            ' 地形形状色更新
                    SlopeColor(i + 1) = SlopeColor(i)
                Next i
                SlopeColor(50) = SlopeColor(49)
            Case Else
                ' Other keys keep the grid's default handling and skip the refresh below.
                Exit Sub
        End Select
        With FGrid
            ' After Delete or Insert, InputRow, column-2 editing and the buttons are brought back
            ' in line with the data.
            InputRow = 1
            For k = 1 To MaxRow
                If .Item(0, k - 1).Value <> "" Or .Item(1, k - 1).Value <> "" Then
                    InputRow = k
                End If
            Next k

            ' The second loop starts at InputRow, so the last data row also ends read-only in
            ' column 2. Example: with InputRow=3, rows 0 and 1 are editable and rows 2 onward are
            ' read-only.
            For k = 1 To InputRow                               ' 拡がり幅値の入力を許可
                .Item(2, k - 1).ReadOnly = False
                .Item(2, k - 1).Style = DefaultCellStyle
            Next k
            For k = InputRow To MaxRow                          ' 最終行入力以降は入力不可
                .Item(2, k - 1).ReadOnly = True
                .Item(2, k - 1).Style = InputLimitCellStyle
            Next k
        End With
        ' BtnEnabled takes 0-based indexes. With InputRow=3, buttons 0 and 1 are enabled and
        ' buttons 2 to 49 are disabled.
        For k = 1 To InputRow - 1                               ' 不要ボタンをグレーアウト
            BtnEnabled(k - 1, True)
        Next k
        For k = InputRow To 50
            BtnEnabled(k - 1, False)
        Next k
        pict.Refresh()
        If flg(1) Then FlagNewShape = True
    End Sub
#End Region

#Region "Form2 Gridのキーダウンイベント"
    ' **************************************************************
    ' 　機能：形状番号入力テーブルのキーダウンイベント
    ' **************************************************************
    Private Sub FGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGrid1.KeyDown
        Dim i, sx, sy, ex, ey As Integer
        Dim k, j, index, kk, n As Integer
        Dim record As String
        Dim m As DialogResult
        Dim sKey As String
        ' Both flags stay False while this handler changes cells and Combo2. They are set back to
        ' True on every return path, including a declined prompt.
        FlagComboClick = False
        FlagImageComboClick = False
        With FGrid1
            i = .SelectedCells.Count - 1
            sx = .SelectedCells.Item(0).ColumnIndex
            ex = .SelectedCells.Item(i).ColumnIndex
            If sx < ex Then
                sy = sx
                ey = ex
            Else
                sy = ex
                ey = sx
            End If
            ' After this step, k is the bottom row and sx the top row of the selection.
            sx = .SelectedCells.Item(0).RowIndex
            kk = .SelectedCells.Item(i).RowIndex
            If sx < kk Then
                k = kk
            Else
                k = sx
                sx = kk
            End If
        End With
        Select Case e.KeyCode
            Case Keys.Delete                                    ' Delete
                ' Clearing a rectangle touches only FGrid1 cells. Combo2 and the links from FGrid
                ' stay unchanged.
                If k <> sx Then                                     ' 複数行選択削除
                    With FGrid1
                        For i = sx To k
                            For j = sy To ey
                                .Item(j, i).Value = ""
                            Next j
                        Next i
                        .ClearSelection()
                        .Item(sy, sx).Selected = True
                        .CurrentCell = .Item(sy, sx)
                    End With
                Else
                    record = " 一行削除します。よろしいですか。"
                    m = MessageBox.Show(record, "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If m = System.Windows.Forms.DialogResult.No Then
                        FlagComboClick = True
                        FlagImageComboClick = True
                        Exit Sub
                    End If
                    ' The name is read before the shift overwrites row sx, because it is needed to
                    ' find the FGrid rows that point at it.
                    sKey = FGrid1.Item(0, sx).Value
                    With FGrid1
                        ' FGrid1 has rows 0 to 9. Rows below sx move up over columns 0 to 8, and
                        ' row 9 is emptied.
                        For k = sx To 8
                            For j = 0 To 8
                                .Item(j, k).Value = .Item(j, k + 1).Value
                            Next j
                        Next k

                        For j = 0 To 8                             ' 最終行データクリア
                            .Item(j, 9).Value = ""
                        Next j
                        ' The Combo2 selections move up in step, and the freed last one is set to
                        ' SelectedIndex 9.
                        For k = sx To 8
                            Combo2(k).SelectedIndex = Combo2(k + 1).SelectedIndex
                        Next k

                        Combo2(9).SelectedIndex = 9

                        ' FGrid rows whose column 3 holds the deleted name have that key cleared
                        ' and their link set to -1.
                        For k = 0 To MaxRow - 2
                            If FGrid.Item(3, k).Value = sKey Then
                                FGrid.Item(3, k).Value = ""
                                ListSelectedIndex(k + 1) = -1

                            End If
                        Next k

                        ' Links at or after sx shift down one so they follow the rows that moved.
                        ' Example: with sx=2, a link to 4 becomes 3. Links of -1 never match
                        ' because sx is at least 0.
                        For i = 0 To MaxRow - 2
                            If ListSelectedIndex(i + 1) >= sx Then
                                n = ListSelectedIndex(i + 1)
                                ListSelectedIndex(i + 1) = n - 1
                            End If
                        Next i

                        ' FGrid's colours are rebuilt from the renumbered links with the same rule
                        ' as FGrid_KeyDown.
                        For i = 0 To 48                             ' 地形形状色更新
                            If FGrid.Item(3, i).Value = "" Then
                                SlopeColor(i + 1) = SlopeColor(i)
                            Else
                                j = ListSelectedIndex(i + 1)
                                index = Combo2(j).SelectedIndex + 1
                                SlopeColor(i + 1) = ss(index)
                            End If
                        Next i
                        SlopeColor(50) = SlopeColor(49)
                        pict.Refresh()
                    End With

                End If
                ' Both delete paths end with column 0 of the top row selected.
                With FGrid1
                    .ClearSelection()
                    .Item(0, sx).Selected = True
                    .CurrentCell = .Item(0, sx)
                    If flg(2) Then FlagNewPara = True
                End With

            Case Keys.Insert                                    ' Insert
                With FGrid1
                    ' Rows are copied bottom-up into the next row, so row 9's old content is lost.
                    For k = 8 To sx Step -1                             ' 選択行より下のレコードを下へコピー
                        For j = 0 To 8
                            .Item(j, k + 1).Value = .Item(j, k).Value
                        Next j

                    Next k
                    For j = 0 To 8                                      ' 選択行 空白セット
                        .Item(j, sx).Value = ""
                    Next j


                    ' The Combo2 selections move down in step, and the new row's Combo2 is given
                    ' an index equal to its own row number.
                    For j = 9 To sx + 1 Step -1
                        Combo2(j).SelectedIndex = Combo2(j - 1).SelectedIndex
                    Next j
                    Combo2(sx).SelectedIndex = sx

                    ' Links at or after sx move up one so FGrid rows keep pointing at the same
                    ' data. Example: with sx=2, a link to 2 becomes 3.
                    For i = 0 To MaxRow - 2
                        If ListSelectedIndex(i + 1) >= sx Then
                            n = ListSelectedIndex(i + 1)
                            ListSelectedIndex(i + 1) = n + 1
                        End If
                    Next i

                    For i = 0 To 48                             ' 地形形状色更新
                        If FGrid.Item(3, i).Value = "" Then
                            SlopeColor(i + 1) = SlopeColor(i)
                        Else
                            j = ListSelectedIndex(i + 1)
                            index = Combo2(j).SelectedIndex + 1
                            SlopeColor(i + 1) = ss(index)
                        End If
                    Next i
                    SlopeColor(50) = SlopeColor(49)
                    pict.Refresh()

                    .ClearSelection()
                    .Item(0, sx).Selected = True
                    .CurrentCell = .Item(0, sx)
                    If flg(2) Then FlagNewPara = True
                End With
        End Select
        ' The flags are restored here for every path that reaches the end.
        FlagComboClick = True
        FlagImageComboClick = True
    End Sub


#End Region

#Region "編集用テキストボックスのイベント登録"
    ' The grid reuses its editing TextBox, so each handler is removed before it is added once.
    Private Sub FGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles FGrid.EditingControlShowing
        ' TryCast returns Nothing for editors that are not text boxes, and those get no handlers.
        Dim editBox As DataGridViewTextBoxEditingControl = TryCast(e.Control, DataGridViewTextBoxEditingControl)
        If editBox Is Nothing Then Exit Sub
        RemoveHandler editBox.PreviewKeyDown, AddressOf FGridTextBox_PreviewKeyDown
        RemoveHandler editBox.KeyPress, AddressOf FGridTextBox_KeyPress
        RemoveHandler editBox.Leave, AddressOf FGridTextBox_Leave
        ' FGrid's editor gets three handlers: Enter navigation, the character filter and the
        ' change check on leaving.
        AddHandler editBox.PreviewKeyDown, AddressOf FGridTextBox_PreviewKeyDown
        AddHandler editBox.KeyPress, AddressOf FGridTextBox_KeyPress
        AddHandler editBox.Leave, AddressOf FGridTextBox_Leave
    End Sub

    ''' <summary>
    ''' FGrid1's editor gets only the character filter.
    ''' </summary>
    Private Sub FGrid1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles FGrid1.EditingControlShowing
        Dim editBox As DataGridViewTextBoxEditingControl = TryCast(e.Control, DataGridViewTextBoxEditingControl)
        If editBox Is Nothing Then Exit Sub
        RemoveHandler editBox.KeyPress, AddressOf FGrid1TextBox_KeyPress
        AddHandler editBox.KeyPress, AddressOf FGrid1TextBox_KeyPress
    End Sub
#End Region

#Region "地形形状入力テーブルのプレビューキーダウンイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルのプレビューキーダウンイベント
    ' **************************************************************
    Private Sub FGridTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        ' This repeats FGrid_KeyDown's Enter navigation while a cell's text box is being edited.
        ' It skips the ListSelectedIndex and button bookkeeping.
        Select Case e.KeyCode
            Case Keys.Enter                                     ' Enter 
                With FGrid
                    If .CurrentCell.ColumnIndex = 0 Then
                        .CurrentCell = .Item(.CurrentCell.ColumnIndex + 1, .CurrentCell.RowIndex)
                    Else
                        If .CurrentCell.RowIndex < 50 Then
                            .CurrentCell = .Item(0, .CurrentCell.RowIndex + 1)
                        ElseIf .CurrentCell.RowIndex = 50 Then
                            .CurrentCell = .Item(0, 0)
                        End If
                    End If
                End With
        End Select
    End Sub
#End Region

#Region "地形形状入力用KeyPressイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルのKeyPressイベント
    ' **************************************************************
    Private Sub FGridTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim editBox As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
        Dim selText, sss As String
        Dim p As Integer
        Dim S As Char
        ' Accepted characters return with Handled still False. Every other character is refused by
        ' setting Handled to True.
        S = e.KeyChar

        If S = vbBack Then                                      ' バックスペース
            Exit Sub
        End If
        If S >= "0"c And S <= "9"c Then                         ' 0から9までの数字
            Exit Sub
        End If
        ' A '.' is refused only when the text already holds one that lies outside the selection
        ' being replaced. Example: "1.5" with nothing selected beeps and refuses the key, while
        ' the same text fully selected accepts it.
        If S = "." Then                                         ' .が入力された場合
            sss = editBox.Text
            If editBox.SelectionLength <> 0 Then                    ' テキスト選択中
                selText = sss.Substring(editBox.SelectionStart, editBox.SelectionLength)
                p = InStr(selText, ".")
                If p <> 0 Then Exit Sub
            End If
            p = InStr(sss, ".")
            If p <> 0 Then                                          ' 2つめの小数点
                Beep()
                e.Handled = True
            End If
            Exit Sub
        ElseIf S = "-" Then                                  ' -が入力された場合
            sss = editBox.Text
            If editBox.SelectionLength <> 0 Then                    ' テキスト選択中
                selText = sss.Substring(editBox.SelectionStart, editBox.SelectionLength)
                p = InStr(selText, "-")
                If p <> 0 Then Exit Sub
            End If
            p = InStr(sss, "-")
            If p <> 0 Then                                          ' 2つめのマイナス記号
                Beep()
                e.Handled = True
            End If
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub FGrid1TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim editBox As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
        Dim selText, sss As String
        Dim p As Integer
        Dim S As Char
        ' Column 0 of FGrid1 holds a name, so every character is accepted there.
        If FGrid1.CurrentCell.ColumnIndex = 0 Then Exit Sub

        S = e.KeyChar

        If S = vbBack Then                                      ' バックスペース
            Exit Sub
        End If
        If S >= "0"c And S <= "9"c Then                         ' 0から9までの数字
            Exit Sub
        End If

        ' The numeric columns allow one '.'. A '-' falls into the refusing branch, so it cannot be
        ' typed.
        If S = "." Then                                         ' .が入力された場合
            sss = editBox.Text
            If editBox.SelectionLength <> 0 Then                    ' テキスト選択中
                selText = sss.Substring(editBox.SelectionStart, editBox.SelectionLength)
                p = InStr(selText, ".")
                If p <> 0 Then Exit Sub
            End If
            p = InStr(sss, ".")
            If p <> 0 Then                                          ' 2つめの小数点
                Beep()
                e.Handled = True
            End If
        Else
            e.Handled = True
        End If
    End Sub
#End Region

#Region "地形形状入力テーブルEnterイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルEnterイベント
    ' **************************************************************
    Private Sub FGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid.Enter
        ' Select is skipped while a cell is being edited. The flag limits it to once until
        ' LostFocus clears the flag.
        If FGrid.IsCurrentCellInEditMode Then Exit Sub
        If Not FGridGetFocus Then
            FGrid.Select()
            FGridGetFocus = True
        End If
    End Sub
    Private Sub FGrid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid1.Enter
        If FGrid1.IsCurrentCellInEditMode Then Exit Sub
        If Not FGrid1GetFocus Then
            FGrid1.Select()
            FGrid1GetFocus = True
        End If
    End Sub
#End Region

#Region "地形形状入力テーブルLostFocusイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルLostFocusイベント
    ' **************************************************************
    Private Sub FGrid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid.LostFocus
        FGridGetFocus = False
    End Sub
    Private Sub FGrid1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid1.LostFocus
        FGrid1GetFocus = False
    End Sub
#End Region

#Region "地形形状入力テーブルCurrentCellChangedイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルCurrentCellChangedイベント
    ' **************************************************************
    Private Sub FGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid.CurrentCellChanged
        If Not FlagFormShown Then Exit Sub
    End Sub

#End Region

#Region "地形形状入力テーブルCellFormattingイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルCellFormattingイベント
    ' **************************************************************
    Private Sub FGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles FGrid.CellFormatting
        If Not FlagFormShown Then Exit Sub
        With CType(sender, DataGridView)
            ' Cells in edit mode are skipped so text is not rewritten while the user types.
            If .Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then Exit Sub
        End With
        ' Columns other than 3 are numeric. A non-empty value is stored back in "##0.000" form
        ' through Val. Example: "2.5" becomes "2.500", and text Val cannot read becomes "0.000".
        ' Writing only when the text differs stops repeated rewrites once a value is normalized.
        If e.ColumnIndex <> 3 Then
            If e.Value <> "" Then
                If e.Value <> Val(e.Value).ToString("##0.000") Then CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = Val(e.Value).ToString("##0.000")
            Else
                ' VB's string comparison treats Nothing as equal to "", so a Nothing cell is
                ' stored as "". The rest of this class compares cells against "".
                CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = ""
            End If
        Else
            If e.Value = "" Then CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = ""
        End If
    End Sub
    Private Sub FGrid1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles FGrid1.CellFormatting
        If Not FlagFormShown Then Exit Sub
        With CType(sender, DataGridView)
            If .Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then Exit Sub
        End With
        ' FGrid1 keeps its name column as text and normalizes columns 1 to 8 the same way.
        If e.ColumnIndex <> 0 Then
            If e.Value <> "" Then
                If e.Value <> Val(e.Value).ToString("##0.000") Then CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = Val(e.Value).ToString("##0.000")
            Else
                CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = ""
            End If
        Else
            If e.Value = "" Then CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Value = ""
        End If
    End Sub
#End Region

#Region "地形形状入力テーブルCellEnterイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルCellEnterイベント
    ' **************************************************************
    Private Sub FGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid.CellEnter
        Dim k As Integer
        If Not FlagFormShown Then Exit Sub
        ' The status bar shows the accepted range for the entered column. Column 2's text depends
        ' on Opt12.
        Select Case e.ColumnIndex
            Case 0, 1
                StatusStrip1.Items.Item(0).Text = "地形形状データ入力範囲  ---  0.000 ～ 1000.000 (m)"
            Case 2
                If Opt12 Then
                    StatusStrip1.Items.Item(0).Text = "等価摩擦係数入力範囲  ---  0.001 ～ 1.000"
                Else
                    StatusStrip1.Items.Item(0).Text = "抵抗係数入力範囲  ---  0.001 ～ 5.000"
                End If
        End Select
        ' This is the same InputRow, read-only and style refresh as the one after Delete and
        ' Insert.
        With FGrid
            InputRow = 1
            For k = 1 To MaxRow
                If .Item(0, k - 1).Value <> "" Or .Item(1, k - 1).Value <> "" Then
                    InputRow = k
                End If
            Next k

            For k = 1 To InputRow                               ' 拡がり幅値の入力を許可
                .Item(2, k - 1).ReadOnly = False
                .Item(2, k - 1).Style = DefaultCellStyle
            Next k
            For k = InputRow To MaxRow                          ' 最終行入力以降は入力不可
                .Item(2, k - 1).ReadOnly = True
                .Item(2, k - 1).Style = InputLimitCellStyle
            Next k
        End With
        For k = 1 To InputRow - 1                               ' 不要ボタンをグレーアウト
            BtnEnabled(k - 1, True)
        Next k
        ' Besides disabling buttons, this loop clears column 3 from row InputRow-1, the last data
        ' row, through row 49.
        For k = InputRow To 50
            BtnEnabled(k - 1, False)
            FGrid.Item(3, k - 1).Value = ""                     ' 以降 選択状態クリア
        Next k
        ' FlagClick suppresses the highlight for one CellEnter and is reset afterwards. The part
        ' highlight also needs a nonzero NNP.
        If Not FlagClick Then                                   ' 地形形状部グラフ強調処理
            CurrentRowNo = e.RowIndex + 1                           ' 選択行 変位
            pict.Refresh()                                          ' グラフ再表示
            If NNP <> 0 Then 斜面部分強調表示()                           ' 地形形状 強調表示
        End If
        FlagClick = False
    End Sub
    Private Sub FGrid1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid1.CellEnter
        If Not FlagFormShown Then Exit Sub
        ' The status bar shows the range or length limit for the entered FGrid1 column.
        Select Case e.ColumnIndex
            Case 0
                StatusStrip1.Items.Item(0).Text = "区分名称最大入力文字数  ---  全角換算で12文字以内"
            Case 1
                StatusStrip1.Items.Item(0).Text = "すべり摩擦係数(平均値)入力範囲  ---  0.010 ～ 1.000"
            Case 2
                StatusStrip1.Items.Item(0).Text = "すべり摩擦係数(標準偏差)入力範囲  ---  0.000 ～ 1.000"
            Case 3
                StatusStrip1.Items.Item(0).Text = "法線方向速度比(平均値)入力範囲  ---  0.010 ～ 1.000"
            Case 4
                StatusStrip1.Items.Item(0).Text = "法線方向速度比(標準偏差)入力範囲  ---  0.000 ～ 1.000"
            Case 5
                StatusStrip1.Items.Item(0).Text = "接線方向速度比(平均値)入力範囲  ---  0.010 ～ 1.000"
            Case 6
                StatusStrip1.Items.Item(0).Text = "接線方向速度比(標準偏差)入力範囲  ---  0.000 ～ 1.000"
            Case 7
                StatusStrip1.Items.Item(0).Text = "限界速度(平均値)入力範囲  ---  0.010 ～ 15.000 (m/s)"
            Case 8
                StatusStrip1.Items.Item(0).Text = "限界速度(標準偏差)入力範囲  ---  0.000 ～ 5.000 (m/s)"
        End Select
    End Sub
#End Region

#Region "Cell Validated"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルCellValidatedイベント
    ' **************************************************************
    Private Sub FGrid_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles FGrid.CellValidating
        Dim s1, s2 As String
        With CType(sender, DataGridView)
            ' A Nothing FormattedValue has nothing to check.
            If e.FormattedValue Is Nothing Then
                Exit Sub
            End If
        End With
        ' Val reads the edited text. A value above 1000 beeps, shows a message and empties the
        ' cell, and Cancel keeps the user in that cell. Text Val cannot read gives 0 and passes.
        If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then                     ' X,Y
            If Val(e.FormattedValue) > 1000 Then
                Beep()
                s1 = "入力値が不正です。" & vbCrLf & "0 ～ 1000 までの数値を入力して下さい。"
                MessageBox.Show(s1, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Value = Nothing
                e.Cancel = True
            End If
        ElseIf e.ColumnIndex = 2 Then                               ' 拡がり幅係数 | 等価摩擦係数
            ' Column 2's upper limit is 1 when Opt12 is set and 5 otherwise, matching the status
            ' text shown by CellEnter.
            If Opt12 Then
                If Val(e.FormattedValue) > 1 Then
                    Beep()
                    s2 = "0.001 ～ 1.000 "
                    s1 = "入力値が不正です。" & vbCrLf & s2 & "までの数値を入力して下さい。"
                    MessageBox.Show(s1, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Value = Nothing
                    e.Cancel = True
                End If
            Else
                If Val(e.FormattedValue) > 5 Then
                    Beep()
                    s2 = "0.001 ～ 5.000 "
                    s1 = "入力値が不正です。" & vbCrLf & s2 & "までの数値を入力して下さい。"
                    MessageBox.Show(s1, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Value = Nothing
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the edit box loses focus, FlagNewShape is set if flg(1) is on and the typed text
    ''' differs from the cell's stored value.
    ''' </summary>
    Private Sub FGridTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editingControl As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
        If flg(1) Then
            If editingControl.Text <> FGrid.CurrentCell.Value Then
                FlagNewShape = True
            End If
        End If
    End Sub

    Private Sub FGrid1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles FGrid1.CellValidating
        If Not FlagFormShown Then Exit Sub
    End Sub

#End Region

#Region "地形形状入力テーブルCellValueChangedイベント"
    ' **************************************************************
    ' 　機能：地形形状入力テーブルCellValueChangedイベント
    ' **************************************************************
    Private Sub FGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid.CellValueChanged
        If Not FlagFormShown Then Exit Sub

    End Sub
    Private Sub FGrid1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid1.CellValueChanged
        If Not FlagFormShown Then Exit Sub
    End Sub

#End Region

#Region "入力テーブルInvalidatedイベント"
    ' **************************************************************
    ' 　機能：入力テーブルInvalidatedイベント
    ' **************************************************************
    Private Sub FGrid_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles FGrid.Invalidated
        Dim k As Integer

        If Not FlagFormShown Then Exit Sub
        ' Cell access needs the rows to exist, so the handler returns while the grid has at most
        ' one row.
        If FGrid.Rows.Count <= 1 Then Exit Sub

        ' InputRow is found with a 0-based loop, giving the same result as the other handlers.
        ' This handler refreshes only the buttons, and it does so whenever the grid is
        ' invalidated.
        With FGrid
            InputRow = 1
            For k = 0 To MaxRow - 1
                If .Item(0, k).Value <> "" Or .Item(1, k).Value <> "" Then
                    InputRow = k + 1
                End If
            Next k
        End With


        For k = 1 To InputRow - 1
            BtnEnabled(k - 1, True)
        Next k
        For k = InputRow To 50
            BtnEnabled(k - 1, False)
        Next k
    End Sub
    Private Sub FGrid1_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles FGrid1.Invalidated
        If Not FlagFormShown Then Exit Sub
    End Sub
#End Region

#Region "グリッド行入力用RowEnterイベント"
    ' **************************************************************
    ' 　機能：グリッド行入力RowEnterイベント
    ' **************************************************************
    Private Sub FGrid_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid.RowEnter
        If Not FlagFormShown Then Exit Sub
        ' The 1-based row number is stored before pict is redrawn, so the repaint uses the new
        ' row.
        CurrentRowNo = e.RowIndex + 1
        pict.Refresh()
    End Sub
#End Region

#Region "選択行用MouseDownイベント"
    ' **************************************************************
    ' 　機能：選択行用MouseDownイベント
    ' **************************************************************
    Private Sub FGrid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FGrid.MouseDown
        Dim S As System.Windows.Forms.MouseButtons
        S = e.Button
        ' Any click on the grid hides ListBox1.
        ListBox1.Visible = False
        If (S = Windows.Forms.MouseButtons.Right) Then                                  ' マウス右ボタン
            ' The paste item is enabled only when the clipboard holds text. The menu is attached
            ' to the grid on a right click.
            If My.Computer.Clipboard.GetText <> String.Empty Then       ' クリップボード状態確認
                mnuPaste.Enabled = True
            Else
                mnuPaste.Enabled = False
            End If
            FGrid.ContextMenuStrip = mnuEdit
        End If
    End Sub
#End Region

    Private Sub BackPanel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BackPanel.MouseDown
        ' A click on the background panel also hides ListBox1.
        ListBox1.Visible = False

    End Sub

End Class
