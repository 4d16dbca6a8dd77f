Option Strict Off
Option Explicit On

''' <summary>
''' 換算式編集: edits a (AA1) and b (BB2) of Ck = a・α + b, α = √(1 − μ/tanθ), used when Ck is
''' converted from μ (Opt12). The values are stored only by OK.
''' </summary>
Public Class frmFormulaSet

    Private Sub frmFormulaSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        txtA.Text = AA1.ToString()
        txtB.Text = BB2.ToString()
    End Sub

    Private Sub frmFormulaSet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoOpacity(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsNumeric(txtA.Text) Or Not IsNumeric(txtB.Text) Then
            Beep()
            MessageBox.Show("入力値が不正です。" & vbCrLf & "a、b に数値を入力して下さい。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A changed formula changes Ck, so stored results are offered for clearing on slopeshape OK.
        If (CSng(Val(txtA.Text)) <> AA1 Or CSng(Val(txtB.Text)) <> BB2) And flg(2) Then
            slopeshape.FlagNewPara = True
        End If
        AA1 = CSng(Val(txtA.Text))
        BB2 = CSng(Val(txtB.Text))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
