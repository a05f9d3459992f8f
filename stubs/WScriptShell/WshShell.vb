' Stand-in for Windows Script Host's shell object (WScript.Shell), which is not to be had here.
' CreateObject("WScript.Shell") finds this class by its ProgId in the program's folder. Only
' Popup is here: it shows the text in a small window that closes itself after the given seconds
' and returns -1, as a popup that timed out does.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

<ProgId("WScript.Shell")>
Public Class WshShell

    Public Function Popup(ByVal text As String, ByVal seconds As Integer, ByVal title As String, ByVal type As Integer) As Integer
        Dim frm As New Form With {.Text = title, .AutoSize = True, .StartPosition = FormStartPosition.CenterScreen}
        frm.Controls.Add(New Label With {.Text = text, .AutoSize = True, .Padding = New Padding(20)})
        Dim tmr As New Timer With {.Interval = seconds * 1000}
        AddHandler tmr.Tick, Sub() frm.Close()
        tmr.Start()
        frm.ShowDialog()
        tmr.Dispose()
        Return -1
    End Function

End Class
