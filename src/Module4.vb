' Loads three data files from strPath into module-level arrays and lists, finds which listed
' frequency range contains a given frequency, writes the name and executable path of each
' inspectable running process to a text file, and holds a TCP client class that sends back what it
' receives. read_qrg_list_csv_sub must run before check_qrg_freq_sub, because the latter scans the
' qrg arrays only up to the index left in qrg_list_ary_fp. The readers share the outer scratch
' variables fileName4, tmp and buf0 to buf4, so they should not run at the same time.
Imports System.IO
Imports System.Text

Module Module4
    Public call_grid_call As String
    Public call_grid_grid As String
    Public index_beem As Integer
    Public get_beem As String
    Public get_continent As String
    Public get_entity As String

    Public hb9hqx_exe_path As String
    Public jtdx_exe_path As String
    Public wsjt_x_exe_path As String
    ''' <summary>
    ''' Input of check_qrg_freq_sub, read with Val, so a non-numeric string counts as 0 and "7.074x"
    ''' counts as 7.074.
    ''' </summary>
    Public check_qrg_freq As String
    ''' <summary>
    ''' After reading, this holds the last filled qrg index, not a count: three data rows leave it
    ''' at 2, and no data rows leave it at -1.
    ''' </summary>
    Public qrg_list_ary_fp As Integer

    ''' <summary>
    ''' Thirty-six lists per prefix, one for each letter A to Z and each digit 0 to 9.
    ''' </summary>
    Public thw_callsign_A_ary As New List(Of String)
    Public thw_callsign_B_ary As New List(Of String)
    Public thw_callsign_C_ary As New List(Of String)
    Public thw_callsign_D_ary As New List(Of String)
    Public thw_callsign_E_ary As New List(Of String)
    Public thw_callsign_F_ary As New List(Of String)
    Public thw_callsign_G_ary As New List(Of String)
    Public thw_callsign_H_ary As New List(Of String)
    Public thw_callsign_I_ary As New List(Of String)
    Public thw_callsign_J_ary As New List(Of String)
    Public thw_callsign_K_ary As New List(Of String)
    Public thw_callsign_L_ary As New List(Of String)
    Public thw_callsign_M_ary As New List(Of String)
    Public thw_callsign_N_ary As New List(Of String)
    Public thw_callsign_O_ary As New List(Of String)
    Public thw_callsign_P_ary As New List(Of String)
    Public thw_callsign_Q_ary As New List(Of String)
    Public thw_callsign_R_ary As New List(Of String)
    Public thw_callsign_S_ary As New List(Of String)
    Public thw_callsign_T_ary As New List(Of String)
    Public thw_callsign_U_ary As New List(Of String)
    Public thw_callsign_V_ary As New List(Of String)
    Public thw_callsign_W_ary As New List(Of String)
    Public thw_callsign_X_ary As New List(Of String)
    Public thw_callsign_Y_ary As New List(Of String)
    Public thw_callsign_Z_ary As New List(Of String)
    Public thw_callsign_0_ary As New List(Of String)
    Public thw_callsign_1_ary As New List(Of String)
    Public thw_callsign_2_ary As New List(Of String)
    Public thw_callsign_3_ary As New List(Of String)
    Public thw_callsign_4_ary As New List(Of String)
    Public thw_callsign_5_ary As New List(Of String)
    Public thw_callsign_6_ary As New List(Of String)
    Public thw_callsign_7_ary As New List(Of String)
    Public thw_callsign_8_ary As New List(Of String)
    Public thw_callsign_9_ary As New List(Of String)
    Public mng_callsign_A_ary As New List(Of String)
    Public mng_callsign_B_ary As New List(Of String)
    Public mng_callsign_C_ary As New List(Of String)
    Public mng_callsign_D_ary As New List(Of String)
    Public mng_callsign_E_ary As New List(Of String)
    Public mng_callsign_F_ary As New List(Of String)
    Public mng_callsign_G_ary As New List(Of String)
    Public mng_callsign_H_ary As New List(Of String)
    Public mng_callsign_I_ary As New List(Of String)
    Public mng_callsign_J_ary As New List(Of String)
    Public mng_callsign_K_ary As New List(Of String)
    Public mng_callsign_L_ary As New List(Of String)
    Public mng_callsign_M_ary As New List(Of String)
    Public mng_callsign_N_ary As New List(Of String)
    Public mng_callsign_O_ary As New List(Of String)
    Public mng_callsign_P_ary As New List(Of String)
    Public mng_callsign_Q_ary As New List(Of String)
    Public mng_callsign_R_ary As New List(Of String)
    Public mng_callsign_S_ary As New List(Of String)
    Public mng_callsign_T_ary As New List(Of String)
    Public mng_callsign_U_ary As New List(Of String)
    Public mng_callsign_V_ary As New List(Of String)
    Public mng_callsign_W_ary As New List(Of String)
    Public mng_callsign_X_ary As New List(Of String)
    Public mng_callsign_Y_ary As New List(Of String)
    Public mng_callsign_Z_ary As New List(Of String)
    Public mng_callsign_0_ary As New List(Of String)
    Public mng_callsign_1_ary As New List(Of String)
    Public mng_callsign_2_ary As New List(Of String)
    Public mng_callsign_3_ary As New List(Of String)
    Public mng_callsign_4_ary As New List(Of String)
    Public mng_callsign_5_ary As New List(Of String)
    Public mng_callsign_6_ary As New List(Of String)
    Public mng_callsign_7_ary As New List(Of String)
    Public mng_callsign_8_ary As New List(Of String)
    Public mng_callsign_9_ary As New List(Of String)
    ''' <summary>
    ''' read_cty_dir_csv_sub fills this from column 2, beem_ary from column 1, continent_ary from
    ''' column 3 and entity_ary from column 4.
    ''' </summary>
    Public thw_code_ary As New List(Of String)
    Public beem_ary As New List(Of String)
    Public continent_ary As New List(Of String)
    Public entity_ary As New List(Of String)
    Public call_grid_ary_call As New List(Of String)
    Public call_grid_ary_grid As New List(Of String)
    ''' <summary>
    ''' Upper bound 100. Row i of these three arrays holds the trimmed qrg, start and end text of
    ''' one file line.
    ''' </summary>
    Public qrg_list_ary_qrg(100) As String
    Public qrg_list_ary_freq_s(100) As String
    Public qrg_list_ary_freq_e(100) As String

    ''' <summary>
    ''' Reads qrg_list.csv. Lines starting with ";" and blank lines are skipped, and every other line
    ''' must look like "qrg,start-end". The arrays hold at most 101 rows.
    ''' </summary>
    Public Sub read_qrg_list_csv_sub()
        fileName4 = strPath & "qrg_list.csv"
        Dim cReader As System.IO.StreamReader = New StreamReader(fileName4, System.Text.Encoding.Default)
        ' Reset so that a reread writes from row 0. Old rows past the new count remain, but they
        ' fall outside the range that check_qrg_freq_sub scans.
        qrg_list_ary_fp = 0
        While cReader.Peek() <> -1
            tmp = cReader.ReadLine()
            ' Left looks at the raw first character, so a line such as " ;x" with leading spaces
            ' is not treated as a comment.
            If Left(tmp, 1) <> ";" And Trim(tmp) <> "" Then
                Dim delimiter As String() = {","}
                Dim str As String = tmp
                ' Example: "7074, 7000-7300" gives qrg "7074", start "7000" and end "7300" after
                ' Trim. Fields after a second comma or a second dash are ignored. A line with no
                ' comma or no dash throws IndexOutOfRangeException at words(1) or words2(1).
                Dim words As String() = str.Split(delimiter, System.StringSplitOptions.None)
                qrg_list_ary_qrg(qrg_list_ary_fp) = Trim(words(0))
                Dim delimiter2 As String() = {"-"}
                Dim words2 As String() = words(1).Split(delimiter2, System.StringSplitOptions.None)
                qrg_list_ary_freq_s(qrg_list_ary_fp) = Trim(words2(0))
                qrg_list_ary_freq_e(qrg_list_ary_fp) = Trim(words2(1))
                qrg_list_ary_fp = qrg_list_ary_fp + 1
            End If
        End While
        cReader.Close()
        ' Turns the count into the last index so that the loop For 0 To qrg_list_ary_fp covers
        ' exactly the rows read. With no data rows it becomes -1, and that loop does not run.
        qrg_list_ary_fp = qrg_list_ary_fp - 1
    End Sub
    Public Sub check_qrg_freq_sub()
        Dim i As Integer
        ' Rows are checked in file order, and Exit For stops at the first range that contains the
        ' frequency, so with overlapping ranges the earlier line wins.
        For i = 0 To qrg_list_ary_fp
            buf1 = qrg_list_ary_freq_s(i)
            buf2 = qrg_list_ary_freq_e(i)
            ' Both bounds are divided by 1000 before comparing, and both ends are inclusive.
            ' Example: check_qrg_freq "7.074" against start "7000" and end "7300" compares 7.074
            ' with 7.0 and 7.3, which matches.
            If Val(check_qrg_freq) >= Val(qrg_list_ary_freq_s(i)) / 1000 And Val(check_qrg_freq) <= Val(qrg_list_ary_freq_e(i)) / 1000 Then
                ' The string qrg is converted to Double implicitly for the division, so "7074"
                ' gives 7.074. A non-numeric qrg throws InvalidCastException here, unlike Val. If
                ' no row matches, freq_thw keeps its previous value.
                freq_thw = Val(qrg_list_ary_qrg(i) / 1000)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads cty_dir.csv, skipping blank lines. Each data row needs at least five fields. Column 0 is read but not
    ''' stored. The four lists grow in step, so one index refers to the same row in all of them.
    ''' </summary>
    Public Sub read_cty_dir_csv_sub()
        fileName4 = strPath & "cty_dir.csv"
        Dim cReader As System.IO.StreamReader = New StreamReader(fileName4, System.Text.Encoding.Default)
        ' Discards the header line before the loop. An empty file leaves all four lists unchanged.
        tmp = cReader.ReadLine()
        While cReader.Peek() <> -1
            tmp = cReader.ReadLine()
            If Trim(tmp) = "" Then Continue While
            Dim delimiter As String() = {","}
            Dim str As String = tmp
            ' A row with fewer than five fields throws IndexOutOfRangeException before any Add, so
            ' the four lists never gain a partial row. Every comma splits, and quoting is not
            ' recognised.
            Dim words As String() = str.Split(delimiter, System.StringSplitOptions.None)
            buf0 = Trim(words(0))
            buf1 = Trim(words(1))
            buf2 = Trim(words(2))
            buf3 = Trim(words(3))
            buf4 = Trim(words(4))
            ' The lists are not cleared first, so calling this again appends a second copy of
            ' every row.
            beem_ary.Add(buf1)
            thw_code_ary.Add(buf2)
            continent_ary.Add(buf3)
            entity_ary.Add(buf4)
        End While
        cReader.Close()
    End Sub
    ''' <summary>
    ''' Reads Call_grid.txt after skipping its header line. call_grid_ary_call and
    ''' call_grid_ary_grid stay parallel by index. Fields are kept untrimmed, blank lines are skipped,
    ''' and a line without a comma throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub read_Call_grid_txt_sub()
        fileName4 = strPath & "Call_grid.txt"
        Dim cReader As System.IO.StreamReader = New StreamReader(fileName4, System.Text.Encoding.Default)
        tmp = cReader.ReadLine()
        While cReader.Peek() <> -1
            tmp = cReader.ReadLine()
            If Trim(tmp) = "" Then Continue While
            Dim delimiter As String() = {","}
            Dim str As String = tmp
            Dim words As String() = str.Split(delimiter, System.StringSplitOptions.None)
            ' Appends without clearing. Fields after a second comma are dropped.
            call_grid_ary_call.Add(words(0))
            call_grid_ary_grid.Add(words(1))
        End While
        cReader.Close()
    End Sub
    Public Sub get_exe_folder_sub()
        ' Fixed absolute path. OpenMode.Output creates or truncates the file, the folder must
        ' already exist, and fileNo5 must not already be open.
        fileName5 = "C:\JTDX_log\Process_2.txt"
        FileOpen(fileNo5, fileName5, OpenMode.Output)
        Dim plist As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses
        For Each p As System.Diagnostics.Process In plist
            Try
                buf1 = p.ProcessName
                ' MainModule throws for processes this one may not inspect. The empty Catch skips
                ' such a process before anything is printed, so each written entry is a complete
                ' name, path and blank-line triple.
                buf2 = p.MainModule.FileName
                PrintLine(fileNo5, buf1)
                PrintLine(fileNo5, buf2)
                PrintLine(fileNo5, "")
            Catch ex As Exception

            End Try
        Next p
        FileClose(fileNo5)
    End Sub

    'クライアント通信用サブルーチン1
    Public Class ClientTcpIp
        ''' <summary>
        ''' The caller assigns objSck and objStm before calling ReadWrite or TcpClient_close, since
        ''' both methods use them directly.
        ''' </summary>
        Public intNo As Integer                        '管理用ＩＤ
        Public objSck As System.Net.Sockets.TcpClient  'ソケット
        Public objStm As System.Net.Sockets.NetworkStream   'ストリーム

        'クライアントとの通信
        Public Sub ReadWrite()
            Try
                While True
                    ' Declared inside the loop, so each pass gets a fresh zeroed 1024-byte buffer.
                    ' A longer message arrives over several passes and is sent back chunk by
                    ' chunk.
                    Dim bytData(1023) As Byte '受信バイト配列
                    Dim intRet As Integer     '受信バイト数
                    Dim bytWrt() As Byte      '送信バイト配列
                    'データの受信
                    intRet = objStm.Read(bytData, 0, bytData.GetLength(0))
                    '受信した場合
                    If (intRet > 0) Then
                        '文字列へ変換する
                        ReDim bytWrt(intRet - 1)
                        ' Only the intRet bytes actually received are copied, so the zero padding
                        ' after them is not decoded.
                        Array.Copy(bytData, bytWrt, intRet)
                        ' The decoded text is stored in the shared msg, and the reply is
                        ' re-encoded from it. The bytes sent back match those received only when
                        ' they form complete, valid Shift-JIS characters within this one chunk.
                        msg = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(bytWrt)
                        bytWrt = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetBytes(msg)
                        objStm.Write(bytWrt, 0, bytWrt.GetLength(0))
                        'データを受信できなかった場合
                    Else
                        ' Read returns 0 once the peer has closed its side. Both objects are then
                        ' closed and the loop ends. Any exception, such as a reset connection,
                        ' also ends the method through the empty Catch.
                        objStm.Close()
                        objSck.Close()
                        Exit While
                    End If
                End While
            Catch ex As Exception
            End Try
        End Sub

        '接続の終了
        Public Sub TcpClient_close()
            objStm.Close()
            objSck.Close()
        End Sub
    End Class

End Module
