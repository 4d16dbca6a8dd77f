''' <summary>
''' On load, clips the form to a rounded rectangle of its own size and centres it over its owner.
''' </summary>
Public Class calculating

    Private Sub calculating_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim ret, hRegion As Integer
        Dim FormW, FormH As Integer

        FormW = Me.Width
        FormH = Me.Height
        hRegion = CreateRoundRectRgn(0, 0, FormW, FormH, 10, 10)
        ret = SetWindowRgn(Me.Handle.ToInt32, hRegion, True)
        ' The region is deleted only if SetWindowRgn fails; on success the window owns it.
        If ret = 0 Then ret = DeleteObject(hRegion)

        With Me
            ' Owner is read without a null check, so it must be set before the form loads.
            .Location = New System.Drawing.Point _
            (CInt(Owner.Left + ((Owner.Width - Me.Width) / 2)), CInt(Owner.Top + ((Owner.Height - Me.Height) / 2)))
        End With

    End Sub
End Class
