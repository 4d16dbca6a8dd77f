' Edits the shared flag m_FlagIncludeSimulation. Load copies the flag into the
' OptIncludeSimu/OptNotIncludeSimu options. Only the close button writes the OptIncludeSimu state
' back, so closing the form any other way keeps the previous value.
Option Strict Off
Option Explicit On
Public Class frmPrintOption
    Inherits System.Windows.Forms.Form

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call DoOpacity(Me)

        If OptIncludeSimu.Checked = True Then
            m_FlagIncludeSimulation = True
        Else
            m_FlagIncludeSimulation = False
        End If

        Me.Close()
    End Sub

    Private Sub frmPrintOption_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call DoOpacity(Me)
    End Sub

    Private Sub frmPrintOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form opacity ranges from 0 to 1 and larger values are clamped, so 100 makes the form
        ' fully opaque.
        Me.Opacity = 100

        If m_FlagIncludeSimulation = True Then
            OptIncludeSimu.Checked = True
        Else
            OptNotIncludeSimu.Checked = True
        End If
    End Sub

    Private Sub GroupBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox1.Paint
        Call GroupBoxDraw3DStyle(GroupBox1, e.Graphics)
    End Sub
End Class
