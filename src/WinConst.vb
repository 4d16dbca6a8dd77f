' Collects the Win32 message numbers and WM_MOUSEACTIVATE return codes that the strip subclasses
' compare against in WndProc.
Imports Microsoft.VisualBasic

Public Class WinConst
    Public Const WM_MOUSEMOVE As UInt32 = &H200
    Public Const WM_MOUSEACTIVATE As UInt32 = &H21
    Public Const MA_ACTIVATE As UInt32 = 1
    Public Const MA_ACTIVATEANDEAT As UInt32 = 2
    Public Const MA_NOACTIVATE As UInt32 = 3
    Public Const MA_NOACTIVATEANDEAT As UInt32 = 4
End Class
