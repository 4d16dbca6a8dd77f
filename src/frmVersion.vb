''' <summary>
''' An about box that shows NewVersion in a label with its first three characters removed, and opens
''' a web address when its picture is clicked, showing a hand cursor while the pointer is over the
''' picture. Both the close button and any other way of closing run DoOpacity first.
''' </summary>
Public Class frmVersion

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        DoOpacity(Me)
        ' Close raises FormClosing, which calls DoOpacity a second time.
        Me.Close()
    End Sub

    Private Sub frmVersion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoOpacity(Me)
    End Sub

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        ' Substring(3) throws if NewVersion has fewer than three characters, and a value of
        ' exactly three characters gives an empty label.
        Me.lblVersion.Text = NewVersion.Substring(3)
    End Sub

    Private Sub frmVersion_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub

    Private Sub Picture1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Picture1.Click
        Using psi As New System.Diagnostics.Process()
            psi.StartInfo.FileName = "http://www.sample-vendor.example/"
            psi.Start()
        End Using
    End Sub

    Private Sub Picture1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture1.MouseEnter
        Me.Picture1.Cursor = Cursors.Hand
    End Sub

    Private Sub Picture1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture1.MouseLeave
        Me.Picture1.Cursor = Cursors.Default
    End Sub

End Class
