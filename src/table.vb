' Declares the fields of a Windows Forms form: its controls and components as WithEvents fields,
' then private fields, grouped in regions, that hold numeric and Boolean state. The Imports lets
' the PowerPacks shape types be named without their namespace, though the declarations here spell
' them out in full.
Imports Microsoft.VisualBasic.PowerPacks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class table
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields are visible to code in the same assembly, and a Handles clause on a
    ''' method of this class follows whatever object is stored in the field, so assigning a new
    ''' control here moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label763 As System.Windows.Forms.Label
    Friend WithEvents Label764 As System.Windows.Forms.Label
    Friend WithEvents Label765 As System.Windows.Forms.Label
    ''' <summary>
    ''' LineShape and RectangleShape are not controls; PowerPacks draws them only through the
    ''' ShapeContainer that is their parent, so the shape fields below appear on screen only once
    ''' parented to a container like this one.
    ''' </summary>
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape44 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape45 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape46 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape47 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LineShape48 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape49 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape50 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape51 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape52 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape53 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape54 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape55 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape56 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape6 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LineShape57 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape58 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape59 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape60 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape61 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape62 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape63 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape7 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LineShape64 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape65 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape66 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape8 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents VScroll5 As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' ToolTip and HelpProvider are extender components: they add per-control properties, such as
    ''' tooltip text or help strings, to other controls rather than showing anything of their own.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Each DataGridViewTextBoxColumn shows its cells as text and edits them in a text box; a
    ''' column is shown only after it is added to a grid's Columns collection.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

#Region "変数"
    ''' <summary>
    ''' Dim at class level makes these fields Private, and in Visual Basic .NET several names before
    ''' one As clause all take that type, so all six are Single while the coordinate fields below
    ''' are Integer.
    ''' </summary>
    Dim tXck1F, tYck1F, tXck2F, tYck2F, tXck3F, tYck3F As Single
    ''' <summary>
    ''' Boolean fields start as False and Integer fields as 0 when the form object is created, so
    ''' code that reads them before assigning sees those values.
    ''' </summary>
    Dim tFlagMoveLine1, tFlagMoveLine2, tFlagMoveLine3 As Boolean
    Dim tL1, tL2, tL3 As Integer
    Dim FlagPaint As Boolean
    Dim MouseXX As Integer
    Dim tHScrollMouseDown, tVScrollMouseDown As Integer
    Dim Line1X1, Line1X2, Line1Y1, Line1Y2 As Integer
    Dim Line2X1, Line2X2, Line2Y1, Line2Y2 As Integer
    Dim Line3X1, Line3X2, Line3Y1, Line3Y2 As Integer
    Dim currentTop3 As Integer
    Dim currentTop4 As Integer
    Dim currentTop5 As Integer
    Dim FlagFormShown As Boolean
#End Region

#Region "OpenGL"
    ''' <summary>
    ''' Both offsets are Integer and start at 0.
    ''' </summary>
    Dim XorgOffset, YorgOffset As Integer
#End Region

#Region "高さ関連"
    Dim Ht As Integer
    Dim BackPanelLeft, BackPanelTop As Integer
    Dim FlagManuallyResized As Boolean
    ''' <summary>
    ''' Single keeps fractional positions, unlike the Integer coordinate fields above.
    ''' </summary>
    Dim OldX, OldY As Single
#End Region

End Class
