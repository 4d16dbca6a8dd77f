' Lays out and paints the controls of the table form: it positions the grid and the picture boxes
' of each tab from the screen height, binds arrays of control references so that layout and events
' can address controls by index, and draws grid headers and prepared bitmaps. TabControlArrange
' reads ScreenYsize, SCY1, SCX1 and Ht and works through Frame1, Frm2, Picture2 and Label1, so
' ControlSetting has to fill those arrays first. Tabs 1 to 4 set their TabOpened flag so their
' layout runs once. The radio-button handlers store the chosen button's Tag in Opt3, Opt4 or Opt5
' for the current TableNO, clear one FlagTabReDraw entry and call テーブル画面表示. The Paint handlers
' copy prepared bitmap handles 1:1 into their picture boxes once FlagBitmapReady is set, the
' mouse-down handler looks for a press near one line of Line1 for the current table, and
' ControlHandlerDispose detaches the handlers that ControlSetting attached.
Partial Public Class table
    Inherits System.Windows.Forms.Form

#Region " テーブル画面サイズ変更 "
    '******************************************************************
    ' テーブル画面サイズ変更
    '******************************************************************
    Private Sub TabControlArrange(ByVal TabIndex As Integer)
        ' Vertical offset subtracted from every design-time Top below, so a larger screen moves
        ' controls up by more units. Heights between 769 and 1023 other than 864 match no branch
        ' and leave it at 0, so nothing is shifted up.
        Dim temp1 As Integer

        If ScreenYsize >= 1024 Then
            temp1 = 375
        ElseIf ScreenYsize = 864 Then
            temp1 = 317
        ElseIf ScreenYsize <= 768 Then
            temp1 = 282
        End If

        ' Each case lays out one tab page. Positions are design values divided by 15 and scaled by
        ' SCY1 vertically or SCX1 horizontally; for example, with ScreenYsize 1024 and SCY1 = 1,
        ' pict3.Top = (500 - 375) / 15 ≈ 8.3, stored as 8 in the Integer property.
        Select Case TabIndex
            Case 0
                ' This branch never sets TabOpened(0), so while it stays False the grid tab is
                ' laid out again on every call, unlike cases 1 to 4, which set their flag first.
                If TabOpened(0) = False Then
                    With pict3
                        .Top = (500 - temp1) * SCY1 / 15
                        ' pict3 takes FGrid's Left and Width, so it lines up with the grid only if
                        ' the grid already has its final horizontal size.
                        .Left = FGrid.Left
                        .Height = 7350 * SCY1 / 15
                        .Width = FGrid.Width
                    End With

                    ' Label24, Label110 and Label32 share one row at design value 8040, 260 units
                    ' above the grid's design Top of 8300.
                    Label24.Top = (8040 - temp1) * SCY1 / 15
                    Label110.Top = (8040 - temp1) * SCY1 / 15

                    ' Label1(0) is placed 2 pixels inside pict3's top-left corner and brought to
                    ' the front so the picture box under it does not hide it.
                    Label1(0).Left = pict3.Left + 2
                    Label1(0).Top = pict3.Top + 2
                    Label1(0).BringToFront()

                    Label32.Top = (8040 - temp1) * SCY1 / 15

                    ファイル保存.Top = (7860 - temp1) * SCY1 / 15

                    With FGrid
                        ' Example: (8300 - 375) / 15 ≈ 528 with SCY1 = 1. The height is counted in
                        ' whole rows: 8, 7 or 6 row heights plus the column header and 10, 9 or 8
                        ' extra pixels, fewer rows on shorter screens. A screen height that
                        ' matches no branch keeps the grid's current height.
                        .Top = (8300 - temp1) * SCY1 / 15
                        If ScreenYsize >= 1024 Then
                            .Height = .RowTemplate.Height * 8 + .ColumnHeadersHeight + 10
                        ElseIf ScreenYsize = 864 Then
                            .Height = .RowTemplate.Height * 7 + .ColumnHeadersHeight + 9
                        ElseIf ScreenYsize <= 768 Then
                            .Height = .RowTemplate.Height * 6 + .ColumnHeadersHeight + 8
                        End If
                    End With
                End If

            Case 1
                If TabOpened(1) = False Then
                    ' The flag is set before the layout, so this tab is arranged only the first
                    ' time it is handled.
                    TabOpened(1) = True

                    ' Picture2(0) is the same control as Panel2(0) and Picture20, bound in
                    ' ControlSetting. Setting Top to 2 moves its content back to the start.
                    Picture2(0).Top = 2
                    currentTop3 = Picture2(0).Top  '再描画の時、上から表示するため

                    ' Screens of 768 lines or fewer use a compact layout. Frame1(0) and Frm2(0)
                    ' sit 300 units further right (11000 instead of 10700), and the frame's Top
                    ' uses SCY1 + 0.03, e.g. (2850 - 282) * 1.03 / 15 ≈ 176 instead of ≈ 171 with
                    ' SCY1 = 1.
                    If ScreenYsize <= 768 Then
                        With Frame1(0)
                            'グループボックスのサイズ決定(往きサイズ縮小)
                            .Top = (2850 - temp1) * (SCY1 + 0.03) / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Frm2(0)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Picture3
                            '縮小された往きグループボックスに対する、色リストのサイズ調整
                            .Top = (6250 - temp1) * SCY1 / 15
                            ' Picture3 reaches down to the limit Ht - SSTab1.Top and right to
                            ' Frame1(0)'s right edge, so its size depends on Frame1(0) having been
                            ' placed just above.
                            .Height = Ht - SSTab1.Top - .Top
                            .Width = Frame1(0).Left + Frame1(0).Width - .Left
                            ' When less than 264 pixels of height remain, VScroll3 is shown
                            ' against Picture3's right edge with the same Top and Height, and its
                            ' position is restored from VSmove(3); e.g. a remaining height of 200
                            ' shows the bar and 300 hides it.
                            If .Height < 264 Then
                                With VScroll3
                                    .Visible = True
                                    .Top = Picture3.Top
                                    .Left = Picture3.Left + Picture3.Width
                                    .Height = Picture3.Height
                                    .Value = VSmove(3)
                                End With
                            Else
                                VScroll3.Visible = False
                            End If
                        End With
                        ' In the compact layout the panel starts at Picture3's left edge; the
                        ' larger layout below indents it by 28.
                        Picture2(0).Left = 0
                    Else
                        VScroll3.Visible = False

                        With Frame1(0)
                            'グループボックスのサイズ決定
                            .Top = (2850 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Frm2(0)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Picture3
                            .Top = (6250 - temp1) * SCY1 / 15
                            ' On larger screens the list is as large as the panel it shows (819 x
                            ' 280 in the designer, more where the font scales the form) and
                            ' VScroll3 stays hidden.
                            .Height = Picture2(0).Height
                            .Width = Picture2(0).Width
                        End With
                        Picture2(0).Left = 28
                    End If

                    ' Pic1 is 10200 units wide, so it ends left of Frame1(0), which is placed at
                    ' 10700 or 11000 units. Its Left keeps its designer value.
                    With Pic1
                        '往き図とラベルの移動
                        '解像度に応じた配置調整
                        .Top = (600 - temp1) * SCY1 / 15
                        .Height = 5550 * SCY1 / 15
                        .Width = 10200 * SCX1 / 15
                    End With
                    ' Label1(1) is pinned 2 pixels inside Pic1's top-left corner and brought in
                    ' front of the picture.
                    Label1(1).Left = Pic1.Left + 2
                    Label1(1).Top = Pic1.Top + 2
                    Label1(1).BringToFront()
                End If
            ' Tab 2 repeats tab 1 one index higher: Picture2(1), currentTop4, Frame1(1), Frm2(1),
            ' Picture4, VScroll4, VSmove(4), Pic2 and Label1(2). The three tab branches are
            ' separate copies, so a layout change made in one does not reach the others.
            Case 2
                If TabOpened(2) = False Then
                    TabOpened(2) = True

                    Picture2(1).Top = 2
                    currentTop4 = Picture2(1).Top  '再描画の時、上から表示するため

                    If ScreenYsize <= 768 Then
                        With Frame1(1)
                            'グループボックスのサイズ決定(往きサイズ縮小)
                            .Top = (2850 - temp1) * (SCY1 + 0.03) / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Frm2(1)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Picture4
                            '縮小された往きグループボックスに対する、色リストのサイズ調整
                            .Top = (6250 - temp1) * SCY1 / 15
                            ' Same bottom limit and 264-pixel threshold as Picture3, with
                            ' Frame1(1) giving the right edge.
                            .Height = Ht - SSTab1.Top - .Top
                            .Width = Frame1(1).Left + Frame1(1).Width - .Left
                            If .Height < 264 Then
                                With VScroll4
                                    .Visible = True
                                    .Top = Picture4.Top
                                    .Left = Picture4.Left + Picture4.Width
                                    .Height = Picture4.Height
                                    .Value = VSmove(4)
                                End With
                            Else
                                VScroll4.Visible = False
                            End If
                        End With
                        ' Left 0 here and 28 in the larger layout, matching tab 1.
                        Picture2(1).Left = 0
                    Else
                        VScroll4.Visible = False

                        With Frame1(1)
                            'グループボックスのサイズ決定
                            .Top = (2850 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Frm2(1)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Picture4
                            .Top = (6250 - temp1) * SCY1 / 15
                            .Height = Picture2(1).Height
                            .Width = Picture2(1).Width
                        End With
                        Picture2(1).Left = 28
                    End If

                    With Pic2
                        '復り図とラベルの移動
                        '解像度に応じた配置調整
                        .Top = (600 - temp1) * SCY1 / 15
                        .Height = 5550 * SCY1 / 15
                        .Width = 10200 * SCX1 / 15
                    End With
                    ' Label1(2) is pinned 2 pixels inside Pic2's corner and kept in front.
                    Label1(2).Left = Pic2.Left + 2
                    Label1(2).Top = Pic2.Top + 2
                    Label1(2).BringToFront()
                End If

            ' Tab 3 follows the same pattern with index 2 and with Picture5, VScroll5, VSmove(5),
            ' Pic3 and Label1(3).
            Case 3
                If TabOpened(3) = False Then
                    TabOpened(3) = True

                    Picture2(2).Top = 2
                    currentTop5 = Picture2(2).Top  '再描画の時、上から表示するため

                    If ScreenYsize <= 768 Then
                        With Frame1(2)
                            'グループボックスのサイズ決定(往きサイズ縮小)
                            .Top = (2850 - temp1) * (SCY1 + 0.03) / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Frm2(2)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 11000 * SCX1 / 15
                        End With

                        With Picture5
                            '縮小された往きグループボックスに対する、色リストのサイズ調整
                            .Top = (6250 - temp1) * SCY1 / 15
                            ' Picture5 stretches to the same bottom limit and to Frame1(2)'s right
                            ' edge; the scroll bar appears below 264 pixels.
                            .Height = Ht - SSTab1.Top - .Top
                            .Width = Frame1(2).Left + Frame1(2).Width - .Left
                            If .Height < 264 Then
                                With VScroll5
                                    .Visible = True
                                    .Top = Picture5.Top
                                    .Left = Picture5.Left + Picture5.Width
                                    .Height = Picture5.Height
                                    .Value = VSmove(5)
                                End With
                            Else
                                VScroll5.Visible = False
                            End If
                        End With
                        Picture2(2).Left = 0
                    Else
                        VScroll5.Visible = False

                        With Frame1(2)
                            'グループボックスのサイズ決定
                            .Top = (2850 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Frm2(2)
                            'グループボックス内のサイズ矯正
                            .Top = (500 - temp1) * SCY1 / 15
                            .Left = 10700 * SCX1 / 15
                        End With

                        With Picture5
                            .Top = (6250 - temp1) * SCY1 / 15
                            .Height = Picture2(2).Height
                            .Width = Picture2(2).Width
                        End With

                        Picture2(2).Left = 28
                    End If

                    With Pic3
                        '復り図とラベルの移動
                        '解像度に応じた配置調整
                        .Top = (600 - temp1) * SCY1 / 15
                        .Height = 5550 * SCY1 / 15
                        .Width = 10200 * SCX1 / 15
                    End With
                    ' Label1(3) is pinned 2 pixels inside Pic3's corner and kept in front.
                    Label1(3).Left = Pic3.Left + 2
                    Label1(3).Top = Pic3.Top + 2
                    Label1(3).BringToFront()
                End If

            ' Tab 4 stacks two pictures of equal size. Pic5 covers design rows 600 to 5400, and
            ' Pic6 starts at 5650, leaving a 250-unit gap. Neither Left is changed here.
            Case 4
                If TabOpened(4) = False Then
                    TabOpened(4) = True

                    With Pic5
                        '流動層ヒータの図表示位置（上部)
                        '解像度に応じた配置調整
                        .Top = (600 - temp1) * SCY1 / 15
                        .Height = 4800 * SCY1 / 15
                        .Width = 9015 * SCX1 / 15
                    End With
                    With Pic6
                        '流動層ヒータの図表示位置（下部)
                        '解像度に応じた配置調整
                        .Top = (5650 - temp1) * SCY1 / 15
                        .Height = 4800 * SCY1 / 15
                        .Width = 9015 * SCX1 / 15
                    End With
                    ' Only the label's Top follows Pic5; its Left keeps its designer value, unlike
                    ' Label1(0) to Label1(3).
                    Label1(4).Top = (600 - temp1) * SCY1 / 15  'Label1(4)=熱伝達係数の文字
                    Label1(4).BringToFront()
                End If
        End Select

    End Sub
#End Region
#Region " コントロールのインスタンス等 "

    ''' <summary>
    ''' Fills the control arrays that the rest of the form indexes by number. It has to run before
    ''' TabControlArrange, the option handlers or ControlHandlerDispose use those arrays.
    ''' </summary>
    Private Sub ControlSetting()
        Dim i As Integer
        'パネルポインタの設定
        Panel2(0) = Picture20
        Panel2(1) = Picture21
        Panel2(2) = Picture22
        For i = 0 To 2
            Panel2(i).Tag = i
        Next i

        ' TabControlArrange places Label1(0) over pict3, Label1(1) to Label1(3) over Pic1 to Pic3,
        ' and Label1(4) beside Pic5.
        Label1(0) = Label100
        Label1(1) = Label101
        Label1(2) = Label102
        Label1(3) = Label103
        Label1(4) = Label104
        For i = 0 To 4
            Label1(i).Tag = i
        Next i

        'Picture2(i)はキャスト用
        Picture2(0) = Picture20
        Picture2(1) = Picture21
        Picture2(2) = Picture22

        For i = 0 To 2
            Picture2(i).Tag = i
        Next i

        ' Label7 is filled sparsely, with indexes up to 97 and gaps (for example 30 to 33 are
        ' never bound). The array needs at least 98 elements, and unbound slots stay Nothing.
        Label7(0) = Label70
        Label7(1) = Label71
        Label7(2) = Label72
        Label7(3) = Label73
        Label7(10) = Label710
        Label7(4) = Label74
        Label7(5) = Label75
        Label7(6) = Label76
        Label7(7) = Label77
        Label7(8) = Label78
        Label7(9) = Label79
        Label7(90) = Label790
        Label7(91) = Label791
        Label7(92) = Label792

        Label7(34) = Label734
        Label7(35) = Label735
        Label7(36) = Label736
        Label7(37) = Label737
        Label7(44) = Label744
        Label7(38) = Label738
        Label7(39) = Label739
        Label7(40) = Label740
        Label7(41) = Label741
        Label7(42) = Label742
        Label7(43) = Label743
        Label7(88) = Label788
        Label7(93) = Label793
        Label7(94) = Label794

        Label7(63) = Label763
        Label7(64) = Label764
        Label7(65) = Label765
        Label7(66) = Label766
        Label7(73) = Label773
        Label7(67) = Label767
        Label7(68) = Label768
        Label7(69) = Label769
        Label7(70) = Label770
        Label7(71) = Label771
        Label7(72) = Label772
        Label7(95) = Label795
        Label7(96) = Label796
        Label7(97) = Label797

        Label7(25) = Label725
        Label7(26) = Label726
        Label7(27) = Label727
        Label7(29) = Label729
        Label7(28) = Label728

        Label7(52) = Label752
        Label7(53) = Label753
        Label7(54) = Label754
        Label7(56) = Label756
        Label7(55) = Label755

        Label7(79) = Label779
        Label7(80) = Label780
        Label7(81) = Label781
        Label7(83) = Label783
        Label7(82) = Label782

        Label7(24) = Label724
        Label7(51) = Label751
        Label7(78) = Label778

        ' Label8 and Label9 use index 5 and 8 to 21; Label10 also uses 22 to 24. The arrays must
        ' reach index 21 and 24 respectively, and the other slots stay Nothing.
        Label8(12) = Label812
        Label8(13) = Label813
        Label8(14) = Label814
        Label8(15) = Label815
        Label8(16) = Label816
        Label8(17) = Label817
        Label8(18) = Label818
        Label8(19) = Label819
        Label8(21) = Label821
        Label8(11) = Label811
        Label8(5) = Label85
        Label8(20) = Label820
        Label8(8) = Label808
        Label8(9) = Label809
        Label8(10) = Label810
        Label9(12) = Label912
        Label9(13) = Label913
        Label9(14) = Label914
        Label9(15) = Label915
        Label9(16) = Label916
        Label9(17) = Label917
        Label9(18) = Label918
        Label9(19) = Label919
        Label9(21) = Label921
        Label9(11) = Label911
        Label9(5) = Label905
        Label9(20) = Label920
        Label9(8) = Label908
        Label9(9) = Label909
        Label9(10) = Label910
        Label10(12) = Label1012
        Label10(13) = Label1013
        Label10(14) = Label1014
        Label10(15) = Label1015
        Label10(16) = Label1016
        Label10(17) = Label1017
        Label10(18) = Label1018
        Label10(19) = Label1019
        Label10(21) = Label1021
        Label10(11) = Label1011
        Label10(5) = Label1005
        Label10(20) = Label1020
        Label10(8) = Label1008
        Label10(9) = Label1009
        Label10(10) = Label1010
        Label10(22) = Label1022
        Label10(23) = Label1023
        Label10(24) = Label1024

        ' Each option button's Tag is its index 0 to 3, and the CheckedChanged handlers read it
        ' back as the selected number. The Tag is set before the handler is attached.
        Option3(0) = Option30
        Option3(1) = Option31
        Option3(2) = Option32
        Option3(3) = Option33
        For i = 0 To 3
            Option3(i).Tag = i
            AddHandler Option3(i).CheckedChanged, AddressOf Option3_CheckedChanged
        Next i

        Option4(0) = Option40
        Option4(1) = Option41
        Option4(2) = Option42
        Option4(3) = Option43
        For i = 0 To 3
            Option4(i).Tag = i
            AddHandler Option4(i).CheckedChanged, AddressOf Option4_CheckedChanged
        Next i

        Option5(0) = Option50
        Option5(1) = Option51
        Option5(2) = Option52
        Option5(3) = Option53
        For i = 0 To 3
            Option5(i).Tag = i

            AddHandler Option5(i).CheckedChanged, AddressOf Option5_CheckedChanged

        Next i

        Label1(0) = Label100
        Label1(1) = Label101
        Label1(2) = Label102
        Label1(3) = Label103
        Label1(4) = Label104

        ' Frm2 and Frame1 are the group boxes that TabControlArrange moves for tabs 1 to 3.
        Frm2(0) = Frm20
        Frm2(1) = Frm21
        Frm2(2) = Frm22

        Frame1(0) = Frame10
        Frame1(1) = Frame11
        Frame1(2) = Frame12

        Label20(0) = Label200
        Label20(1) = Label201
        Label20(2) = Label202

        ' All three buttons share Command1_Click, and no Tag is set on them here.
        Command1(0) = Command10
        Command1(1) = Command11
        Command1(2) = Command12
        For i = 0 To 2
            AddHandler Command1(i).Click, AddressOf Command1_Click
        Next i
    End Sub

    ''' <summary>
    ''' Detaches exactly the handlers ControlSetting attached, so the arrays must still be filled
    ''' when it runs. Running ControlSetting twice without this in between would attach each handler
    ''' twice, and one event would then run the handler twice.
    ''' </summary>
    Private Sub ControlHandlerDispose()
        Dim i As Integer

        For i = 0 To 3
            RemoveHandler Option3(i).CheckedChanged, AddressOf Option3_CheckedChanged
            RemoveHandler Option4(i).CheckedChanged, AddressOf Option4_CheckedChanged
            RemoveHandler Option5(i).CheckedChanged, AddressOf Option5_CheckedChanged
        Next i

        For i = 0 To 2
            RemoveHandler Command1(i).Click, AddressOf Command1_Click
        Next i
    End Sub
#End Region
#Region " グリッドセル描画関連（うちひとつのみ独自仕様） "
    '**************************************************
    '独自実装
    '**************************************************
    Private Sub FGrid_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles FGrid.CellPainting
        ' The top-left corner cell has both indexes at -1. Background and borders are painted
        ' first, then "NO" is drawn inside a rectangle 2 pixels smaller on each side. Handled =
        ' True stops the grid from painting the default content over it.
        If e.ColumnIndex < 0 And e.RowIndex < 0 Then
            'セル（列見出しと行見出しが交差する部分）の描画
            'セルを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '内容を描画する範囲を変更する
            'e.CellBountsのまま変更しないと、DrawTextが失敗する
            'e.CellBoundsは変更できないので、Rectangleにコピーする
            'InflateはRectangleを大きくする
            Dim rect As Rectangle = e.CellBounds
            rect.Inflate(-2, -2)

            'セルに文字を描画する
            'System.Windows.Forms.TextRendererを使うとよい
            TextRenderer.DrawText(e.Graphics, _
                    "NO", _
                    e.CellStyle.Font, rect, _
                    e.CellStyle.ForeColor, _
                    TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If

        ' Exits when RowIndex equals the grid's row count. The corner cell handled above has
        ' RowIndex -1, so it fails the RowIndex >= 0 test below and is not painted again.
        If e.RowIndex = CType(sender, DataGridView).RowCount Then
            Exit Sub
        Else
            ' Row headers show a 1-based number taken from the row index, e.g. index 0 shows "1"
            ' and index 9 shows "10". Because the number follows position, it changes when rows
            ' are inserted or removed.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                '行見出しセルの描画
                'セルを描画する
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

                Dim rect2 As Rectangle = e.CellBounds
                rect2.Inflate(-2, -2)

                TextRenderer.DrawText(e.Graphics, _
                        (e.RowIndex + 1).ToString(), _
                        e.CellStyle.Font, rect2, _
                        e.CellStyle.ForeColor, _
                        TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                e.Handled = True
            End If
        End If
    End Sub
#End Region
#Region " オプションコントロール関連 "
    '****************************************************************
    'コントロール(Option3(i))のインデクスを取得してルーチンコール
    '****************************************************************
    Private Sub Option3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The change is ignored before the form is shown and whenever FlagOption is False, so
        ' setting Checked from code in either state causes no redraw.
        If Not FlagFormShown Then Exit Sub
        If Not FlagOption Then Exit Sub

        ' CheckedChanged fires both for the button being cleared and for the one being checked,
        ' and only the checked one passes, so one switch causes one redraw. Example: choosing
        ' Option32 while TableNO = 2 stores Opt3(2) = 2.
        If CType(sender, RadioButton).Checked Then
            Dim n As Integer = CInt(CType(sender, RadioButton).Tag)
            ' Option3 clears FlagTabReDraw(1), Option4 clears index 2 and Option5 clears index 3,
            ' each before テーブル画面表示 runs.
            FlagTabReDraw(1) = False
            Opt3(TableNO) = n
            テーブル画面表示()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Option3_CheckedChanged, writing Opt4(TableNO) and clearing FlagTabReDraw(2).
    ''' </summary>
    Private Sub Option4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not FlagFormShown Then Exit Sub
        If Not FlagOption Then Exit Sub

        If CType(sender, RadioButton).Checked Then
            Dim n As Integer = CInt(CType(sender, RadioButton).Tag)
            FlagTabReDraw(2) = False
            Opt4(TableNO) = n
            テーブル画面表示()
        End If
    End Sub

    ''' <summary>
    ''' Same flow again, writing Opt5(TableNO) and clearing FlagTabReDraw(3).
    ''' </summary>
    Private Sub Option5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not FlagFormShown Then Exit Sub
        If Not FlagOption Then Exit Sub

        If CType(sender, RadioButton).Checked Then
            Dim n As Integer = CInt(CType(sender, RadioButton).Tag)
            FlagTabReDraw(3) = False
            Opt5(TableNO) = n
            テーブル画面表示()
        End If
    End Sub
#End Region
#Region " ピクチャーペイント関連 "
    '**************************************************
    '擬似ドットバイドット配置(共通使用)
    '**************************************************
    Private Sub Pic1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic1.Paint
        ' Nothing is drawn until the handle is nonzero and FlagBitmapReady is set; until then the
        ' box keeps its own background for this paint.
        If hBitmap1 = 0 Then Exit Sub
        If Not FlagBitmapReady Then Exit Sub

        ' The bitmap is selected into a memory DC compatible with the window DC, then BitBlt
        ' copies it from its origin to the box's origin over the box's Width by Height without
        ' stretching, so pixels map one to one.
        Dim hPaintDC As Integer
        Dim hPreviousBitmap As Integer

        'ウィンドウデバイスコンテキストを取得
        Dim hDC As Integer = W32.GetHdc(e.Graphics)

        ' 描画コンテキストを作成
        hPaintDC = CreateCompatibleDC(hDC)

        ' コンテキストにビットマップを割当
        hPreviousBitmap = SelectObject(hPaintDC, hBitmap1)

        ' 描画(SRCCOPY)
        Dim RetVal As Integer = BitBlt(hDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, hPaintDC, 0, 0, &HCC0020)

        ' デバイスコンテキストを復元
        SelectObject(hPaintDC, hPreviousBitmap)
        ' The original bitmap was selected back just before, so the memory DC is deleted without
        ' hBitmap1 in it. DeleteDC does not free that bitmap, so it stays available for the next
        ' paint.
        DeleteDC(hPaintDC)

        ' 描画DCを解放
        W32.ReleaseHdc(hDC)
    End Sub


    ''' <summary>
    ''' Same one-to-one copy as Pic1_Paint, from hBitmap2 into Pic2.
    ''' </summary>
    Private Sub Pic2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic2.Paint
        If hBitmap2 = 0 Then Exit Sub
        If Not FlagBitmapReady Then Exit Sub

        Dim hPaintDC As Integer
        Dim hPreviousBitmap As Integer

        'ウィンドウデバイスコンテキストを取得
        Dim hDC As Integer = W32.GetHdc(e.Graphics)

        ' 描画コンテキストを作成
        hPaintDC = CreateCompatibleDC(hDC)

        ' コンテキストにビットマップを割当
        hPreviousBitmap = SelectObject(hPaintDC, hBitmap2)

        ' 描画(SRCCOPY)
        Dim RetVal As Integer = BitBlt(hDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, hPaintDC, 0, 0, &HCC0020)

        ' デバイスコンテキストを復元
        SelectObject(hPaintDC, hPreviousBitmap)
        ' hBitmap2 was deselected first and survives the DeleteDC.
        DeleteDC(hPaintDC)

        ' 描画DCを解放
        W32.ReleaseHdc(hDC)
    End Sub

    ''' <summary>
    ''' Same copy again, from hBitmap3 into Pic3.
    ''' </summary>
    Private Sub Pic3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic3.Paint
        If hBitmap3 = 0 Then Exit Sub
        If Not FlagBitmapReady Then Exit Sub

        Dim hPaintDC As Integer
        Dim hPreviousBitmap As Integer

        'ウィンドウデバイスコンテキストを取得
        Dim hDC As Integer = W32.GetHdc(e.Graphics)

        ' 描画コンテキストを作成
        hPaintDC = CreateCompatibleDC(hDC)

        ' コンテキストにビットマップを割当
        hPreviousBitmap = SelectObject(hPaintDC, hBitmap3)

        ' 描画(SRCCOPY)
        Dim RetVal As Integer = BitBlt(hDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, hPaintDC, 0, 0, &HCC0020)

        ' デバイスコンテキストを復元
        SelectObject(hPaintDC, hPreviousBitmap)
        DeleteDC(hPaintDC)

        ' 描画DCを解放
        W32.ReleaseHdc(hDC)
    End Sub

    ''' <summary>
    ''' Same copy into the upper picture of tab 4, from hBitmap5.
    ''' </summary>
    Private Sub Pic5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic5.Paint
        If hBitmap5 = 0 Then Exit Sub
        If Not FlagBitmapReady Then Exit Sub

        Dim hPaintDC As Integer
        Dim hPreviousBitmap As Integer

        'ウィンドウデバイスコンテキストを取得
        Dim hDC As Integer = W32.GetHdc(e.Graphics)

        ' 描画コンテキストを作成
        hPaintDC = CreateCompatibleDC(hDC)

        ' コンテキストにビットマップを割当
        hPreviousBitmap = SelectObject(hPaintDC, hBitmap5)

        ' 描画(SRCCOPY)
        Dim RetVal As Integer = BitBlt(hDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, hPaintDC, 0, 0, &HCC0020)

        ' デバイスコンテキストを復元
        SelectObject(hPaintDC, hPreviousBitmap)
        DeleteDC(hPaintDC)

        ' 描画DCを解放
        W32.ReleaseHdc(hDC)
    End Sub

    ''' <summary>
    ''' Same copy into the lower picture of tab 4, from hBitmap6; Pic5 and Pic6 each need their own
    ''' bitmap to be ready.
    ''' </summary>
    Private Sub Pic6_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic6.Paint
        If hBitmap6 = 0 Then Exit Sub
        If Not FlagBitmapReady Then Exit Sub

        Dim hPaintDC As Integer
        Dim hPreviousBitmap As Integer

        'ウィンドウデバイスコンテキストを取得
        Dim hDC As Integer = W32.GetHdc(e.Graphics)

        ' 描画コンテキストを作成
        hPaintDC = CreateCompatibleDC(hDC)

        ' コンテキストにビットマップを割当
        hPreviousBitmap = SelectObject(hPaintDC, hBitmap6)

        ' 描画(SRCCOPY)
        Dim RetVal As Integer = BitBlt(hDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, hPaintDC, 0, 0, &HCC0020)

        ' デバイスコンテキストを復元
        SelectObject(hPaintDC, hPreviousBitmap)
        ' The memory DC is deleted on every paint and created again on the next one.
        DeleteDC(hPaintDC)

        ' 描画DCを解放
        W32.ReleaseHdc(hDC)
    End Sub

#End Region
#Region " ラベルのマウス操作関連 "
    '***************************************************************
    'マウス操作でのMove関連
    '***************************************************************
    Private Sub pict3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict3.MouseDown
        ' Records where a press starts and, for tables 1 to 3, whether it starts on the line of
        ' Line1 that belongs to that table.
        Dim buttonNo As System.Windows.Forms.MouseButtons
        Dim lnKeydown As Keys
        Dim sX As Single, sY As Single
        Dim index As Integer
        'ボタン値を取得
        buttonNo = e.Button
        'Shift,Alt,Ctrlのキー値を取得
        lnKeydown = Control.ModifierKeys
        sX = e.X
        sY = e.Y
        '始点座標
        MouseXX = sX
        ' Table 1 tests Line1(2), table 2 tests Line1(4) and table 3 tests Line1(6). Any other
        ' TableNO only records MouseXX.
        Select Case TableNO
            Case 1
                ' Only X is tested: a press anywhere in a strip within 7 pixels on either side of
                ' X1 counts, whatever its Y. For example, X1 = 100 accepts X from 94 to 106.
                If FlagtestLine(tL1) = True Then
                    '★"往きグラフ"につながる"物質収支ライン"の検索
                    If sX > Line1(2).X1 - 7 And sX < Line1(2).X1 + 7 Then
                        ' tFlagMoveLine1 marks that the press hit the line. Line1X1 and Line1X2
                        ' keep both end X values as they were when the button went down.
                        tFlagMoveLine1 = True
                        index = 2
                        '物質収支ライン上にマウスが存在する
                        Line1X1 = Line1(index).X1
                        Line1X2 = Line1(index).X2
                    End If
                End If
            Case 2
                ' Same test for table 2 against Line1(4), setting tFlagMoveLine2 and
                ' Line2X1/Line2X2.
                If FlagtestLine(tL2) = True Then
                    '★"往きグラフ"につながる"物質収支ライン"の検索
                    If sX > Line1(4).X1 - 7 And sX < Line1(4).X1 + 7 Then
                        tFlagMoveLine2 = True
                        index = 4
                        '物質収支ライン上にマウスが存在する
                        Line2X1 = Line1(index).X1
                        Line2X2 = Line1(index).X2
                    End If
                End If
            Case 3
                ' Same test for table 3 against Line1(6), setting tFlagMoveLine3 and
                ' Line3X1/Line3X2.
                If FlagtestLine(tL3) = True Then
                    '★"往きグラフ"につながる"物質収支ライン"の検索
                    If sX > Line1(6).X1 - 7 And sX < Line1(6).X1 + 7 Then
                        tFlagMoveLine3 = True
                        index = 6
                        '物質収支ライン上にマウスが存在する
                        Line3X1 = Line1(index).X1
                        Line3X2 = Line1(index).X2
                    End If
                End If
        End Select
    End Sub
#End Region

End Class
