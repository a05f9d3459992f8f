''' <summary>
''' Main window: reads the settings at load and shows them in the title and the two labels, then
''' watches the JTDX and WSJT-X logs and sends each new QSO to Hamlog.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocalApplicationData_path = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        If System.IO.File.Exists(strPath & "JT65toThw.ini") Then
            ini_read()
        End If

        If Trim(wsjtx_log_adif) = "" Then
            wsjtx_log_adif = LocalApplicationData_path & "\wsjt-x\wsjtx_log.adi"
        End If

        If Trim(jtdx_log_adif) = "" Then
            jtdx_log_adif = LocalApplicationData_path & "\JTDX\wsjtx_log.adi"
        End If

        If QSL_str = "" Then
            QSL_str = "J"
        End If

        If auto_backup_falg = "Yes" Then
            log_backup_sub()
        End If

        show_title_sub()

        read_cty_dat_sub()
        read_qrg_list_csv_sub()
        read_cty_dir_csv_sub()
        read_Call_grid_txt_sub()

        If System.IO.File.Exists(jtdx_log_adif) Then
            jtdx_last_adif_rec = GetFileRow(jtdx_log_adif)
        End If

        If System.IO.File.Exists(wsjtx_log_adif) Then
            wsjtx_last_adif_rec = GetFileRow(wsjtx_log_adif)
        End If

        check_jtdx_wsjtx_sub()

        Timer1.Start()
    End Sub

    ' Form3 の [ 保存 ] , [ 戻る ] と同じ表示
    Private Sub show_title_sub()
        If HamlogHdb_auto_append_flag = "Yes" Then
            Me.Text = " JT65toThw.exe   ver " + ver & "  自動転送"
        Else
            Me.Text = " JT65toThw.exe   ver " + ver
        End If

        log_type_jtdx = ""
        log_type_wsjtx = ""

        If System.IO.File.Exists(jtdx_log_adif) Then
            log_type_jtdx = "JTDX"
        End If

        If System.IO.File.Exists(wsjtx_log_adif) Then
            log_type_wsjtx = "WSJT-X"
        End If

        buf = ""
        If log_type_jtdx <> "" And log_type_wsjtx <> "" Then
            buf = "Use : " & log_type_jtdx & " + " & log_type_wsjtx
        ElseIf log_type_jtdx & log_type_wsjtx <> "" Then
            buf = "Use : " & log_type_jtdx & log_type_wsjtx
        End If

        Me.Text = Me.Text + "    " & buf

        If time_utc_jst = "all_jst" Then
            buf = "全て JST"
        ElseIf time_utc_jst = "ja_jst" Then
            buf = "JA 局のみ JST"
        Else
            buf = "全て UTC"
        End If

        Label3.Text = "Hamlog 時刻 : " + buf
        Label4.Text = "JT65toThw : " + transfer_to_external_log
    End Sub

    Private Sub SetteiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetteiToolStripMenuItem.Click
        Form3.Show()
    End Sub

    ' JTDX , WSJT-X が起動しているか
    Private Sub check_jtdx_wsjtx_sub()
        EnumWindows_fp = 0
        EnumWindows(AddressOf EnumerateWindow, IntPtr.Zero)

        For i = 0 To EnumWindows_fp - 1
            If InStr(EnumWindows_ary(i), "JTDX") > 0 Or InStr(EnumWindows_ary(i), "WSJT-X") > 0 Then
                Exit Sub
            End If
        Next

        tmp = "JTDX 又は WSJT-X を先に起動してから JT65toThw を起動して下さい。"
        show_form8_sub()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        jtdx_last_adif_rec = read_new_qso_sub(jtdx_log_adif, jtdx_last_adif_rec, "JTDX")
        wsjtx_last_adif_rec = read_new_qso_sub(wsjtx_log_adif, wsjtx_last_adif_rec, "WSJT-X")
    End Sub

    ' log に増えた行のうち call のある行を 1 QSO として転送し、log の行数を返す
    Public Function read_new_qso_sub(ByVal log_path As String, ByVal last_rec As Integer, ByVal type As String) As Integer
        If System.IO.File.Exists(log_path) = False Then
            Return last_rec
        End If

        Dim rows As Integer = GetFileRow(log_path)

        If rows > last_rec Then
            Dim lines() As String = System.IO.File.ReadAllLines(log_path, System.Text.Encoding.Default)
            For i = last_rec To rows - 1
                If InStr(1, lines(i), "<call:", CompareMethod.Text) > 0 Then
                    send_qso_sub(lines(i), type)
                End If
            Next
        End If

        Return rows
    End Function

    ' ADIF の項目の値  "<call:6>JA1ABC" => "JA1ABC"
    Private Function adif_item(ByVal adif As String, ByVal item As String) As String
        Dim item_fp As Integer = InStr(1, adif, "<" & item & ":", CompareMethod.Text)
        If item_fp = 0 Then
            Return ""
        End If

        Dim value_fp As Integer = InStr(item_fp, adif, ">")
        Return Mid(adif, value_fp + 1, Val(Mid(adif, item_fp + Len(item) + 2)))
    End Function

    ' ADIF の 1 QSO を Hamlog の各欄にする
    Public Sub adif_to_thw_sub(ByVal adif As String)
        call_thw = UCase(adif_item(adif, "call"))

        ymd_adi = adif_item(adif, "qso_date")
        hhmm_adi = adif_item(adif, "time_on")
        ymd_utc = Microsoft.VisualBasic.Left(ymd_adi, 4) & "/" & Mid(ymd_adi, 5, 2) & "/" & Mid(ymd_adi, 7, 2)
        hhmm_utc = Microsoft.VisualBasic.Left(hhmm_adi, 2) & ":" & Mid(hhmm_adi, 3, 2)

        calls_chk = call_thw
        check_JA_DX_sub()

        If time_utc_jst = "all_jst" Or (time_utc_jst = "ja_jst" And ja_dx_chk = "ja") Then
            UTC_to_JST_sub()
            ymd_thw = Mid(ymd_jst, 3)
            hhmm_thw = hhmm_jst & "J"
        Else
            ymd_thw = Mid(ymd_utc, 3)
            hhmm_thw = hhmm_utc & "U"
        End If

        sent_thw = adif_item(adif, "rst_sent")
        rcvd_thw = adif_item(adif, "rst_rcvd")

        freq_adi = adif_item(adif, "freq")
        freq_thw = ""
        If send_freq_to_thw = "Yes" Then
            If send_freq_type = "Real_frequency" Then
                freq_thw = freq_adi
            ElseIf send_freq_type = "Dial_QRG_kHz" Then
                check_qrg_freq = (Val(freq_adi) * 1000).ToString
                check_qrg_freq_sub()
            End If
        End If

        mode_thw = adif_item(adif, "submode")
        If mode_thw = "" Then
            mode_thw = adif_item(adif, "mode")
        End If

        thw_call = call_thw
        get_THW_code_and_qth_sub()
        code_thw = ""
        qth_thw = ""
        If get_code_flag = 1 Then
            code_thw = get_code
            qth_thw = get_qth
        End If

        gl_thw = adif_item(adif, "gridsquare")
        If gl_thw = "" Then
            index = call_grid_ary_call.IndexOf(call_thw)
            If index >= 0 Then
                gl_thw = call_grid_ary_grid(index)
            End If
        End If

        qsl_thw = QSL_str
        name_thw = adif_item(adif, "name")

        tx_pwr_rkms = adif_item(adif, "tx_pwr")
        qsl_msg_rkms = adif_item(adif, "qslmsg")
        comment_rkms = adif_item(adif, "comment")
        log_type_rkms = log_type
        rmks1_thw = rmks_sub(rmks1_koumoku_jun)
        rmks2_thw = rmks_sub(rmks2_koumoku_jun)

        If send_to_thw_name_from_JTAlert = "Yes" Then
            get_from_JTAlert_QRZcom_sub()

            If OK_from_JTAlert = "OK" Then
                name_thw = name_from_JTAlert

                buf = qth_from_JTAlert
                If pre_qth_from_JTAlert = "Yes" Then
                    buf = "QTH:" & buf
                End If

                If qth_rmk_from_JTAlert = "Rmk1" Then
                    rmks1_thw = Trim(rmks1_thw & " " & buf)
                Else
                    rmks2_thw = Trim(rmks2_thw & " " & buf)
                End If
            End If
        End If
    End Sub

    ' 各項目の転記先の順に、値のある項目を空白で区切って並べる
    Private Function rmks_sub(ByVal koumoku_jun As String) As String
        Dim rmks As String = ""

        For Each koumoku As String In Split(koumoku_jun, ",")
            Select Case koumoku
                Case "TX _PWR" : buf = tx_pwr_rkms
                Case "QSLMSG" : buf = qsl_msg_rkms
                Case "Comment" : buf = comment_rkms
                Case "LogType" : buf = log_type_rkms
                Case Else : buf = ""
            End Select

            If buf <> "" Then
                rmks = Trim(rmks & " " & buf)
            End If
        Next

        Return rmks
    End Function

    ' Hamlog の欄の番号順 ( 1 Call ... 14 Rmks2 )
    Private Function thw_items() As String()
        Return {call_thw, ymd_thw, hhmm_thw, sent_thw, rcvd_thw, freq_thw, mode_thw, code_thw, gl_thw, qsl_thw, name_thw, qth_thw, rmks1_thw, rmks2_thw}
    End Function

    ' 1 QSO を Hamlog へ転送する
    Public Sub send_qso_sub(ByVal adif As String, ByVal type As String)
        log_type = type
        adif_to_thw_sub(adif)

        If HamlogHdb_auto_append_flag <> "Yes" Then
            Exit Sub
        End If

        Log_QSO_last_data_str_ckeck = call_thw & " " & ymd_thw & " " & hhmm_thw
        If Log_QSO_last_data_str_ckeck = Log_QSO_last_data_str_ckeck_mae Then
            Exit Sub
        End If
        Log_QSO_last_data_str_ckeck_mae = Log_QSO_last_data_str_ckeck

        Hwnd1 = FindWindow("TThwin", Nothing).ToInt32

        If Hwnd1 <> 0 Then
            send_thw_window_sub()
            tmp_thw = "Hamlog"
        Else
            append_hdb_sub()
            tmp_thw = "Hamlog.hdb  " & recno & " QSO"
        End If

        FileOpen(fileNo6, strPath & "JT65toThw_log_tmp.csv", OpenMode.Append)
        PrintLine(fileNo6, Join(thw_items(), ",") & "," & log_type)
        FileClose(fileNo6)

        index_beem = thw_code_ary.IndexOf(code_thw)
        get_beem = ""
        get_continent = ""
        If index_beem >= 0 Then
            get_beem = beem_ary(index_beem)
            get_continent = continent_ary(index_beem)
        End If

        tmp = fStrCut(call_thw, 12) & ymd_thw & " " & hhmm_thw & "  ==> " & tmp_thw & "    Beam : " & get_beem & "  " & get_continent
        show_form8_sub()
    End Sub

    ' 起動中の Hamlogw の入力ウインドウへ 1 欄ずつ WM_COPYDATA で送る
    Private Sub send_thw_window_sub()
        SetForegroundWindow(Hwnd1)

        Dim items() As String = thw_items()
        For i = 1 To 14
            send_copydata_sub(i, items(i - 1))
        Next

        If HamlogHdb_auto_save_flag = "Yes" Then
            send_copydata_sub(THW_ENTER, "")
        End If
    End Sub

    Private Sub send_copydata_sub(ByVal no As Integer, ByVal text As String)
        cds.dwData = New IntPtr(no)
        cds.lpData = text
        cds.cbData = LenB(text) + 1
        SendMessage(New IntPtr(Hwnd1), WM_COPYDATA, Me.Handle, cds)
    End Sub

    ' Hamlogw が起動していない時は Hamlog.hdb にアペンドする
    Private Sub append_hdb_sub()
        Inid = InitHamlogDLL()
        rd = HamlogOpen(Inid, hamlog_hdb_dir, 0)

        Dim items() As String = thw_items()
        For i = 1 To 14
            THWVB_SetBuffer(Th1, items(i - 1), i)
        Next

        THW_append(rd, Th1, Rno)
        THW_flush(rd)
        HamlogClose(rd, 0)
        DoneHamlogDLL()

        read_hdb_rec()
    End Sub

    ' Form8 は表示する時に tmp を写すので、毎回新しく表示する
    Private Sub show_form8_sub()
        Dim f8 As New Form8
        f8.Show()
    End Sub

End Class
