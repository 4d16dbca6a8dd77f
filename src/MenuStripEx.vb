' Extends MenuStrip with two switches checked in WndProc. With SuppressHighlighting on, which is
' the default, mouse-move messages are dropped before the base class sees them while the owning
' top-level form lacks focus, so items don't hot-track in an inactive window.
Imports System
Imports System.Windows.Forms

Public Class MenuStripEx
    Inherits MenuStrip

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

        ' With ClickThrough on, a click the base would swallow while activating the window becomes
        ' plain activation, so that click also reaches the item.
        If m.Msg = WinConst.WM_MOUSEACTIVATE AndAlso _
           m_clickThrough AndAlso _
           m.Result = New IntPtr(WinConst.MA_ACTIVATEANDEAT) Then
            m.Result = New IntPtr(WinConst.MA_ACTIVATE)
        End If
    End Sub

End Class
