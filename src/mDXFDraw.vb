' Writes a two-dimensional graph out as a text DXF file. DXF asks for a target path, opens it, and
' then calls HEAD, DXFoutput and ENDING in that order. HEAD writes the header, tables and blocks
' and opens the ENTITIES section, every entity falls inside it, and ENDING closes it and ends the
' file. DXFoutput picks layers, colours and sizes and computes the coordinates for axes, grid,
' tick labels, optional data polylines, check lines with their statistics text, titles, path
' polylines and marker circles, handing each shape to DxfLine, DxfPrint or DxfCircle. Those three
' print DXF group code and value pairs and share the module counter HDL, which DXF resets and each
' entity raises by one.
Option Explicit On

Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Module mDXFDraw

    ''' <summary>
    ''' Layer names, linetype names and colour codes for each drawing element; DXFoutput assigns
    ''' them on every run before drawing anything.
    ''' </summary>
    Dim LAYER2 As String
    Dim LAYER0 As String
    Dim LAYER1 As String
    Dim LAYER3 As String
    Dim LAYER7 As String
    Dim LAYER5 As String
    Dim LAYER4 As String
    Dim LAYER6 As String
    Dim LAYER8 As String

    Dim LINE0 As String
    Dim Line4 As String
    Dim Line2 As String
    Dim Line1 As String
    Dim Line3 As String
    Dim Line5 As String
    Dim Line7 As String
    Dim Line6 As String
    Dim Line8 As String

    Dim MOJI2 As String
    Dim MOJI0 As String
    Dim MOJI1 As String
    Dim MOJI3 As String

    Dim XLABEL As String
    Dim YLABEL As String

    ''' <summary>
    ''' cl receives the DXF colour number chosen by clChange; cl0 holds the colour code used for the
    ''' marker circles.
    ''' </summary>
    Dim cl As Short
    Dim cl0 As Short

    Dim CL4 As Integer
    Dim CL2 As Integer
    Dim CL1 As Integer
    Dim CL3 As Integer
    Dim CL5 As Integer
    Dim i As Integer
    Dim CL7 As Integer
    Dim CL6 As Integer
    Dim CL8 As Integer
    Dim j As Integer
    Dim NY As Integer
    Dim NX As Integer
    Dim gyou As Integer
    Dim GN As Integer
    Dim XYPitch As Integer
    Dim DN As Integer
    Dim SN As Integer

    ''' <summary>
    ''' Text heights and offsets in paper units; DXFoutput multiplies each by scl when writing.
    ''' </summary>
    Dim MSIZE6 As Single
    Dim MSIZE4 As Single
    Dim mjsize As Single
    Dim MSIZE41 As Single
    Dim MSIZE7 As Single
    Dim HANAREX6 As Single
    Dim AHANAREY4 As Single
    Dim HANAREY4 As Single
    Dim HANAREY6 As Single

    ''' <summary>
    ''' Start (column 1) and end (column 2) of up to three check lines, rows 1 to 3; the statistics
    ''' text block is anchored at each start point.
    ''' </summary>
    Dim X11(3, 2) As Single
    Dim Y11(3, 2) As Single

    ''' <summary>
    ''' Up to 15 text rows for each of three check points, filled and then printed by DXFoutput.
    ''' </summary>
    Dim MOJI(3, 15) As String
    Dim MF(3) As String
    Dim MG(3) As String

    Dim scli As Single
    Dim XJIKUMAX As Single
    Dim XJIKUMIN As Single
    Dim YJIKUMIN As Single
    Dim YJIKUMAX As Single
    Dim PHAI As Single
    Dim P2Y As Single
    Dim P1Y As Single
    Dim P1X As Single
    Dim P2X As Single
    Dim hankei1 As Single

    ''' <summary>
    ''' Entity handle counter shared by the three entity writers; it is written in hex, so 101
    ''' appears as 65.
    ''' </summary>
    Dim HDL
    Dim Handle As String
    Dim Phai1 As Double
    Dim Phai2 As Double


    ''' <summary>
    ''' Runs the whole export. Cancelling the dialog returns without changing the remembered folder
    ''' or name. Only a name whose extension lowercases to .dxf is written; any other name shows a
    ''' warning and writes nothing. The five arguments pass straight through to DXFoutput.
    ''' </summary>
    Public Sub DXF(ByRef scl, ByRef ch1, ByRef ch2, ByRef ch3, ByRef ch4)

        Dim fd As Integer
        Dim MOJI0
        Try
            ' Reset on every export so each file numbers its entities from 101 upward.
            HDL = 100

            Dim saveFileDialog1 As New SaveFileDialog

            With saveFileDialog1
                ' A remembered folder that no longer exists falls back to the documents path so
                ' the dialog opens somewhere valid.
                If Not IO.Directory.Exists(m_DXFoutputFolderPath) Then
                    m_DXFoutputFolderPath = m_strMyDocumentsPath
                End If

                .InitialDirectory = m_DXFoutputFolderPath
                .FileName = m_DXFoutputFileName
                .Filter = "DXFファイル(*.dxf)|*.dxf|すべてのファイル(*.*)|*.*"
                .FilterIndex = 1
                .Title = "DXFファイルを名前を付けて保存"
                .DefaultExt = "dxf"
                .AddExtension = True             ' 自動格付
                .RestoreDirectory = True
            End With
            Dim RET As DialogResult
            Dim FileName As String

            RET = saveFileDialog1.ShowDialog()
            If RET = Windows.Forms.DialogResult.OK Then
                FileName = saveFileDialog1.FileName
            Else
                saveFileDialog1.Dispose()
                Return
            End If

            Application.DoEvents()              ' ワークシート印刷を止めないため
            saveFileDialog1.Dispose()

            Dim MyExt As String = Path.GetExtension(FileName).ToLower
            If MyExt = ".dxf" Then

                ' Folder and name are remembered only after a valid choice, so the next export
                ' opens at the same place.
                m_DXFoutputFolderPath = GetParentFolderPath(FileName)
                m_DXFoutputFileName = Path.GetFileName(FileName)

                ' HEAD, DXFoutput and ENDING must run in this order; the writers print to file
                ' number 1, which has to be open for output while they run.
                fd = FreeFile()
                FileOpen(fd, FileName, OpenMode.Output)
                HEAD()
                DXFoutput(scl, ch1, ch2, ch3, ch4)
                ENDING()
                FileClose(fd)
                MessageBox.Show("保存しました!", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("正しいファイル名を指定して下さい。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            ' An exception during writing shows its message and closes the file, which can leave a
            ' partly written DXF on disk.
            MessageBox.Show(ex.Message, "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            FileClose(fd)
        End Try


    End Sub

    ''' <summary>
    ''' Draws every entity. World coordinates are multiplied by scli = 100000 / scl and text sizes
    ''' and offsets by scl, so with scl = 500 a point at x = 10 lands at 2000 and a 3.0 text height
    ''' becomes 1500. ch1 adds the X1/Y1 series, ch2 the paths, ch3 the check lines and ch4 their
    ''' statistics text, each only when equal to 1.
    ''' </summary>
    Public Sub DXFoutput(ByRef scl, ByRef ch1, ByRef ch2, ByRef ch3, ByRef ch4)
        '************************************被圧線スクリーン座標
        LAYER1 = "D-BGD"
        Line1 = "CONTINUOUS"
        CL1 = 2
        '************************************共通データ
        LAYER2 = "GRAPHLINE1"
        Line2 = "CONTINUOUS"
        CL2 = 2
        ' The axis box starts at SmallX, SmallY and extends pitchXY steps of Grd each way; SmallX
        ' = 0, Grd = 10, pitchXY = 5 gives 0 to 50.
        XJIKUMIN = SmallX
        YJIKUMIN = SmallY
        XJIKUMAX = SmallX + pitchXY * Grd
        YJIKUMAX = SmallY + pitchXY * Grd
        '************************************
        LAYER3 = "GRAPHLINE2"
        Line3 = "DASHED2"
        CL3 = 2
        XYPitch = Grd
        '************************************
        LAYER4 = "GRAPHTXT"
        CL4 = 2
        MSIZE4 = 3.0
        ' Tick labels sit one text height plus half a text height below the x axis, 4.5 units
        ' times scl.
        HANAREY4 = MSIZE4 / 2
        XLABEL = "距離X(m)"
        YLABEL = "標高Y(m)"
        MSIZE41 = 5.0
        '************************************
        LAYER5 = "CHECK"
        Line5 = "CONTINUOUS"
        CL5 = 7
        '************************************
        LAYER6 = "TEXT1"
        CL6 = 4
        MSIZE6 = 3.0
        ' Statistics text starts 23 units (3 × 7 + 2) left of the check point.
        HANAREX6 = MSIZE6 * 7 + 2.0
        HANAREY6 = MSIZE6
        '************************************
        LAYER7 = "TEXT2"
        CL7 = 2
        MSIZE7 = 8.0
        '************************************
        Line8 = "CONTINUOUS"
        CL8 = 3
        scli = 100000 / scl
        ''被圧地下水位


        If ch1 = 1 Then

            ' NP points give NP - 1 segments; with fewer than two points the loop does not run.
            GN = NP
            For i = 1 To GN - 1
                P1X = X1(i)
                P1Y = Y1(i)
                P2X = X1(i + 1)
                P2Y = Y1(i + 1)
                DxfLine(P1X * scli, P1Y * scli, P2X * scli, P2Y * scli, LAYER1, CL1, Line1)
            Next
        End If


        '************************************共通データ
        P1X = XJIKUMIN
        P1Y = YJIKUMIN
        P2X = XJIKUMAX
        P2Y = YJIKUMIN
        DxfLine(P1X * scli, P1Y * scli, P2X * scli, P2Y * scli, LAYER2, CL2, Line2)
        P1X = XJIKUMIN
        P1Y = YJIKUMIN
        P2X = XJIKUMIN
        P2Y = YJIKUMAX
        DxfLine(P1X * scli, P1Y * scli, P2X * scli, P2Y * scli, LAYER2, CL2, Line2)

        ' The span is pitchXY * Grd and the step is Grd, so NX comes out as pitchXY truncated; in
        ' the example above NX = 5 and vertical grid lines fall at 10, 20, 30, 40 and 50, the last
        ' on the right edge. Counts below 1 become 0 so no grid line is drawn.
        NX = Fix((XJIKUMAX - XJIKUMIN) / XYPitch)
        If NX < 1 Then NX = 0
        P1X = 0!
        P1Y = 0!
        For i = 1 To NX
            P1X = XJIKUMIN + XYPitch * i
            P1Y = YJIKUMIN
            P2Y = YJIKUMAX
            DxfLine(P1X * scli, P1Y * scli, P1X * scli, P2Y * scli, LAYER3, CL3, Line3)
        Next
        NY = Fix((YJIKUMAX - YJIKUMIN) / XYPitch)
        If NY < 1 Then NY = 0
        P1X = 0!
        P1Y = 0!
        For i = 1 To NY
            P1Y = YJIKUMIN + XYPitch * i
            P1X = XJIKUMIN
            P2X = XJIKUMAX
            DxfLine(P1X * scli, P1Y * scli, P2X * scli, P1Y * scli, LAYER3, CL3, Line3)
        Next
        P1X = 0!
        P1Y = 0!
        ' Labels start at i = 0, so the origin is labelled even when no grid line is drawn.
        For i = 0 To NX
            P1X = XJIKUMIN + XYPitch * i
            P1Y = YJIKUMIN
            P2Y = YJIKUMAX

            ' Str adds a leading space to non-negative numbers, so Str(10) is " 10" with length 3;
            ' the label moves left by (3 + 1) × 3.0 / 2 × 0.8 = 4.8 units times scl, using the
            ' same 0.8 width factor DxfPrint writes.
            MOJI1 = Str(P1X)
            DxfPrint(MOJI1, P1X * scli - (Len(MOJI1) + 1) * MSIZE4 / 2 * 0.8 * scl, (P1Y * scli - (MSIZE4 + HANAREY4) * scl), MSIZE4 * scl, LAYER4, CL4, 0)
        Next
        P1X = XJIKUMIN + (XJIKUMAX - XJIKUMIN) / 2
        P1Y = YJIKUMIN
        ' The x axis title is centred on the axis midpoint and placed six large text heights plus
        ' the gap below the axis, clear of the tick labels.
        DxfPrint(XLABEL, P1X * scli - (Len(XLABEL) * MSIZE41 / 2 * 0.8) * scl, (P1Y * scli - (MSIZE41 * 6 + HANAREY4) * scl), MSIZE41 * scl, LAYER4, CL4, 0)
        P1X = 0!
        P1Y = 0!
        For i = 0 To NY
            P1Y = YJIKUMIN + XYPitch * i
            P1X = XJIKUMIN
            P2Y = XJIKUMAX
            MOJI1 = Str(P1Y)
            ' y tick labels end against the axis: shifted left by the gap plus their full width at
            ' factor 0.8, and down half a text height to centre them on their grid line.
            DxfPrint(MOJI1, (P1X * scli - (HANAREY4 * scl) - (Len(MOJI1) * MSIZE4 * 0.8) * scl), (P1Y * scli - (MSIZE4 / 2 * scl)), MSIZE4 * scl, LAYER4, CL4, 0)
        Next
        P1X = XJIKUMIN
        P1Y = YJIKUMIN + (YJIKUMAX - YJIKUMIN) / 2
        ' The y axis title moves left by its length plus six characters' width so it clears the
        ' tick labels.
        DxfPrint(YLABEL, P1X * scli - ((Len(YLABEL) + 6) * MSIZE41 * 0.8) * scl, (P1Y * scli - (MSIZE41 / 2 * scl)), MSIZE41 * scl, LAYER4, CL4, 0)

        '********************************************************************************
        '************************************
        If ch3 = 1 Then '時刻歴
            ' SN counts the check lines actually drawn; the ch4 block prints text for rows 1 to SN
            ' only.
            SN = 0
            For i = 1 To 3
                ' Once set, resume-next error handling stays active for the rest of this method,
                ' so later errors also continue at the next statement.
                On Error Resume Next
                ' A check line is drawn when it is set (a vertical one too, whose end x equals its
                ' start x). An error while reading these arrays leaves Err set, so that point is
                ' skipped.
                If FlagtestLine(tLineNO(i)) Then
                    If Err.Number = 0 Then
                        ' Depths are flipped by H0 - y, and the end point lies L along (sin θ, cos
                        ' θ) in that flipped frame; Xck = 5, Yck = 2, H0 = 10, L = 3, θ = 0 gives
                        ' a line from (5, 8) to (5, 11).
                        X11(i, 1) = Xck(tLineNO(i))
                        Y11(i, 1) = H0 - (Yck(tLineNO(i)))
                        X11(i, 2) = Xck(tLineNO(i)) + L(tLineNO(i)) * Math.Sin((LineTH(tLineNO(i))))
                        Y11(i, 2) = H0 - (Yck(tLineNO(i)) - L(tLineNO(i)) * Math.Cos((LineTH(tLineNO(i)))))
                        SN = SN + 1
                        DxfLine(X11(i, 1) * scli, Y11(i, 1) * scli, X11(i, 2) * scli, Y11(i, 2) * scli, LAYER5, CL5, Line5)
                    End If
                End If
            Next
        End If



        If ch4 = 1 Then

            ' Prefixes and unit suffixes for the three quantity groups written per check point.
            MF(1) = "H"
            MF(2) = "V"
            MF(3) = "Q"
            MG(1) = "(m )"
            MG(2) = "(m/s)"
            MG(3) = "(KJ)"
            On Error Resume Next
            For i = 1 To SN
                ' Rows 1 to 3 hold number, x and angle; quantity group j fills rows 4j to 4j + 3,
                ' so the groups take rows 4 to 7, 8 to 11 and 12 to 15.
                MOJI(i, 1) = "照査点NO." & Str(i)
                MOJI(i, 2) = "ｘ   =" & Trim(Xck(tLineNO(i)).ToString("##0.000")) & "(m )"
                ' The stored angle is in radians; it is converted to degrees and rounded to four
                ' places.
                MOJI(i, 3) = "θ   =" & Trim(Math.Round(LineTH(tLineNO(i)) * 180 / 3.1415926532, 4).ToString("##0.0000")) & "(゜)"
                For j = 1 To 3
                    ' Each group reads rows 1, 8, 9 and 3 of MyDataA for its four lines, with
                    ' strProb supplying the label of the last.
                    MOJI(i, 4 * j) = MF(j) & "max=" & Trim(CSng(MyDataA(1, j, i)).ToString("##0.000")) & MG(j)
                    MOJI(i, 4 * j + 1) = MF(j) & "avg=" & Trim(CSng(MyDataA(8, j, i)).ToString("##0.000")) & MG(j)
                    MOJI(i, 4 * j + 2) = MF(j) & "std=" & Trim(CSng(MyDataA(9, j, i)).ToString("##0.000")) & MG(j)
                    MOJI(i, 4 * j + 3) = MF(j) & Trim(Str(CDbl(strProb))) & "%=" & Trim(CSng(MyDataA(3, j, i)).ToString("##0.000")) & MG(j)
                Next
            Next
            For i = 1 To SN
                P1X = X11(i, 1)
                P1Y = Y11(i, 1)
                ' gyou inserts a blank row before each quantity group: row j goes to offset j +
                ' gyou - 1, so rows 1 to 3 take offsets 0 to 2, row 4 offset 4 and row 8 offset 9,
                ' leaving offsets 3 and 8 empty.
                gyou = 0
                For j = 1 To 15
                    If j >= 4 Then gyou = 1
                    If j >= 8 Then gyou = 2
                    If j >= 12 Then gyou = 3

                    ' Rows step down by 1.2 text heights, 3.6 units times scl, from a start 9
                    ' units times scl below the check line's start point.
                    DxfPrint(MOJI(i, j), P1X * scli - HANAREX6 * scl, P1Y * scli - ((HANAREY6 * 3) * scl) - (MSIZE6 * 1.2 * (j + gyou - 1) * scl), MSIZE6 * scl, LAYER6, CL6, 0)
                Next
            Next
        End If

        '********************************************************************************
        P1X = XJIKUMIN + (XJIKUMAX - XJIKUMIN) / 2
        P1Y = YJIKUMAX

        MOJI1 = strDataName
        MOJI2 = strTitle
        MOJI3 = ""
        ' P1Y is turned into drawing units here, so the title calls add offsets already scaled by
        ' scl and do not multiply by scli again; each title line sits 1.2 × 8.0 = 9.6 units times
        ' scl above the previous one.
        P1Y = P1Y * scli + MSIZE7 * 1.2 * scl

        ' Empty strings are skipped without moving P1Y, so the remaining titles close up above the
        ' graph; strDataName ends topmost.
        If MOJI3 <> "" Then
            DxfPrint(MOJI3, P1X * scli - (Len(MOJI3) * MSIZE7 / 2 * 0.8) * scl, P1Y, MSIZE7 * scl, LAYER7, CL7, 0)
        End If
        If MOJI2 <> "" Then
            P1Y = P1Y + MSIZE7 * 1.2 * scl
            DxfPrint(MOJI2, P1X * scli - (Len(MOJI2) * MSIZE7 / 2 * 0.8) * scl, P1Y, MSIZE7 * scl, LAYER7, CL7, 0)
        End If
        If MOJI1 <> "" Then
            P1Y = P1Y + MSIZE7 * 1.2 * scl
            DxfPrint(MOJI1, P1X * scli - ((Len(MOJI1) * MSIZE7 / 2 * 0.8) * scl), P1Y, MSIZE7 * scl, LAYER7, CL7, 0)
        End If
        '************************************仮想円弧法
        If ch2 = 1 Then

            'all_paths
            For i = 1 To Ns
                For j = 0 To IndexNum(i) - 1
                    P1X = XXa(i, j)
                    P1Y = H0 - YYa(i, j)
                    P2X = XXa(i, j + 1)
                    P2Y = H0 - YYa(i, j + 1)
                    LAYER8 = "LINE" & Str(i)
                    DxfLine(P1X * scli, P1Y * scli, P2X * scli, P2Y * scli, LAYER8, CL8, Line8)
                Next
            Next
        End If
        ' The START circle and the end circles are drawn whether or not ch2 is set; the start
        ' circle uses point 1 of the first path.
        P1X = XXa(1, 1)
        P1Y = H0 - YYa(1, 1)
        LAYER0 = "START"
        cl0 = 1

        DxfCircle(P1X * scli, P1Y * scli, r * scli, LAYER0, cl0)
        ' Each path's last point, index IndexNum(i), gets a circle on that path's layer with
        ' radius r scaled by scli.
        For i = 1 To Ns
            P1X = XXa(i, IndexNum(i))
            P1Y = H0 - YYa(i, IndexNum(i))
            LAYER0 = "LINE" & Str(i)
            cl0 = 7

            DxfCircle(P1X * scli, P1Y * scli, r * scli, LAYER0, cl0)
        Next

        Exit Sub

err_Renamed:
        MessageBox.Show("エラーが発生しました! err-1", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End
    End Sub

    ''' <summary>
    ''' Writes one LINE entity as group code and value pairs: 0 type, 5 hex handle, 8 layer, 6
    ''' linetype, 62 colour, 10/20 start, 11/21 end. Coordinates must already be in drawing units;
    ''' the counter is raised first so each entity takes the next handle.
    ''' </summary>
    Sub DxfLine(ByRef x0, ByRef y0, ByRef X1, ByRef Y1, ByRef LAYER0, ByRef cl0, ByRef LINE0)
        HDL = HDL + 1
        ' The colour code passes through clChange, so CL2 = 2 is written as 7.
        cl = clChange(cl0)
        PrintLine(1, "0")
        PrintLine(1, "LINE")

        PrintLine(1, "5")
        PrintLine(1, Hex(HDL))

        PrintLine(1, "8")
        PrintLine(1, LAYER0)
        PrintLine(1, "6")
        PrintLine(1, LINE0)
        PrintLine(1, "62")
        PrintLine(1, cl)

        PrintLine(1, "10")
        PrintLine(1, x0)
        PrintLine(1, "20")
        PrintLine(1, y0)
        PrintLine(1, "11")
        PrintLine(1, X1)
        PrintLine(1, "21")
        PrintLine(1, Y1)

    End Sub
    ''' <summary>
    ''' Writes one TEXT entity: insertion point on 10/20, height on 40, a fixed width factor 0.8 on
    ''' 41, rotation in degrees on 50 and the string on 1. Every caller here passes rotation 0 and
    ''' does its own centring from the 0.8 factor.
    ''' </summary>
    Sub DxfPrint(ByRef MOJI0, ByRef x0, ByRef y0, ByRef mjsize, ByRef LAYER0, ByRef cl0, ByRef PHAI)
        HDL = HDL + 1
        cl = clChange(cl0)
        PrintLine(1, "0")
        PrintLine(1, "TEXT")
        PrintLine(1, "5")
        PrintLine(1, Hex(HDL))
        PrintLine(1, "8")
        PrintLine(1, LAYER0)
        PrintLine(1, "62")
        PrintLine(1, cl)

        PrintLine(1, "10")
        PrintLine(1, x0)
        PrintLine(1, "20")
        PrintLine(1, y0)

        PrintLine(1, "40")
        PrintLine(1, mjsize)
        PrintLine(1, "41")
        PrintLine(1, 0.8)
        PrintLine(1, "50")
        PrintLine(1, PHAI)
        PrintLine(1, "1")
        PrintLine(1, MOJI0)
    End Sub
    ''' <summary>
    ''' Writes one CIRCLE entity with centre on 10/20 and radius on 40, always with linetype
    ''' CONTINUOUS.
    ''' </summary>
    Sub DxfCircle(ByRef x0, ByRef y0, ByRef hankei1, ByRef LAYER0, ByRef cl0)
        HDL = HDL + 1
        cl = clChange(cl0)
        PrintLine(1, "0")
        PrintLine(1, "CIRCLE")
        PrintLine(1, "5")
        PrintLine(1, Hex(HDL))
        PrintLine(1, "8")
        PrintLine(1, LAYER0)
        PrintLine(1, "6")
        PrintLine(1, "CONTINUOUS")
        PrintLine(1, "62")
        PrintLine(1, cl)
        PrintLine(1, "10")
        PrintLine(1, x0)
        PrintLine(1, "20")
        PrintLine(1, y0)
        PrintLine(1, "40")
        PrintLine(1, hankei1)
    End Sub
    ''' <summary>
    ''' Maps colour codes 1 to 7 onto DXF colour numbers 4, 7, 3, 2, 6, 5 and 1 in that order; any
    ''' other code, 0 included, gives 7. The result is also left in the module field cl.
    ''' </summary>
    Function clChange(ByRef cl0)
        Select Case cl0
            Case 1
                cl = 4
            Case 2
                cl = 7
            Case 3
                cl = 3
            Case 4
                cl = 2
            Case 5
                cl = 6
            Case 6
                cl = 5
            Case 7
                cl = 1
            Case Else
                cl = 7
        End Select
        clChange = cl
    End Function

    ''' <summary>
    ''' Writes everything before the entities: HEADER variables, a TABLES section with the linetype
    ''' and text style tables, and a BLOCKS section with the model and paper space blocks, then
    ''' opens ENTITIES and leaves it open for the entity writers.
    ''' </summary>
    Sub HEAD()
        PrintLine(1, "0")
        PrintLine(1, "SECTION")
        PrintLine(1, "2")
        PrintLine(1, "HEADER")
        PrintLine(1, "9")
        PrintLine(1, "$ACADVER")
        PrintLine(1, "1")
        PrintLine(1, "AC1009")
        PrintLine(1, "9")
        PrintLine(1, "$INSBASE")
        PrintLine(1, "10")
        PrintLine(1, "0")
        PrintLine(1, "20")
        PrintLine(1, "0")
        PrintLine(1, "30")
        PrintLine(1, "0")
        PrintLine(1, "9")
        PrintLine(1, "$EXTMIN")
        PrintLine(1, "10")
        PrintLine(1, "0")
        PrintLine(1, "20")
        PrintLine(1, "0")
        PrintLine(1, "30")
        PrintLine(1, "0")
        PrintLine(1, "9")
        PrintLine(1, "$EXTMAX")
        PrintLine(1, "10")
        PrintLine(1, "10000000")
        PrintLine(1, "20")
        PrintLine(1, "10000000")
        PrintLine(1, "30")
        PrintLine(1, "0")

        PrintLine(1, "9")
        PrintLine(1, "$LIMMIN")
        PrintLine(1, "10")
        PrintLine(1, "0")
        PrintLine(1, "20")
        PrintLine(1, "0")
        PrintLine(1, "9")
        PrintLine(1, "$LIMMAX")
        PrintLine(1, "10")
        PrintLine(1, "10000000")
        PrintLine(1, "20")
        PrintLine(1, "10000000")
        PrintLine(1, "9")
        PrintLine(1, "$HANDSEED")
        PrintLine(1, "5")
        PrintLine(1, "1312D00")
        PrintLine(1, "0")
        PrintLine(1, "ENDSEC")

        PrintLine(1, "  0")
        PrintLine(1, "SECTION")
        PrintLine(1, "  2")
        PrintLine(1, "TABLES")

        PrintLine(1, "  0")
        PrintLine(1, "TABLE")
        PrintLine(1, "  2")
        PrintLine(1, "LTYPE")

        ' The count 9 on code 70 matches the nine LTYPE entries that follow.
        PrintLine(1, " 70")
        PrintLine(1, "     9")
        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "CONTINUOUS")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "実線")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     0")
        PrintLine(1, " 40")
        PrintLine(1, "0.0")
        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "DASHED1")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "--  --  --  --  --  --  --  --  ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     2")
        PrintLine(1, " 40")
        PrintLine(1, "2.5")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")

        ' Each pattern gives its element count on 73, total length on 40 and one 49 per element,
        ' positive for a dash and negative for a gap; DASHED2, used for the grid, is 2.5 + 2.5 =
        ' 5.0.
        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "DASHED2")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "----    ----    ----    ----    ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     2")
        PrintLine(1, " 40")
        PrintLine(1, "5.0")
        PrintLine(1, " 49")
        PrintLine(1, "2.5")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "DASHED3")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "------  ------  ------  ------  ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     2")
        PrintLine(1, " 40")
        PrintLine(1, "5.0")
        PrintLine(1, " 49")
        PrintLine(1, "3.75")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "CENTER1")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "----- - ----- - ----- - ----- - ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     4")
        PrintLine(1, " 40")
        PrintLine(1, "10.0")
        PrintLine(1, " 49")
        PrintLine(1, "6.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "CENTER2")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "----------  --  ----------  --  ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     4")
        PrintLine(1, " 40")
        PrintLine(1, "20.0")
        PrintLine(1, " 49")
        PrintLine(1, "12.5")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")
        PrintLine(1, " 49")
        PrintLine(1, "2.5")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "PHANTOM1")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "--- - - --- - - --- - - --- - - ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     6")
        PrintLine(1, " 40")
        PrintLine(1, "10.0")
        PrintLine(1, " 49")
        PrintLine(1, "3.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-1.25")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "PHANTOM2")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "--------  -  -  --------  -  -  ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     6")
        PrintLine(1, " 40")
        PrintLine(1, "20.0")
        PrintLine(1, " 49")
        PrintLine(1, "10.0")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")
        PrintLine(1, " 49")
        PrintLine(1, "1.25")
        PrintLine(1, " 49")
        PrintLine(1, "-2.5")

        PrintLine(1, "  0")
        PrintLine(1, "LTYPE")
        PrintLine(1, "  2")
        PrintLine(1, "DOT")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, "  3")
        PrintLine(1, "-   -   -   -   -   -   -   -   ")
        PrintLine(1, " 72")
        PrintLine(1, "    65")
        PrintLine(1, " 73")
        PrintLine(1, "     2")
        PrintLine(1, " 40")
        PrintLine(1, "2.5")
        PrintLine(1, " 49")
        PrintLine(1, "0.625")
        PrintLine(1, " 49")
        PrintLine(1, "-1.875")

        PrintLine(1, "  0")
        PrintLine(1, "ENDTAB")

        PrintLine(1, "  0")
        PrintLine(1, "TABLE")
        PrintLine(1, "  2")
        PrintLine(1, "STYLE")
        PrintLine(1, " 70")
        PrintLine(1, "    1")
        PrintLine(1, "  0")
        PrintLine(1, "STYLE")
        PrintLine(1, "  2")
        PrintLine(1, "STANDARD")
        PrintLine(1, " 70")
        PrintLine(1, "    64")
        PrintLine(1, " 40")
        PrintLine(1, "0.0")
        PrintLine(1, " 41")
        PrintLine(1, "1.0")
        PrintLine(1, " 42")
        PrintLine(1, "0.0")
        PrintLine(1, " 50")
        PrintLine(1, "0.0")
        PrintLine(1, " 71")
        PrintLine(1, "     0")
        PrintLine(1, "  3")
        PrintLine(1, "TXT")
        PrintLine(1, "  4")
        PrintLine(1, "BIGFONT")
        PrintLine(1, "  0")
        PrintLine(1, "ENDTAB")

        PrintLine(1, "  0")
        PrintLine(1, "ENDSEC")
        PrintLine(1, "0")
        PrintLine(1, "SECTION")
        PrintLine(1, "2")
        PrintLine(1, "BLOCKS")
        PrintLine(1, "0")
        PrintLine(1, "BLOCK")
        PrintLine(1, "8")
        PrintLine(1, "0")
        PrintLine(1, "2")
        PrintLine(1, "$MODEL_SPACE")
        PrintLine(1, "70")
        PrintLine(1, "0")
        PrintLine(1, "10")
        PrintLine(1, "0")
        PrintLine(1, "20")
        PrintLine(1, "0")
        PrintLine(1, "30")
        PrintLine(1, "0")
        PrintLine(1, "3")
        PrintLine(1, "$MODEL_SPACE")
        PrintLine(1, "1")
        PrintLine(1, "")
        PrintLine(1, "0")
        PrintLine(1, "ENDBLK")
        ' The ENDBLK handles are fixed hex values below the entity handles, which start at hex 65.
        PrintLine(1, "5")
        PrintLine(1, "21")
        PrintLine(1, "8")
        PrintLine(1, "0")
        PrintLine(1, "0")
        PrintLine(1, "BLOCK")
        PrintLine(1, "67")
        PrintLine(1, "1")
        PrintLine(1, "8")
        PrintLine(1, "0")
        PrintLine(1, "2")
        PrintLine(1, "$PAPER_SPACE")
        PrintLine(1, "70")
        PrintLine(1, "0")
        PrintLine(1, "10")
        PrintLine(1, "0")
        PrintLine(1, "20")
        PrintLine(1, "0")
        PrintLine(1, "30")
        PrintLine(1, "0")
        PrintLine(1, "3")
        PrintLine(1, "$PAPER_SPACE")
        PrintLine(1, "1")
        PrintLine(1, "")
        PrintLine(1, "0")
        PrintLine(1, "ENDBLK")
        PrintLine(1, "5")
        PrintLine(1, "1D")
        PrintLine(1, "67")
        PrintLine(1, "1")
        PrintLine(1, "8")
        PrintLine(1, "0")
        PrintLine(1, "0")
        PrintLine(1, "ENDSEC")
        ' The ENTITIES section opened here stays open until ENDING closes it, so HEAD must always
        ' be followed by ENDING.
        PrintLine(1, "  0")
        PrintLine(1, "SECTION")
        PrintLine(1, "  2")
        PrintLine(1, "ENTITIES")

    End Sub
    ''' <summary>
    ''' Closes the ENTITIES section opened by HEAD and writes the EOF marker that ends the file.
    ''' </summary>
    Sub ENDING()

        PrintLine(1, 0)
        PrintLine(1, "ENDSEC")
        PrintLine(1, 0)
        PrintLine(1, "EOF")
    End Sub


End Module
