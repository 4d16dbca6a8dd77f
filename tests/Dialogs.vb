Imports System.Reflection

''' <summary>
''' Answers the modal boxes the program shows while a test runs: message boxes get the given answer
''' and their texts are kept; file dialogs take the name the program put in them (Open/Save); the
''' program's own modal forms get the given buttons pressed (閉じる unless told otherwise).
''' Mono's dialogs are forms of their own, so a timer finds them inside their modal loops.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answer As DialogResult
    Private ReadOnly Presses() As String
    Private WithEvents Poll As New Timer With {.Interval = 30}
    Private ReadOnly Pressing As New HashSet(Of Form)   ' forms whose press has not returned yet

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal presses() As String = Nothing)
        Me.Answer = answer
        Me.Presses = If(presses, {"閉じる"}).Concat({"&Open", "Open", "&Save", "Save"}).ToArray()
        Poll.Start()
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
            ElseIf f.Modal AndAlso Not Pressing.Contains(f) Then
                Dim b As Button = FindButton(f)
                ' Pressed after this tick returns, so a dialog the press opens is answered too; not
                ' pressed again while that press runs (its handler's DoEvents lets later ticks in).
                If b IsNot Nothing Then
                    Pressing.Add(f)
                    f.BeginInvoke(New MethodInvoker(Sub() Press(f, b)))
                End If
            End If
        Next
    End Sub

    Private Sub Press(ByVal f As Form, ByVal b As Button)
        Try
            b.PerformClick()
        Finally
            Pressing.Remove(f)
        End Try
    End Sub

    Private Function FindButton(ByVal c As Control) As Button
        For Each k As Control In c.Controls
            If TypeOf k Is Button AndAlso k.Visible AndAlso k.Enabled AndAlso Presses.Contains(k.Text) Then Return CType(k, Button)
            Dim b As Button = FindButton(k)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
    End Sub
End Class
