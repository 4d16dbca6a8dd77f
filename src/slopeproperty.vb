Option Strict Off
Option Explicit On

''' <summary>
''' 斜面特性グラフ: 落下高 H に対する跳躍量 h・線速度 V・エネルギー Q の散布図と理論線
''' (V = α√(2gH), Q = αwH; α = 0.4, 0.6, 0.8, 1.0)。印刷の 8-2 (mPrint.DrawSlopeProperty) と同じ図。
''' </summary>
Public Class slopeproperty

    Private Const BoxW As Integer = 240
    Private Const BoxH As Integer = 300
    Private Const BoxTop As Integer = 60
    Private ReadOnly BoxLeft() As Integer = {70, 370, 670}

    Private Sub slopeproperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        ' The characteristic values are computed on opening only while FlagDrawQ is False, and
        ' pict_Paint plots points and curves only once it is True, so a form opened before that
        ' shows just the empty axes.
        If Not FlagDrawQ Then Call 斜面特性計算()
    End Sub

    Private Sub slopeproperty_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call DoOpacity(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub pict_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pict.Paint
        Dim g As Graphics = e.Graphics
        Dim titles() As String = {"H - h", "H - V", "H - Q"}
        Dim xTitles() As String = {"h(跳躍量)m", "V(線速度)m/s", "Q(エネルギー)KJ"}
        ' Box b takes its x step from steps(b) and its x data from values(b): index 0 is h, 1 is V
        ' and 2 is Q, matching titles and xTitles.
        Dim steps() As Single = {QDV, QVV, QEV}
        Dim values()() As Single = {QD, QV, QE}
        Using f As New Font("ＭＳ 明朝", 9), dotPen As New Pen(Color.Gray), sfC As New StringFormat With {.Alignment = StringAlignment.Center}
            dotPen.DashStyle = Drawing2D.DashStyle.Dot
            For b As Integer = 0 To 2
                Dim left As Integer = BoxLeft(b)
                g.DrawString(titles(b), f, Brushes.Black, left + BoxW \ 2 - 20, 4)
                g.DrawString(xTitles(b), f, Brushes.Black, left + BoxW \ 2 - 40, 20)
                g.DrawString("落" & vbLf & "下" & vbLf & "高" & vbLf & "H" & vbLf & "(m)", f, Brushes.Black, New RectangleF(left - 64, BoxTop + BoxH \ 2 - 40, 30, 90), sfC)
                ' The H axis has ten steps of QHV running downward from BoxTop, so H = 0 is the
                ' top edge and QHV·10 the bottom; with QHV = 5 the labels run 0 to 50, 30 px
                ' apart.
                For i As Integer = 0 To 10
                    Dim yy As Integer = BoxTop + BoxH * i \ 10
                    If i > 0 And i < 10 Then g.DrawLine(dotPen, left, yy, left + BoxW, yy)
                    g.DrawString((QHV * i).ToString("0.#"), f, Brushes.Black, left - 32, yy - 6)
                Next
                ' The x axis has five steps of steps(b), labelled above the box.
                For i As Integer = 0 To 5
                    Dim xx As Integer = left + BoxW * i \ 5
                    If i > 0 And i < 5 Then g.DrawLine(dotPen, xx, BoxTop, xx, BoxTop + BoxH)
                    g.DrawString((steps(b) * i).ToString("0.#"), f, Brushes.Black, xx - 8, BoxTop - 16)
                Next
                g.DrawRectangle(Pens.Black, left, BoxTop, BoxW, BoxH)
                ' Both scales divide by QHV and steps(b), so a zero step skips all plotting rather
                ' than dividing by zero.
                If FlagDrawQ AndAlso QHV > 0 AndAlso steps(b) > 0 AndAlso values(b) IsNot Nothing Then
                    Dim scaH As Single = BoxH / (QHV * 10)
                    Dim scaX As Single = BoxW / (steps(b) * 5)
                    ' The clip is one pixel wider and taller so that points and lines on the right
                    ' and bottom border still show.
                    g.SetClip(New Rectangle(left, BoxTop, BoxW + 1, BoxH + 1))
                    For i As Integer = 0 To PNum - 1
                        ' Each of the PNum points is drawn as a 4 px dot at (value, QH(i)), so
                        ' values(b) and QH must hold at least PNum entries.
                        g.FillEllipse(Brushes.Black, left + values(b)(i) * scaX - 2, BoxTop + QH(i) * scaH - 2, 4, 4)
                    Next
                    If b > 0 Then
                        For Each alpha As Single In {0.4!, 0.6!, 0.8!, 1.0!}
                            Dim pts As New List(Of PointF)
                            For k As Integer = 0 To 70
                                ' Seventy-one samples run from H = 0 to the full scale; V =
                                ' α√(19.6·H), so α = 1 and H = 20 give about 19.8, and Q =
                                ' α·RockM·9.8·H.
                                Dim h As Single = QHV * 10 * k / 70
                                Dim v As Single = If(b = 1, alpha * Math.Sqrt(19.6 * h), alpha * RockM * 9.8 * h)
                                pts.Add(New PointF(left + v * scaX, BoxTop + h * scaH))
                            Next
                            g.DrawLines(If(b = 1, Pens.Blue, Pens.Red), pts.ToArray())
                            Dim last As PointF = pts(pts.Count - 1)
                            ' The clip is lifted so the α label can sit below the box, and only
                            ' curves ending inside the box are labelled.
                            g.ResetClip()
                            ' (α·10 Mod 4)·6 puts α 0.4 and 0.8 at +4 px and α 0.6 and 1.0 at
                            ' about +16 px, alternating rows so that neighbouring labels do not
                            ' overlap.
                            If last.X <= left + BoxW Then g.DrawString("α=" & alpha.ToString("0.0"), f, Brushes.Black, last.X - 14, BoxTop + BoxH + 4 + (alpha * 10 Mod 4) * 6)
                            g.SetClip(New Rectangle(left, BoxTop, BoxW + 1, BoxH + 1))
                        Next
                    End If
                    g.ResetClip()
                End If
            Next
            ' The formula legends sit under the V and Q boxes, in the colours of their curves.
            g.DrawString("V=α√(2gH)", f, Brushes.Blue, BoxLeft(1), BoxTop + BoxH + 22)
            g.DrawString("Q=αwH", f, Brushes.Red, BoxLeft(2), BoxTop + BoxH + 22)
        End Using
    End Sub
End Class
