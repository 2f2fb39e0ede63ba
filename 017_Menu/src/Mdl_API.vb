Option Explicit On

Imports System.Runtime.InteropServices

'------------------------------------------------------------------------------
'   Windows API 宣言
'------------------------------------------------------------------------------
Module Mdl_API

    ''' <summary>ウィンドウにメッセージを送る(user32)</summary>
    Friend Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As HandleRef, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

End Module
