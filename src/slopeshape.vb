' Runs the slope-shape input window. At load it places and sizes the form from remembered or
' default bounds, sets up the scroll bars, fills two grids, and wires 30 row buttons and 10 colour
' combo boxes. FGrid holds up to 50 point rows, each with a friction value and a category. FGrid1
' holds ten parameter sets, with a line-colour combo laid over its last column. A row button opens
' ListBox1 listing those sets. The choice is stored in ListSelectedIndex and written to the row,
' and SlopeColorSetting turns the categories and combo colours into SlopeColor before pict is
' redrawn. FlagResize, FlagFormShown and FlagImageComboClick keep the handlers idle while code
' itself changes sizes and selections.
Imports System.Math
Imports System.Object
Imports System.String
Imports Microsoft.VisualBasic

Partial Public Class slopeshape
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each slot holds one designer button laid over column 3 of FGrid; slot i serves grid row
    ''' TopRowIndex + i, and its Tag keeps i.
    ''' </summary>
    Private Btn1(29) As Button                  ' 区分選択ボタン（FGrid列3）
    ''' <summary>
    ''' Captured on the first load only; these values act as the minimum size restored in ResizeEnd
    ''' and the default size used when the remembered bounds are unusable.
    ''' </summary>
    Private OrgWidth, OrgHeight As Integer      ' デザイン時のフォームサイズ
    Private OrgPictWidth, OrgPictHeight As Integer
    Private FlagslopeshapeOnceLoad As Boolean
    Private FlagDrawLine As Boolean
    Private FlagScroll As Boolean
    Private StepNum As Integer                  ' 段数
    Private SizeRate As Double                  ' pict 表示倍率
    ''' <summary>
    ''' Changes only in SetComboBox (reset to 0) and FGrid_Scroll. Btn1_Click and BtnEnabled use it
    ''' to turn a button slot into a grid row and back.
    ''' </summary>
    Private TopRowIndex As Integer              ' Btn1(0) に対応する行
    Private m_RowHeight As Integer
    Private rectBtn, rectCombo As Rectangle
    ''' <summary>
    ''' Filled by Combo2Setting with the screen Top of each combo after placement, one entry per
    ''' FGrid1 row.
    ''' </summary>
    Private Icy(9) As Integer                   ' 各 Combo2 の Top
    Private InputLimitColor As Color = System.Drawing.SystemColors.Control

