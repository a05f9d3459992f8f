' Loading starts the stopwatch and shows tmp in Label1; an enumeration callback writes each
' visible window's caption as a line to file number fileNo5 and looks up its owning process.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Diagnostics


Public Class Form8
    Dim sw As New Stopwatch

    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sw.Start()
        Label1.Text = tmp
    End Sub


    Private Shared Function EnumerateWindow(ByVal hWnd As System.IntPtr, _
                                            ByVal lParam As System.IntPtr) As Boolean
        ' ウィンドウが表示されており?
        If (IsWindowVisible(hWnd) = True) Then
            ' 表示されている!キャプションを出力し、プロセスを取得する。
            PrintCaptionAndProcess(hWnd)
        End If

        ' Returning True lets the enumeration go on, so hidden windows are skipped rather than
        ' ending it.
        Return True

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 関数名 : PrintCaptionAndProcess
    ' 機能   : ウィンドウのキャプションを出力し、プロセスを取得する
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Shared Sub PrintCaptionAndProcess(ByVal hWnd As System.IntPtr)
        ' ウィンドウのキャプションを取得
        Dim caption As New System.Text.StringBuilder(4096)
        GetWindowText(hWnd, caption, caption.Capacity)


        ' fileNo5 must already be open for output, and a caption longer than the 4096-character
        ' buffer arrives cut short.
        PrintLine(fileNo5, caption.ToString)
        ' プロセスID(?)を取得する。
        Dim pId As Integer
        GetWindowThreadProcessId(hWnd, pId)

        ' プロセスを取得する。
        Dim myProcess As Process = Process.GetProcessById(pId)

        Exit Sub

    End Sub

End Class
