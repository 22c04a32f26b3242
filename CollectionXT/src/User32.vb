' The Windows API calls of user32.dll that the program makes (under Mono the dllmap in App.config maps user32.dll to stubs/User32's libuser32stub.so).
Imports System.Runtime.InteropServices

Public Class User32
    Private Const WM_APP As Integer = &H8000
    ' Messages that a second instance sends to the running one (Main.ProcessArguments). WM_APP range:
    ' Mono's Windows Forms itself uses WM_USER + 1 (mouse enter) and WM_USER + 3 (async calls).
    Public Const AddNewGame As Integer = WM_APP + 1
    Public Const ChooseRandomGame As Integer = WM_APP + 2
    Public Const LikeUs As Integer = WM_APP + 3

    <DllImport("user32.dll")>
    Public Shared Function SetProcessDPIAware() As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Shared Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Shared Function GetWindowThreadProcessId(hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function FindWindowW(lpClassName As String, lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function SendMessageW(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>Sends msg to the top-level window whose title is windowName.</summary>
    Public Shared Function SendMessage(windowName As String, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Return SendMessageW(FindWindowW(Nothing, windowName), msg, wParam, lParam)
    End Function
End Class