#Region "スロープシェイプ入力/変更時に必要な処理"

    Private Sub slopeshape_Load(ByVal sender As System.Object, _
                     ByVal e As System.EventArgs) Handles Me.Load
        Me.Opacity = 100.0
        BackPanel.Visible = False

        ' Subscribes to a static system event, so this handler stays attached to the form instance
        ' until it is removed elsewhere.
        AddHandler Microsoft.Win32.SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_UserPreferencesChanged

        SetAnchor()

        '一旦、リサイズイベントを抜けるためにtureにする
        FlagResize = True

        ' Only the first load records the design-time size. A later reload keeps these originals
        ' even if the form was resized in between.
        If FlagslopeshapeOnceLoad = False Then
            OrgWidth = Me.Width
            OrgHeight = Me.Height
            OrgPictWidth = pict.Width
            OrgPictHeight = pict.Height
            FlagslopeshapeOnceLoad = True
        End If

        ' The user cannot shrink the form below its design size, and any remembered size smaller
        ' than that is raised to it.
        MinimumSize = New System.Drawing.Size(OrgWidth, OrgHeight)

        If m_slopeshapeWidth < OrgWidth Then
            m_slopeshapeWidth = OrgWidth
        End If

        If m_slopeshapeHeight < OrgHeight Then
            m_slopeshapeHeight = OrgHeight
        End If

        ' Re-parenting puts the outer scroll bars on the form itself and the second pair inside
        ' PanelConfirm, so each pair is positioned against its own client area.
        HScroll1.Parent = Me
        VScroll1.Parent = Me
        HScroll2.Parent = Me.PanelConfirm
        VScroll2.Parent = Me.PanelConfirm

        FlagFormShown = False

        FlagDrawLine = True

        FlagComboClick = False

        FlagImageComboClick = False

        FlagScroll = False

        '初期の段数設定
        StepNum = 0

        '入力確認時の非表示設定
        HScroll2.Visible = False
        VScroll2.Visible = False

        SizeRate = 1.0#

        ' pict（内部いっぱい）
        pict.SetBounds(0, 0, _
                       PanelConfirm.ClientRectangle.Width, _
                       PanelConfirm.ClientRectangle.Height)

        '前回値、初期値をチェックし、妥当な場合はその値を設定
        If m_slopeshapeLeft = InvalidValue _
         Or m_slopeshapeTop = InvalidValue _
         Or m_slopeshapeWidth = InvalidValue _
         Or m_slopeshapeHeight = InvalidValue Then
            MaxHeight = OrgHeight
            MaxWidth = OrgWidth
            Call SetBounds(frmMain.Left + slopeLeft, _
                              frmMain.Top + slopeTop, _
                              OrgWidth, _
                              OrgHeight)
            WindowState = FormWindowState.Normal
        ElseIf IsLocationValid(m_slopeshapeLeft, _
                               m_slopeshapeTop, _
                               m_slopeshapeWidth, _
                               m_slopeshapeHeight, _
                               m_slopeshapeWindowState) Then
            MaxWidth = m_slopeshapeWidth
            MaxHeight = m_slopeshapeHeight
            Call Me.SetBounds(m_slopeshapeLeft, _
                              m_slopeshapeTop, _
                              m_slopeshapeWidth, _
                              m_slopeshapeHeight)
            WindowState = m_slopeshapeWindowState
        Else
            MaxHeight = OrgHeight
            MaxWidth = OrgWidth
            Call Me.SetBounds(frmMain.Left + slopeLeft, _
                              frmMain.Top + slopeTop, _
                              OrgWidth, _
                              OrgHeight)
            WindowState = FormWindowState.Normal
        End If

        Dim iHeight As Integer
        Dim iWidth As Integer

        ' SetThisForm, called further down, recomputes both scroll bars from the form's actual
        ' size, so these settings only hold until then.
        Select Case frmMain.WindowState
            Case FormWindowState.Normal
                MaxHeight = MaxHeight + HScroll1.Height
                MaxWidth = MaxWidth + VScroll1.Width

                ' The space left inside frmMain decides whether each scroll bar is needed: a bar
                ' shows when that space is smaller than MaxHeight or MaxWidth, which already
                ' include the other bar's thickness.
                iWidth = CInt(frmMain.Width - slopeLeft - 13.333333333333334 * m_SCX)
                iHeight = CInt(frmMain.Height - slopeTop - 13.333333333333334 * m_SCY)

                If iHeight < MaxHeight Then
                    With VScroll1
                        .Visible = True
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                        .LargeChange = 300
                        .SmallChange = 30
                        ' Worked example: a client height of 500 gives CInt(733.33 - 500 + 6.67 +
                        ' 300) - 1 = 539. With LargeChange 300, the highest Value the user can
                        ' scroll to is 539 - 300 + 1 = 240.
                        .Maximum = CInt((733.3333333333334 - Me.ClientRectangle.Height + 6.666666666666667 + 300) - 1)
                        .BringToFront()
                    End With
                Else
                    VScroll1.Visible = False
                End If

                If iWidth < MaxWidth Then
                    With HScroll1
                        .Visible = True
                        .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                        .Width = Me.ClientRectangle.Width - VScroll1.Width
                        .LargeChange = 300
                        .SmallChange = 30
                        .Maximum = CInt((906.6666666666666 - Me.ClientRectangle.Width + 6.666666666666667 + 300) - 1)
                        .BringToFront()
                    End With
                Else
                    HScroll1.Visible = False
                End If
            Case FormWindowState.Maximized
                ' On an 800 x 600 screen the maximized form is scaled by 600/768 in height and
                ' 800/1024 in width. For example, a MaxWidth of 1024 gives 800, and both bars get
                ' fixed maxima.
                If ScreenXsize = 800 And ScreenYsize = 600 Then
                    Me.Height = MaxHeight * 600 / 768
                    Me.Width = MaxWidth * 800 / 1024
                    With VScroll1
                        .Visible = True
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                        .LargeChange = 300
                        .SmallChange = 30
                        .Maximum = 569
                        .BringToFront()
                    End With
                    With HScroll1
                        .Visible = True
                        .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                        .Width = Me.ClientRectangle.Width - VScroll1.Width
                        .LargeChange = 300
                        .SmallChange = 30
                        .Maximum = 619
                        .BringToFront()
                    End With
                Else
                    HScroll1.Visible = False
                    VScroll1.Visible = False
                End If
        End Select

        ' The content panel returns to the origin and every scroll offset is zeroed, so the first
        ' paint starts at the top-left.
        With BackPanel
            .Location = New System.Drawing.Point(0, 0)
            HScroll1.Value = 0
            VScroll1.Value = 0
            Hslope = 0
            Vslope = 0
            currentTop = 0
            currentLeft = 0

            FlagFormShown = False

            ' Must run after SetBounds and WindowState above, because it reads Me.Height, Me.Width
            ' and the client rectangle to size the scroll bars.
            SetThisForm()

            FGrid.Visible = False
            FGrid1.Visible = False

            DefaultCellStyle.BackColor = System.Drawing.Color.White
            InputLimitCellStyle.BackColor = InputLimitColor

            ' Builds the control arrays and grid layout. ControlSetting depends on this and runs
            ' later from Shown.
            FGridPreSetting()

            FGridGetFocus = False
            FGrid1GetFocus = False

            CurrentRowNo = 2

            ' The dialog result stays Cancel unless something else changes it before the form
            ' closes.
            m_ReturnDialog = DialogResult.Cancel

            Dim strTempPath As String
            strTempPath = My.Application.Info.DirectoryPath

            ' Adds a separator only when the application folder lacks one, so the help file name
            ' joins cleanly either way.
            If strTempPath.Substring(strTempPath.Length - 1, 1) <> m_strPathSeparatorChar Then
                strTempPath = strTempPath & m_strPathSeparatorChar
            End If

            HelpProvider1.HelpNamespace = strTempPath & "Evlatia.chm"

            ' Both grids and the form open the same help topic id, "19", when help is requested.
            HelpProvider1.SetHelpNavigator(FGrid, HelpNavigator.TopicId)
            HelpProvider1.SetHelpKeyword(FGrid, "19")

            HelpProvider1.SetHelpNavigator(FGrid1, HelpNavigator.TopicId)
            HelpProvider1.SetHelpKeyword(FGrid1, "19")

            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
            HelpProvider1.SetHelpKeyword(Me, "19")

            ' FlagOption is held False while the radio buttons are checked in code and set back to
            ' True right after.
            FlagOption = False

            ' Opt12 selects which option button starts checked; the conversion-formula editing
            ' item is enabled only with Option2.
            If Opt12 Then
                Option2.Checked = True
                換算式編集.Enabled = True
            Else
                Option1.Checked = True
                換算式編集.Enabled = False
            End If

            FlagOption = True

            FlagResize = False
        End With
    End Sub

    Private Sub SetAnchor()
    End Sub

    Private Sub slopeshape_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Skips the work while code is resizing (FlagResize) and when minimizing, since a
        ' minimized form would lay the buttons out against a collapsed client area.
        If FlagResize = True Then
            '特定の場合はリサイズ文を実行しない
            Exit Sub
        ElseIf WindowState = FormWindowState.Minimized Then
            '特定の場合はリサイズ文を実行しない
            Exit Sub
        End If

        ' Before Shown, the grids are not filled yet, so the buttons are placed and the picture is
        ' reset only once the form is on screen.
        If FlagFormShown Then
            Btn1Setting()

            btnReset.PerformClick()
            ' Records the picture size after the reset, so later drawing scales against the new
            ' size.
            OrgPictWidth = pict.Width
            OrgPictHeight = pict.Height
            pict.Refresh()
        End If
    End Sub

    Private Sub slopeshape_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' Resets the picture as dragging starts and redraws it, so it is not scaled live while the
        ' size changes.
        btnReset.PerformClick()
        pict.Refresh()
    End Sub

    Private Sub slopeshape_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Enforces the design size after a drag and stores the result in the remembered width and
        ' height that Load reads on the next opening.
        If Width < OrgWidth Then Width = OrgWidth
        If Height < OrgHeight Then Height = OrgHeight

        m_slopeshapeWidth = Width
        m_slopeshapeHeight = Height

        FGrid.Refresh()
        FGrid1.Refresh()

        btnReset.PerformClick()
        pict.Refresh()

    End Sub

    Private Sub slopeshape_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Makes the content visible now, so that the grid cell rectangles read by Btn1Setting and
        ' Combo2Setting are measured on a laid-out, displayed grid.
        FlagFormShown = True
        BackPanel.Visible = True
        BackPanel.Refresh()

        Me.Refresh()
        OrgPictWidth = pict.Width
        OrgPictHeight = pict.Height
        btnReset.PerformClick()
        ' FlagResize blocks slopeshape_Resize while the grids are filled; FlagRow and
        ' FlagImageComboClick are cleared while the current cell is set, so
        ' Combo2_SelectedIndexChanged ignores changes made by code.
        FlagResize = True

        FGrid.Refresh()
        FGrid1.Refresh()

        Call ControlSetting()
        Call Btn1Setting()
        FlagRow = False
        FlagImageComboClick = False
        With FGrid
            .CurrentCell = .Item(0, 0)
            .Select()
        End With

        FlagRow = True
        FlagImageComboClick = True
        FlagResize = False
    End Sub

    ''' <summary>
    ''' Sets up the outer scroll bars from the form's current size and places the status strip along
    ''' the bottom edge.
    ''' </summary>
    Private Sub SetThisForm()
        Dim iHeight As Integer
        Dim iWidth As Integer
        Dim newSize As Integer

        MaxHeight = Me.Height
        MaxWidth = Me.Width

        Select Case frmMain.WindowState
            Case FormWindowState.Normal
                MaxHeight = MaxHeight + HScroll1.Height
                MaxWidth = MaxWidth + VScroll1.Width

                iWidth = CType((frmMain.Width - slopeLeft - (13 * m_SCX)), Integer)
                iHeight = CType((frmMain.Height - slopeTop - (13 * m_SCY)), Integer)

                If iHeight < MaxHeight Then
                    With VScroll1
                        .Visible = True
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                        ' Maximum is first computed with the current LargeChange and then shifted
                        ' by the difference when LargeChange becomes 300, so the order of these
                        ' lines matters. Example: MaxHeight 800 and client height 600 end at 800 -
                        ' 600 + 100 + 300 - 1 = 599, so Value can reach 300.
                        .Maximum = (MaxHeight - Me.ClientRectangle.Height + 100 _
                        + .LargeChange) - 1
                        newSize = 300
                        .Maximum = .Maximum + newSize - .LargeChange
                        .LargeChange = newSize
                        .SmallChange = 30
                    End With
                Else
                    VScroll1.Visible = False
                End If

                If iWidth < MaxWidth Then
                    With HScroll1
                        .Visible = True
                        .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                        .Width = Me.ClientRectangle.Width - VScroll1.Width
                        .Maximum = (MaxWidth - Me.ClientRectangle.Width + 100 + .LargeChange) - 1
                        newSize = 300
                        .Maximum = .Maximum + newSize - .LargeChange
                        .LargeChange = newSize
                        .SmallChange = 30
                    End With
                Else
                    HScroll1.Visible = False
                End If
            Case FormWindowState.Maximized
                If ScreenXsize = 800 And ScreenYsize = 600 Then
                    Me.Height = MaxHeight * 600 / 768
                    Me.Width = MaxWidth * 800 / 1024


                    With VScroll1
                        .Visible = True
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                        ' Maximized on 800 x 600, the range is fixed: after LargeChange becomes
                        ' 300, Maximum is 270 + 300 - 1 = 569, matching the vertical value Load
                        ' uses; the horizontal bar likewise ends at 619.
                        .Maximum = 270 + .LargeChange - 1
                        newSize = 300
                        .Maximum = .Maximum + newSize - .LargeChange
                        .LargeChange = newSize
                        .SmallChange = 30
                    End With

                    With HScroll1
                        .Visible = True
                        .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                        .Width = Me.ClientRectangle.Width - VScroll1.Width
                        .Maximum = 320 + .LargeChange - 1
                        newSize = 300
                        .Maximum = .Maximum + newSize - .LargeChange
                        .LargeChange = newSize
                        .SmallChange = 30
                    End With
                Else
                    HScroll1.Visible = False
                    VScroll1.Visible = False
                End If
        End Select

        With StatusStrip1
            .Left = 0
            .Top = Me.ClientRectangle.Height - .Height
            ' The strip is 50 pixels narrower than the client area, which leaves the bottom-right
            ' corner free.
            .Width = Me.ClientRectangle.Width - 50
            .BringToFront()
        End With

    End Sub

    ''' <summary>
    ''' Fills the Btn1 and Combo2 arrays from the designer controls, hides them, and attaches their
    ''' handlers. The button handlers are added on every call, so ControlHandlerDispose has to run
    ''' before this runs again, or a click would fire Btn1_Click more than once.
    ''' </summary>
    Private Sub SetComboBox()
        TopRowIndex = 0

        Btn1(0) = Btn10
        Btn1(1) = Btn11
        Btn1(2) = Btn12
        Btn1(3) = Btn13
        Btn1(4) = Btn14
        Btn1(5) = Btn15
        Btn1(6) = Btn16
        Btn1(7) = Btn17
        Btn1(8) = Btn18
        Btn1(9) = Btn19
        Btn1(10) = Btn110
        Btn1(11) = Btn111
        Btn1(12) = Btn112
        Btn1(13) = Btn113
        Btn1(14) = Btn114
        Btn1(15) = Btn115
        Btn1(16) = Btn116
        Btn1(17) = Btn117
        Btn1(18) = Btn118
        Btn1(19) = Btn119
        Btn1(20) = Btn120
        Btn1(21) = Btn121
        Btn1(22) = Btn122
        Btn1(23) = Btn123
        Btn1(24) = Btn124
        Btn1(25) = btn125
        Btn1(26) = Btn126
        Btn1(27) = Btn127
        Btn1(28) = Btn128
        Btn1(29) = Btn129

        For i As Integer = 0 To GetUbound(Btn1, 0)
            With Btn1(i)
                .Visible = False
                ' Tag keeps the slot number; Btn1_Click adds TopRowIndex to it to find the grid
                ' row.
                .Tag = i
                .BringToFront()
                AddHandler Btn1(i).Click, AddressOf Btn1_Click
            End With
        Next

        Combo2(0) = Combo20
        Combo2(1) = Combo21
        Combo2(2) = Combo22
        Combo2(3) = Combo23
        Combo2(4) = Combo24
        Combo2(5) = Combo25
        Combo2(6) = Combo26
        Combo2(7) = Combo27
        Combo2(8) = Combo28
        Combo2(9) = Combo29

        ' 線色 ss(1..10)：下の Combo2 の項目順
        ss(1) = RGB(0, 0, 0) : ss(2) = RGB(0, 0, 255) : ss(3) = RGB(255, 105, 180) : ss(4) = RGB(0, 160, 0)
        ss(5) = RGB(255, 140, 0) : ss(6) = RGB(128, 0, 128) : ss(7) = RGB(139, 69, 19) : ss(8) = RGB(0, 191, 255)
        ss(9) = RGB(124, 205, 0) : ss(10) = RGB(85, 107, 47)

        For i As Integer = 0 To 9
            With Combo2(i)
                .Visible = False
                .BringToFront()
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("黒") ' Black
                .Items.Add("青") ' Blue
                .Items.Add("ピンク") ' Pink
                .Items.Add("緑") ' Green
                .Items.Add("橙") ' Orange
                .Items.Add("紫") ' Purple
                .Items.Add("茶") ' Brown
                .Items.Add("水") ' Aqua
                .Items.Add("草") ' Grass
                .Items.Add("濃草") ' Dark grass
                .EndUpdate()
                ' IMCmbIndex is 1-based and starts at 2 for combo 0. For example, IMCmbIndex(2) =
                ' 3 selects item 2 of Combo20. The SelectedIndexChanged handler is attached only
                ' later, so this selection raises nothing here.
                .SelectedIndex = IMCmbIndex(i + 2) - 1
                .Refresh()
                ' Owner draw lets Combo2_DrawItem draw a colour swatch beside each name.
                .DrawMode = DrawMode.OwnerDrawFixed
                .Tag = i
                .BringToFront()

                AddHandler Combo2(i).SelectedIndexChanged, AddressOf Combo2_SelectedIndexChanged
                AddHandler Combo2(i).DrawItem, AddressOf Combo2_DrawItem
            End With
        Next
    End Sub

    ''' <summary>
    ''' Detaches exactly the handlers SetComboBox attaches: the Click of every button slot and both
    ''' events of the ten combos.
    ''' </summary>
    Private Sub ControlHandlerDispose()
        Dim i As Integer
        For i = 0 To GetUbound(Btn1, 0)
            RemoveHandler Btn1(i).Click, AddressOf Btn1_Click
        Next i
        For i = 0 To 9
            With Combo2(i)
                RemoveHandler Combo2(i).SelectedIndexChanged, AddressOf Combo2_SelectedIndexChanged
                RemoveHandler Combo2(i).DrawItem, AddressOf Combo2_DrawItem
            End With
        Next
    End Sub

    ''' <summary>
    ''' Must run before ControlSetting: it builds the arrays and fixes the column widths that the
    ''' grids, Panel3 and the later cell rectangles depend on.
    ''' </summary>
    Private Sub FGridPreSetting()

        SetComboBox()

        Dim i As Integer

        With FGrid
            .RowTemplate.HeaderCell = New dgvRowHeaderCell()
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            'テーブルの各行の高さを設定する
            .RowTemplate.Height = 20
            .Left = 0
            .Top = 0
            .Rows.Clear()

            'テーブルの列幅を設定する
            .Columns(0).Width = 66
            .Columns(1).Width = 66
            .Columns(2).Width = 66
            .Columns(3).Width = 150

            .RowHeadersWidth = 26

            ' Every row keeps this height, because row resizing is disabled, so buttons can be
            ' stacked by multiples of one row height.
            m_RowHeight = .RowTemplate.Height

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            ' The grid fits its columns exactly: 26 + 66 * 3 + 150 = 374 pixels, so no horizontal
            ' scrolling is needed.
            .Width = .RowHeadersWidth + .Columns(0).Width + _
                     .Columns(1).Width + .Columns(2).Width + .Columns(3).Width
        End With

        With FGrid1
            .RowTemplate.HeaderCell = New dgvRowHeaderCell()
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False

            'テーブルの各行の高さを設定する
            .RowTemplate.Height = 20
            .Left = 0
            .Top = 0
            .RowHeadersWidth = 26

            'テーブルの各列幅を設定する
            .Rows.Clear()
            .Columns(0).Width = 135
            For i = 1 To 8
                .Columns(i).Width = 60
            Next
            .Columns(9).Width = 88

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            ' 26 + 135 + 60 * 8 + 88 = 729 pixels wide. The height shows the header plus six of
            ' the ten rows.
            .Width = .RowHeadersWidth + .Columns(0).Width + _
                     .Columns(1).Width * 8 + .Columns(9).Width


            .Height = .ColumnHeadersHeight + .RowTemplate.Height * 6
        End With


        With Panel3
            .Width = FGrid1.Width
            .Height = FGrid1.Height
        End With


        ' Panel4 sits 10 pixels below Panel3, which has just taken FGrid1's size.
        Panel4.Top = Panel3.Top + Panel3.Height + 10


    End Sub

    ''' <summary>
    ''' Fills both grids from the shared arrays, locks rows beyond the shape, enables the row
    ''' buttons up to the last entered point, and computes the starting SlopeColor values. Called
    ''' from Shown after Btn1Setting's prerequisites and before Btn1Setting itself.
    ''' </summary>
    Private Sub ControlSetting()
        Dim i As Integer
        Dim RowNum As Integer
        Dim OldCellStyle As DataGridViewCellStyle

        With BackPanel
            .Location = New System.Drawing.Point(0, 0)
            HScroll1.Value = 0
            VScroll1.Value = 0
            Hslope = 0
            Vslope = 0
            Me.ListBox1.Visible = False
            currentTop = 0
            currentLeft = 0
            With FGrid
                .Visible = False

                ' Scroll bars stay off while the rows and values are set and come back as vertical
                ' only at the end of this block.
                .ScrollBars = ScrollBars.None
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                .RowCount = 50

                .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

                .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
                .Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
                .Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns(0).HeaderText = "X座標(m)"
                .Columns(1).HeaderText = "Y座標(m)"
                .Columns(2).HeaderText = "等価摩擦" + vbCrLf + "係数μ"
                .Columns(3).HeaderText = "パラメータの区分"
                .Columns(3).ReadOnly = True

                Dim j As Integer

                'テーブルに値を設定する
                For i = 0 To 1
                    For j = 0 To MaxRow - 1
                        ' strXYShape is 1-based in both indices: point j + 1, coordinate 1 for X
                        ' and 2 for Y.
                        .Item(i, j).Value = strXYShape(j + 1, i + 1)
                    Next
                Next
                OldCellStyle = New DataGridViewCellStyle
                OldCellStyle.BackColor = System.Drawing.SystemColors.Control

                ' The last grid row never has friction or category cells, so they are shown in the
                ' control colour.
                .Item(2, 49).Style = OldCellStyle
                .Item(3, 49).Style = OldCellStyle

                ' Without FlagPassWord, rows from MaxRow to 49 are greyed and read-only, so only
                ' MaxRow points can be entered.
                If FlagPassWord = False Then
                    For j = MaxRow To 49

                        .Item(0, j).Style = OldCellStyle
                        .Item(1, j).Style = OldCellStyle
                        .Item(2, j).Style = OldCellStyle
                        .Item(3, j).Style = OldCellStyle

                        .Item(0, j).ReadOnly = True
                        .Item(1, j).ReadOnly = True
                        .Item(2, j).ReadOnly = True
                        .Item(3, j).ReadOnly = True

                    Next

                    .Item(2, MaxRow).Style = OldCellStyle
                    .Item(2, MaxRow).ReadOnly = True

                End If
                .ScrollBars = ScrollBars.Vertical
            End With
        End With

        ' CmbIndex holds one category per row, -1 for none. The name shown is ParaName(index + 2),
        ' because FGrid1 row k holds ParaName(k + 2). For example, index 0 shows ParaName(2).
        For i = 0 To 48
            ListSelectedIndex(i + 1) = CmbIndex(i + 1)
        Next
        For i = 0 To 48
            If CmbIndex(i + 1) <> -1 Then
                FGrid(3, i).Value = ParaName(ListSelectedIndex(i + 1) + 2)
            Else
                FGrid(3, i).Value = ""
            End If
        Next i
        With FGrid
            InputRow = 1

            ' InputRow becomes the 1-based number of the last row with an X or Y entry, or 1 if
            ' none. Example: entries in rows 1 to 5 give 5, so buttons for rows 0 to 3 are enabled
            ' and the rest disabled.
            For RowNum = 1 To MaxRow
                If (.Item(0, RowNum - 1).Value <> "") Or (.Item(1, RowNum - 1).Value <> "") Then
                    InputRow = RowNum
                End If
            Next
        End With

        For RowNum = 1 To InputRow - 1
            Call BtnEnabled(RowNum - 1, True)
        Next

        For RowNum = InputRow To 50
            Call BtnEnabled(RowNum - 1, False)
        Next

        FGrid.Visible = True

        With FGrid1
            .Visible = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False


            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            .RowCount = 10
            For i = 0 To 9
                .Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

            Next

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            .Width = .RowHeadersWidth + .Columns(0).Width + _
                     .Columns(1).Width * 8 + .Columns(9).Width

            .Height = .ColumnHeadersHeight + .RowTemplate.Height * 6

            Dim j As Integer
            ' Parameter set i - 2 shows its name in column 0 and ParaMatrix(i, 2..9) in columns 1
            ' to 8; column 9 is covered by its colour combo.
            For i = 2 To 11
                .Item(0, i - 2).Value = ParaName(i)
                For j = 2 To 9
                    .Item(j - 1, i - 2).Value = ParaMatrix(i, j)
                Next
            Next
            .Visible = True
        End With

        FGrid.Visible = True

        FGrid.Refresh()

        FGrid1.Visible = True
        FGrid1.Refresh()

        With FGrid
            ' Column 2 shows μ values or strCL values depending on Opt12. There is one value fewer
            ' than point rows, so the last point row stays empty.
            If Opt12 = True Then
                For i = 0 To MaxRow - 2
                    .Item(2, i).Value = strMu(i + 1)
                Next
            Else
                For i = 0 To MaxRow - 2
                    .Item(2, i).Value = strCL(i + 1)
                Next
            End If
        End With

        ' Copies both value arrays as they stood when the grid was filled.
        For i = 1 To 49
            tmpstrMu(i) = strMu(i)
            tmpstrCL(i) = strCL(i)
        Next i

        ' Row i gives the colour SlopeColor(i + 1). A row without a category repeats the colour
        ' before it, and row 0 repeats SlopeColor(0).
        For i = 0 To 48
            If ListSelectedIndex(i + 1) < 0 Then
                SlopeColor(i + 1) = SlopeColor(i)
            Else
                Dim j As Integer = ListSelectedIndex(i + 1)
                Dim num As Integer = Combo2(j).SelectedIndex + 1
                SlopeColor(i + 1) = ss(num)
            End If
        Next
        ' Entry 50 has no row of its own and copies entry 49.
        SlopeColor(50) = SlopeColor(49)

        Call Combo2Setting()

        FlagNewShape = False
        FlagNewPara = False

        Flagold(1) = flg(1)
        Flagold(2) = flg(2)

    End Sub

    ''' <summary>
    ''' Places each button at the right edge of column 3, 16 pixels in, one row height apart. A
    ''' button is visible only for rows with a following point. Example: with MaxRow 10 and
    ''' TopRowIndex 0, buttons 0 to 8 show.
    ''' </summary>
    Private Sub Btn1Setting()
        ' The rectangle of cell (3, 0) is measured once per call and used for every slot, so the
        ' buttons stay where they are while the rows scroll beneath them.
        rectBtn = FGrid.GetCellDisplayRectangle(3, 0, False)


        Dim i As Integer
        For i = 0 To GetUbound(Btn1, 0)
            With Btn1(i)
                If Not Btn1(i) Is Nothing Then
                    .Visible = False
                    .Left = FGrid.Left + rectBtn.Right - .Width - 16
                    .Top = FGrid.Top + rectBtn.Top + rectBtn.Height * (i)
                    .Visible = (i + TopRowIndex < MaxRow - 1)
                    .Refresh()
                End If
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Lays each combo over column 9 of its FGrid1 row, leaving 20 pixels free at the right, and
    ''' records its Top in Icy.
    ''' </summary>
    Private Sub Combo2Setting()

        ' A Rectangle compared with Nothing equals the empty rectangle, so the cell is measured
        ' only until the first non-empty result; later calls reuse it even after layout changes.
        If rectCombo = Nothing Then
            rectCombo = FGrid1.GetCellDisplayRectangle(9, 0, False)
        End If
        For i As Integer = 0 To 9
            With Combo2(i)
                .Visible = False
                .Width = rectCombo.Width - 2 - 18
                .Height = rectCombo.Height
                .Left = FGrid1.Left + rectCombo.Left + 1
                .Top = FGrid1.Top + rectCombo.Top + rectCombo.Height * i

                Icy(i) = .Top

                .Visible = True
                .Refresh()
            End With
        Next
    End Sub

    ''' <summary>
    ''' Index is a grid row. Only rows that currently have a button slot, 0 to 29 after TopRowIndex,
    ''' are changed. Example: TopRowIndex 5 and Index 7 act on Btn1(2).
    ''' </summary>
    Private Sub BtnEnabled(ByVal Index As Integer, ByVal blnEnabled As Boolean)
        If Index - TopRowIndex >= 0 And Index - TopRowIndex <= GetUbound(Btn1, 0) Then
            Btn1(Index - TopRowIndex).Enabled = blnEnabled
            If blnEnabled Then
                ' The category cell's colour follows the button, so a disabled row also looks
                ' disabled in the grid.
                FGrid(3, Index).Style = DefaultCellStyle
            Else
                FGrid(3, Index).Style = InputLimitCellStyle
            End If
            If Index >= MaxRow - 1 Then
                Btn1(Index - TopRowIndex).Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row button: opens the list of parameter sets (FGrid1 column 0) under the button. The
    ''' list's Tag keeps the grid row.
    ''' </summary>
    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        ' ListBox1 lists the ten names from FGrid1 column 0; appending "" turns an empty cell into
        ' an empty string.
        Dim btn As Button = CType(sender, Button)
        With ListBox1
            .Items.Clear()
            For i = 0 To 9
                .Items.Add(FGrid1.Item(0, i).Value & "")
            Next
            .Tag = TopRowIndex + CInt(btn.Tag)
            .Left = FGrid.Left + rectBtn.Left
            .Top = btn.Top + btn.Height
            ' When the list would run past Panel1's bottom, it opens above the button instead.
            If .Top + .Height > Panel1.ClientSize.Height Then .Top = btn.Top - .Height
            .Visible = True
            .BringToFront()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' A set picked in the list becomes the category of the row, and the slope colours follow.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' Tag was set by Btn1_Click to the grid row. A click that selects nothing changes nothing.
        Dim Row As Integer = CInt(ListBox1.Tag)
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        ListSelectedIndex(Row + 1) = ListBox1.SelectedIndex
        ' The row shows the picked set's name, and its list position becomes the row's category
        ' index.
        FGrid.Item(3, Row).Value = ListBox1.SelectedItem
        ListBox1.Visible = False
        Call SlopeColorSetting()
        pict.Refresh()
        ' A change counts as a new parameter only when flg(2) is set.
        If flg(2) Then FlagNewPara = True
    End Sub

    ''' <summary>
    ''' The rows shown change when the grid scrolls, so the buttons follow the first shown row.
    ''' </summary>
    Private Sub FGrid_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles FGrid.Scroll
        If Not FlagFormShown Then Exit Sub
        ' Hit-tests a point just inside the first data cell to find the first shown row; the
        ' buttons keep their places, so slot i now serves row TopRowIndex + i.
        TopRowIndex = FGrid.HitTest(FGrid.RowHeadersWidth + 1, FGrid.ColumnHeadersHeight + 1).RowIndex
        ListBox1.Visible = False
        For i As Integer = 0 To GetUbound(Btn1, 0)
            Btn1(i).Visible = (i + TopRowIndex < MaxRow - 1)
        Next
        FGrid.Invalidate()
    End Sub

    ''' <summary>
    ''' Segment colours: a row without category takes the colour above it; otherwise the line
    ''' colour of its parameter set (ss is 1-based in Combo2 order).
    ''' </summary>
    Private Sub SlopeColorSetting()
        ' Tests the cell text rather than ListSelectedIndex, so a row whose category cell is empty
        ' repeats the previous colour. Example: row 0 uses a set whose combo shows item 3, giving
        ' ss(4), and an empty row 1 repeats it.
        For i As Integer = 0 To 48
            If FGrid.Item(3, i).Value = "" Then
                SlopeColor(i + 1) = SlopeColor(i)
            Else
                SlopeColor(i + 1) = ss(Combo2(ListSelectedIndex(i + 1)).SelectedIndex + 1)
            End If
        Next
        SlopeColor(50) = SlopeColor(49)
    End Sub

    Private Sub Combo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Set in code (FGrid1_KeyDown, loading) while FlagImageComboClick is False.
        If Not FlagImageComboClick Then Exit Sub
        ' After a user picks a colour, every slope colour is recomputed and the picture redrawn,
        ' because any row may use that set.
        Call SlopeColorSetting()
        pict.Refresh()
        If flg(2) Then FlagNewPara = True
    End Sub

    ''' <summary>
    ''' Draws a colour swatch and the colour name of the item.
    ''' </summary>
    Private Sub Combo2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' e.Index is -1 when there is no item to draw, such as an empty edit area.
        If e.Index < 0 Then Exit Sub
        e.DrawBackground()
        Using br As New SolidBrush(ToColor(ss(e.Index + 1))), brText As New SolidBrush(e.ForeColor)
            ' A 24-pixel swatch in ss order goes at the left and the name starts 30 pixels in, so
            ' the text clears the swatch.
            e.Graphics.FillRectangle(br, e.Bounds.Left + 2, e.Bounds.Top + 2, 24, e.Bounds.Height - 4)
            e.Graphics.DrawRectangle(Pens.Gray, e.Bounds.Left + 2, e.Bounds.Top + 2, 24, e.Bounds.Height - 4)
            e.Graphics.DrawString(CType(sender, ComboBox).Items(e.Index), e.Font, brText, e.Bounds.Left + 30, e.Bounds.Top + 2)
        End Using
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' The remembered place is usable when its caption lies on a screen and it was not minimized.
    ''' </summary>
    Private Function IsLocationValid(ByVal iLeft As Integer, ByVal iTop As Integer, ByVal iWidth As Integer, _
                                     ByVal iHeight As Integer, ByVal iState As FormWindowState) As Boolean
        If iState = FormWindowState.Minimized Then Return False
        For Each scr As Screen In Screen.AllScreens
            ' Only a caption-height strip at the top of the remembered rectangle is tested, so a
            ' window whose title bar touches any screen's working area is accepted even if most of
            ' it is off screen.
            If scr.WorkingArea.IntersectsWith(New Rectangle(iLeft, iTop, iWidth, SystemInformation.CaptionHeight)) Then Return True
        Next
        Return False
    End Function

#End Region

End Class
