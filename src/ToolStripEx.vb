' Gives ToolStrip the same two message filters as MenuStripEx. When SuppressHighlighting is set
' and focus is outside the top-level form, mouse moves are discarded before the base WndProc runs,
' so buttons don't light up under the pointer in an inactive window.
Imports System
Imports System.Windows.Forms

Public Class ToolStripEx
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub

    Dim m_clickThrough As Boolean = False
    Public Property ClickThrough() As Boolean
        Get
            Return m_clickThrough
        End Get
        Set(ByVal value As Boolean)
            m_clickThrough = value
        End Set
    End Property

    Dim m_suppressHighlighting As Boolean = True
    Public Property SuppressHighlighting() As Boolean
        Get
            Return m_suppressHighlighting
        End Get
        Set(ByVal value As Boolean)
            m_suppressHighlighting = value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WinConst.WM_MOUSEMOVE AndAlso _
           m_suppressHighlighting AndAlso _
           Not Me.TopLevelControl.ContainsFocus Then Exit Sub

        MyBase.WndProc(m)

        ' This check comes after the base call because it edits the base's result: with
        ' ClickThrough set, MA_ACTIVATEANDEAT becomes MA_ACTIVATE and the activating click isn't
        ' discarded.
        If m.Msg = WinConst.WM_MOUSEACTIVATE AndAlso _
           m_clickThrough AndAlso _
           m.Result = New IntPtr(WinConst.MA_ACTIVATEANDEAT) Then
            m.Result = New IntPtr(WinConst.MA_ACTIVATE)
        End If
    End Sub

End Class
