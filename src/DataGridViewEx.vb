''' <summary>
''' Extends DataGridView so outside code can check whether its protected vertical scroll bar is
''' showing.
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView

    Dim CAPTIONHEIGHT As Integer = 7
    Dim BORDERWIDTH As Integer = 2
    Public ScrollWidth As Integer


    Public Function IsScrollBarVisible() As Boolean
        Return Me.VerticalScrollBar.Visible

    End Function

    
End Class
