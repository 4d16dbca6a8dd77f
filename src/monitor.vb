Option Strict Off
Option Explicit On
''' <summary>
''' 計算過程表示: one row per time step of trajectory IndicateNO. The selected row is monitorRow,
''' which plotform marks with the red cursor.
''' </summary>
Public Class monitor
    Inherits System.Windows.Forms.Form

    ' True while FlexibleGridShow fills the grid, so the selection events it raises leave
    ' monitorRow alone.
    Private FlagGridFill As Boolean

    Private Sub monitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        Me.Location = New Point(frmMain.Right - Me.Width - 30, frmMain.Top + 120)
        Label2.Text = "(1～" & Ns & ")"
        txtNum.Text = IndicateNO.ToString()
        FlexibleGridShow(True)
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 軌跡IndicateNOの計算過程をFGridに表示
    ' * 
    ' * 
    ' * 備考      : b = True のとき monitorRow の行を選択する
    ' *  
    ' ************************************************************************
    Public Sub FlexibleGridShow(ByVal b As Boolean)
        Dim k As Integer
        Dim kind As String
        Dim n As Integer = IndicateNO
        Dim rows(IndexNum(n)) As DataGridViewRow

        FlagGridFill = True
        With FGrid
            .Rows.Clear()
            For k = 0 To IndexNum(n)
                Select Case Flya(n, k)
                    Case 1
                        kind = "すべり"
                    Case 2
                        kind = "転がり"
                    Case 3
                        kind = "飛行"
                    Case 40, 41, 51
                        kind = "衝突"
                    Case -1
                        kind = "停止"
                    Case Else
                        kind = Flya(n, k).ToString()
                End Select
                ' YYa grows downward from H0, so the height is H0 − YYa. Ba is in radians.
                rows(k) = New DataGridViewRow()
                rows(k).CreateCells(FGrid, (k * PT).ToString("##0.000"), XXa(n, k).ToString("##0.000"), (H0 - YYa(n, k)).ToString("##0.000"), _
                          Va(n, k).ToString("##0.000"), (Ba(n, k) * 180 / System.Math.PI).ToString("##0.00"), kind)
            Next k
            ' One AddRange: adding thousands of rows one by one takes seconds.
            .Rows.AddRange(rows)
            If b = True And monitorRow >= 1 And monitorRow <= .Rows.Count Then
                .CurrentCell = .Rows(monitorRow - 1).Cells(0)
                .FirstDisplayedScrollingRowIndex = monitorRow - 1
            End If
        End With
        FlagGridFill = False
    End Sub

    Private Sub FGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGrid.CurrentCellChanged
        If FlagGridFill = True Then Exit Sub
        If FGrid.CurrentCell Is Nothing Then Exit Sub
        ' Grid rows start at 0 and monitorRow at 1.
        monitorRow = FGrid.CurrentCell.RowIndex + 1
        If Not NewForm Is Nothing Then NewForm.pict.Refresh()
    End Sub

    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNum.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                e.Handled = True
                btnShow.PerformClick()
            Case ControlChars.Back, "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim No As Integer = CInt(Val(txtNum.Text))

        If No < 1 Or No > Ns Then
            MessageBox.Show("軌跡番号は1～" & Ns & "の範囲で入力して下さい。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtNum.Text = IndicateNO.ToString()
            txtNum.SelectAll()
            txtNum.Select()
            Exit Sub
        End If
        IndicateNO = No
        monitorRow = 1
        FlexibleGridShow(True)
        If Not NewForm Is Nothing Then NewForm.pict.Refresh()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub monitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The red line belongs to the monitor, so it goes with it.
        If Not NewForm Is Nothing Then
            NewForm.FlagRedLineDraw = False
            NewForm.pict.Refresh()
        End If
        DoOpacity(Me)
    End Sub
End Class
