' Collects the captions of visible top-level windows through user32 EnumWindows. EnumerateWindow
' is the callback to pass to EnumWindows, and for each visible window it calls
' PrintCaptionAndProcess, which stores the caption at EnumWindows_fp and advances that index.
' Nothing here resets EnumWindows_fp, so it must be set to 0 before each enumeration.
Imports System.Runtime.InteropServices
Imports System.Text

Module Module8
    Public job_flag As String
    Public wsjtx_rec As Integer
    Public jtdx_rec As Integer
    Public wsjtx_str As String
    Public jtdx_str As String
    Public wsjtx_str_mae As String
    Public jtdx_str_mae As String
    Public wsjtx_flag As Integer
    Public jtdx_flag As Integer
    Public Delegate Function EnumWindowsDelegate(ByVal hWnd As IntPtr, ByVal lparam As IntPtr) As Boolean
    Private sw As Stopwatch = New Stopwatch()

    Public Delegate Function WNDENUMPROC(ByVal hWnd As IntPtr, ByVal lParam As IntPtr) As Boolean
    Public Declare Function EnumWindows Lib "user32" Alias "EnumWindows" (ByVal lpEnumFunc As WNDENUMPROC, ByVal lParam As IntPtr) As Boolean
    Public Declare Function IsWindowVisible Lib "user32" Alias "IsWindowVisible" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Auto Function GetWindowText Lib "user32" Alias _
      "GetWindowText" (ByVal hWnd As IntPtr, _
      ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Public Declare Function GetWindowThreadProcessId Lib "user32" Alias _
      "GetWindowThreadProcessId" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer

    Public EnumWindows_ary(200) As String
    Public EnumWindows_fp As Integer

    Public Function EnumerateWindow(ByVal hWnd As IntPtr, ByVal lParam As IntPtr) As Boolean
        If IsWindowVisible(hWnd) = True Then
            PrintCaptionAndProcess(hWnd)
        End If
        ' Returning True keeps EnumWindows going until every top-level window has been visited.
        Return True
    End Function
    Public Sub PrintCaptionAndProcess(ByVal hWnd As IntPtr)
        Dim sb As New System.Text.StringBuilder(4096)
        Dim dwPID As Integer
        Dim p As System.Diagnostics.Process

        GetWindowText(hWnd, sb, sb.Capacity)

        ' The buffer cuts captions to 4095 characters. With 201 slots, a 202nd visible window
        ' throws IndexOutOfRangeException.
        EnumWindows_ary(EnumWindows_fp) = sb.ToString()
        EnumWindows_fp += 1

        GetWindowThreadProcessId(hWnd, dwPID)
        ' GetProcessById throws ArgumentException if the process has already exited.
        p = System.Diagnostics.Process.GetProcessById(dwPID)
    End Sub
End Module
