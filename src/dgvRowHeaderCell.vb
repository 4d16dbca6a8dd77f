' Supplies a DataGridView row header cell that paints through the base cell with one change to
' which parts are drawn. The Paint override ignores the paintParts it receives and passes the
' complement of ContentBackground, so every part except the content background is requested.
Imports System
Imports System.Windows.Forms
Imports System.Drawing

Public Class dgvRowHeaderCell
    Inherits DataGridViewRowHeaderCell
    Protected Overrides Sub Paint _
                            (ByVal graphics As System.Drawing.Graphics, _
                             ByVal clipBounds As System.Drawing.Rectangle, _
                             ByVal cellBounds As System.Drawing.Rectangle, _
                             ByVal rowIndex As Integer, _
                             ByVal cellState As System.Windows.Forms.DataGridViewElementStates, _
                             ByVal value As Object, _
                             ByVal formattedValue As Object, _
                             ByVal errorText As String, _
                             ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
                             ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
                             ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts _
                             )
        ' Not on the enum is a bitwise complement, so the background, border, selection
        ' background, content foreground, error icon and focus bits are all set.
        MyBase.Paint(graphics, _
                     clipBounds, _
                     cellBounds, _
                     rowIndex, _
                     cellState, _
                     value, _
                     formattedValue, _
                     errorText, _
                     cellStyle, _
                     advancedBorderStyle, _
                     Not DataGridViewPaintParts.ContentBackground)
    End Sub
End Class
