' Declares public label fields and one horizontal scroll bar on the table form, and asks SSTab1 to
' repaint every time the form becomes active; Option Strict Off permits late binding and implicit
' narrowing conversions throughout this file.
Option Strict Off
Option Explicit On

Partial Public Class table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new control to a field
    ''' moves that binding to it.
    ''' </summary>
    Public WithEvents Label772 As System.Windows.Forms.Label
    Public WithEvents Label771 As System.Windows.Forms.Label
    Public WithEvents Label770 As System.Windows.Forms.Label
    Public WithEvents Label129 As System.Windows.Forms.Label
    Public WithEvents Label769 As System.Windows.Forms.Label
    Public WithEvents Label132 As System.Windows.Forms.Label
    Public WithEvents Label768 As System.Windows.Forms.Label
    Public WithEvents Label134 As System.Windows.Forms.Label
    Public WithEvents Label767 As System.Windows.Forms.Label
    Public WithEvents Label136 As System.Windows.Forms.Label
    Public WithEvents Label773 As System.Windows.Forms.Label
    Public WithEvents Label766 As System.Windows.Forms.Label
    Public WithEvents Label139 As System.Windows.Forms.Label
    Public WithEvents Label140 As System.Windows.Forms.Label
    Public WithEvents Label154 As System.Windows.Forms.Label
    Public WithEvents Label1024 As System.Windows.Forms.Label
    Public WithEvents Label687 As System.Windows.Forms.Label
    Public WithEvents Label200 As System.Windows.Forms.Label
    Public WithEvents Label201 As System.Windows.Forms.Label
    Public WithEvents Label202 As System.Windows.Forms.Label
    Public WithEvents Label2000 As System.Windows.Forms.Label
    ''' <summary>
    ''' HScroll2 is the only scroll bar declared among these fields.
    ''' </summary>
    Public WithEvents HScroll2 As System.Windows.Forms.HScrollBar

    ''' <summary>
    ''' Activated fires each time the form regains focus, not just on first display, so the repaint
    ''' repeats on every switch back.
    ''' </summary>
    Private Sub table_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SSTab1.Refresh()
    End Sub


End Class
