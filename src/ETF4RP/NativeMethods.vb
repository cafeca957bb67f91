' Declares the user32 functions that get and set a window's scroll-bar position, the bar constants
' they take, and a structure holding previous and current indices.
Namespace ETF4RP
Public Structure MatchInfo
    Public PrevIndex As Integer
    Public CurrentIndex As Integer
End Structure
Public Module NativeMethods
    Public Declare Function GetScrollPos Lib "user32.dll" (hWnd As IntPtr, nBar As Integer) As Integer
    Public Declare Function SetScrollPos Lib "user32.dll" (hWnd As IntPtr, nBar As Integer, nPos As Integer, bRedraw As Boolean) As Integer
    Public Const SB_VERT As Integer = 1
    Public Const SB_HORZ As Integer = 0
End Module
End Namespace
