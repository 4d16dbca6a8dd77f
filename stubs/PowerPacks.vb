' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not to be had on Mono: the shape
' members that the designers use. ShapeContainer draws its lines and rectangles on its parent.
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property BorderWidth As Integer = 1
        Public Property BorderColor As Color = SystemColors.WindowText
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal origin As Point)
        Friend MustOverride Sub Scale(ByVal f As SizeF)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal origin As Point)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawLine(p, X1 + origin.X, Y1 + origin.Y, X2 + origin.X, Y2 + origin.Y)
            End Using
        End Sub
        Friend Overrides Sub Scale(ByVal f As SizeF)
            X1 = CInt(X1 * f.Width) : X2 = CInt(X2 * f.Width) : Y1 = CInt(Y1 * f.Height) : Y2 = CInt(Y2 * f.Height)
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape
        Public Property Location As Point
        Public Property Size As Size
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal origin As Point)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawRectangle(p, Location.X + origin.X, Location.Y + origin.Y, Size.Width, Size.Height)
            End Using
        End Sub
        Friend Overrides Sub Scale(ByVal f As SizeF)
            Location = New Point(CInt(Location.X * f.Width), CInt(Location.Y * f.Height))
            Size = New Size(CInt(Size.Width * f.Width), CInt(Size.Height * f.Height))
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits List(Of Shape)
    End Class

    ''' <summary>Holds shapes and paints them on its parent's surface, under the parent's controls.</summary>
    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As New ShapeCollection
        Private hooked As Control

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If hooked IsNot Nothing Then RemoveHandler hooked.Paint, AddressOf ParentPaint
            hooked = Parent
            If hooked IsNot Nothing Then AddHandler hooked.Paint, AddressOf ParentPaint
            ' The container hides itself, so it covers no controls and takes no mouse input; the
            ' PowerPacks ShapeContainer is a visible control, and its shapes raise click events.
            MyBase.Visible = False
        End Sub

        ' Autoscaling moves the parent's controls; the shapes follow them.
        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            For Each s As Shape In Shapes
                s.Scale(factor)
            Next
        End Sub

        Private Sub ParentPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            For Each s As Shape In Shapes
                ' Shape coordinates are relative to the container, so its Location offsets them on
                ' the parent.
                s.Draw(e.Graphics, Location)
            Next
        End Sub
    End Class
End Namespace

Namespace Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
    ''' <summary>Nothing of this namespace is used; it exists for an Imports line.</summary>
    Friend Class NamespaceMarker
    End Class
End Namespace
