Imports System.Web

''' <summary>
''' Main window: reads the settings at load and shows them in the title and the two labels, then
''' takes each new QSO from the JTDX and WSJT-X logs, JTDX's TCP link and WSJT-X's N1MM Logger+
''' broadcasts, sends it to Hamlog and uploads it to eQSL.cc.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Startup order matters here. ini_read runs before the defaults below, so the defaults only
    ''' fill settings the file left blank. The backup copies the logs before they are watched. The
    ''' lookup tables are loaded before any QSO can arrive through the timer, TCP or UDP paths that
    ''' are started at the end.
    ''' </summary>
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

        ' An empty QSL setting becomes "J", and that is what Hamlog's QSL field receives through
        ' qsl_thw.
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

        ' The row counts taken here become the starting marks for read_new_qso_sub, so QSOs
        ' already in a log at startup are not sent again.
        If System.IO.File.Exists(jtdx_log_adif) Then
            jtdx_last_adif_rec = GetFileRow(jtdx_log_adif)
        End If

        If System.IO.File.Exists(wsjtx_log_adif) Then
            wsjtx_last_adif_rec = GetFileRow(wsjtx_log_adif)
        End If

        check_jtdx_wsjtx_sub()

        If transfer_to_external_log = "Yes" Then
            tcp_listen_sub()
        End If

        If wsjtx_use_udp_n1mm_to_log = "Yes" Then
            start_background_sub(AddressOf udp_n1mm_sub)
        End If

        ' The timer starts last, after the marks are set. Each tick polls both logs and the two
        ' network inputs.
        Timer1.Start()
    End Sub

    ' Form3 の [ 保存 ] , [ 戻る ] と同じ表示
    Private Sub show_title_sub()
        ' The title is rebuilt from scratch on each call. "Use :" lists whichever of the two log
        ' files exists, joined by " + " when both do, and is left empty when neither does.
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

        ' Any value other than all_jst or ja_jst is shown as all UTC, which matches the choice
        ' made in adif_to_thw_sub.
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
        ' The loop reads EnumWindows_fp entries, so the count starts from zero for this pass.
        EnumWindows_fp = 0
        EnumWindows(AddressOf EnumerateWindow, IntPtr.Zero)

        For i = 0 To EnumWindows_fp - 1
            ' A window title containing either name is enough. Otherwise the warning is shown
            ' through Form8 via tmp, and loading still continues.
            If InStr(EnumWindows_ary(i), "JTDX") > 0 Or InStr(EnumWindows_ary(i), "WSJT-X") > 0 Then
                Exit Sub
            End If
        Next

        tmp = "JTDX 又は WSJT-X を先に起動してから JT65toThw を起動して下さい。"
        show_form8_sub()
    End Sub

    ''' <summary>
    ''' Each call returns the log's new row count, which becomes the mark for the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        jtdx_last_adif_rec = read_new_qso_sub(jtdx_log_adif, jtdx_last_adif_rec, "JTDX")
        wsjtx_last_adif_rec = read_new_qso_sub(wsjtx_log_adif, wsjtx_last_adif_rec, "WSJT-X")

        ' JTDX から TCP で受けた QSO
        If InStr(1, msg, "<call:", CompareMethod.Text) > 0 Then
            ' msg is copied and cleared before sending, so the next tick does not send the same
            ' record again.
            tmp9 = msg
            msg = ""
            send_qso_sub(tmp9, "JTDX")
        End If

        ' WSJT-X から N1MM Logger+ Broadcasts で受けた QSO
        If wsjtx_use_udp_n1mm_to_log_str <> wsjtx_use_udp_n1mm_to_log_str_mae Then
            ' Only a string that differs from the last one handled is processed. The UDP thread
            ' overwrites the string, so only the latest datagram received between two ticks is
            ' seen, and a datagram repeated word for word is skipped.
            wsjtx_use_udp_n1mm_to_log_str_mae = wsjtx_use_udp_n1mm_to_log_str
            If InStr(wsjtx_use_udp_n1mm_to_log_str_mae, "<contactinfo") > 0 Then
                send_qso_sub(n1mm_to_adif(wsjtx_use_udp_n1mm_to_log_str_mae), "WSJT-X")
            End If
        End If
    End Sub

    ' JTDX の TCP サーバーとして IPAddress の JTDX.ini の TCPServerPort= ( 無ければ 52001 ) で待ち受ける
    Private Sub tcp_listen_sub()
        ' 52001 is kept when JTDX.ini is missing or has no TCPServerPort= line. With several such
        ' lines the last one wins, and Val reads the leading digits: "TCPServerPort=52002" gives
        ' 52002.
        Dim port As Integer = 52001

        fileName4 = LocalApplicationData_path & "\JTDX\JTDX.ini"
        If System.IO.File.Exists(fileName4) Then
            Dim reader3 = New System.IO.StreamReader(fileName4, System.Text.Encoding.Default)
            While reader3.Peek() <> -1
                tmp = reader3.ReadLine()
                If InStr(tmp, "TCPServerPort=") > 0 Then
                    port = Val(Replace(tmp, "TCPServerPort=", ""))
                End If
            End While
            reader3.Close()
        End If

        ' The listener binds to the IPAddress setting, which must parse as an address or Parse
        ' throws here.
        myListener = New System.Net.Sockets.TcpListener(System.Net.IPAddress.Parse(IPAddress), port)
        myListener.Start()
        myListener_open_falg = 1

        ' Accepting runs on its own thread because AcceptTcpClient blocks.
        start_background_sub(AddressOf tcp_accept_sub)
    End Sub

    ' 別スレッドで動かす ( プログラムの終了で止まる )
    Private Sub start_background_sub(ByVal job As System.Threading.ThreadStart)
        ' Background threads do not keep the process alive, so the accept and UDP loops end with
        ' the program.
        Dim job_thread As New System.Threading.Thread(job)
        job_thread.IsBackground = True
        job_thread.Start()
    End Sub

    ' 接続して来たクライアントを空いている myClient に入れ、ReadWrite を別スレッドで動かす
    Private Sub tcp_accept_sub()
        ' Any exception, such as the one AcceptTcpClient raises when myListener is stopped, ends
        ' the loop without notice.
        Try
            While True
                Dim client As System.Net.Sockets.TcpClient = myListener.AcceptTcpClient()

                ' Each client goes into the first slot that is empty or whose stream can no longer
                ' be read. If every slot is in use, the client is accepted but not served. The
                ' delegate binds to the ClientTcpIp just stored, so each slot gets its own
                ' ReadWrite thread.
                For i = 0 To myClient.GetLength(0) - 1
                    If myClient(i) Is Nothing OrElse myClient(i).objStm.CanRead = False Then
                        myClient(i) = New ClientTcpIp
                        myClient(i).intNo = i
                        myClient(i).objSck = client
                        myClient(i).objStm = client.GetStream()

                        start_background_sub(AddressOf myClient(i).ReadWrite)
                        Exit For
                    End If
                Next
            End While
        Catch ex As Exception
        End Try
    End Sub

    ' WSJT-X の N1MM Logger+ Broadcasts を 127.0.0.1 : 2333 で受ける
    Private Sub udp_n1mm_sub()
        ' A failure such as the port already being taken ends this thread without notice. Each
        ' datagram is decoded as UTF-8 and replaces the shared string that Timer1_Tick compares.
        Try
            Dim udp As New System.Net.Sockets.UdpClient(New System.Net.IPEndPoint(System.Net.IPAddress.Loopback, 2333))
            Dim remote As System.Net.IPEndPoint = Nothing
            While True
                wsjtx_use_udp_n1mm_to_log_str = System.Text.Encoding.UTF8.GetString(udp.Receive(remote))
            End While
        Catch ex As Exception
        End Try
    End Sub

    ' N1MM Logger+ の contactinfo を ADIF の 1 QSO にする ( txfreq は 10 Hz 単位 )
    Public Function n1mm_to_adif(ByVal xml As String) As String
        ' Malformed XML makes LoadXml throw here.
        Dim doc As New System.Xml.XmlDocument
        doc.LoadXml(xml)

        Dim timestamp As String = n1mm_item(doc, "timestamp")
        ' Dividing txfreq by 100000 gives MHz: 1407512 becomes 14.07512, which band_of maps to
        ' 20m.
        Dim mhz As Double = Val(n1mm_item(doc, "txfreq")) / 100000

        ' The date part of the timestamp loses its dashes and the time part at positions 12 to 19
        ' loses its colons, so "23:30:15" becomes "233015". Missing elements give zero-length
        ' fields such as "<name:0> " instead of being left out.
        Return adif_field("call", n1mm_item(doc, "call")) & adif_field("gridsquare", n1mm_item(doc, "gridsquare")) &
            adif_field("mode", n1mm_item(doc, "mode")) & adif_field("rst_sent", n1mm_item(doc, "snt")) &
            adif_field("rst_rcvd", n1mm_item(doc, "rcv")) & adif_field("qso_date", Replace(Mid(timestamp, 1, 10), "-", "")) &
            adif_field("time_on", Replace(Mid(timestamp, 12, 8), ":", "")) & adif_field("band", band_of(mhz)) &
            adif_field("freq", mhz.ToString) & adif_field("tx_pwr", n1mm_item(doc, "power")) &
            adif_field("name", n1mm_item(doc, "name")) & adif_field("comment", n1mm_item(doc, "comment")) & "<eor>"
    End Function

    Private Function n1mm_item(ByVal doc As System.Xml.XmlDocument, ByVal item As String) As String
        ' The path is absolute, so only direct children of a top-level contactinfo element are
        ' found.
        Dim node As System.Xml.XmlNode = doc.SelectSingleNode("/contactinfo/" & item)
        If node Is Nothing Then
            Return ""
        End If
        Return node.InnerText
    End Function

    ' MHz => ADIF の band
    Private Function band_of(ByVal mhz As Double) As String
        ' The edges ascend, and every edge at or below the frequency overwrites the result, so the
        ' last match wins: 14.07512 passes 1.8 through 14 and gives "20m". Below 1.8 the result is
        ' empty, and anything from 430 up is "70cm".
        Dim edges() As Double = {1.8, 3.5, 5, 7, 10, 14, 18, 21, 24, 28, 50, 144, 430}
        Dim bands() As String = {"160m", "80m", "60m", "40m", "30m", "20m", "17m", "15m", "12m", "10m", "6m", "2m", "70cm"}
        band_of = ""
        For i = 0 To edges.Length - 1
            If mhz >= edges(i) Then
                band_of = bands(i)
            End If
        Next
    End Function

    ' ADIF の項目  "call" , "JA1ABC" => "<call:6>JA1ABC "
    Private Function adif_field(ByVal item As String, ByVal value As String) As String
        ' The length is the character count of the value. The trailing space separates fields when
        ' they are joined.
        Return "<" & item & ":" & Len(value) & ">" & value & " "
    End Function

    ' log に増えた行のうち call のある行を 1 QSO として転送し、log の行数を返す
    Public Function read_new_qso_sub(ByVal log_path As String, ByVal last_rec As Integer, ByVal type As String) As Integer
        ' A missing log leaves the mark unchanged, so a log that appears later is read from the
        ' old mark.
        If System.IO.File.Exists(log_path) = False Then
            Return last_rec
        End If

        Dim rows As Integer = GetFileRow(log_path)

        ' Only lines from the old mark up to the new count are examined; ReadAllLines is
        ' zero-based, so index last_rec is the first new line. When the file shrinks nothing is
        ' sent, but the smaller count still becomes the mark. Each line with a call field is
        ' treated as one complete QSO.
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
        ' The search ignores case and includes "<" and ":", so "call" does not match "<my_call:".
        ' A missing field gives "".
        Dim item_fp As Integer = InStr(1, adif, "<" & item & ":", CompareMethod.Text)
        If item_fp = 0 Then
            Return ""
        End If

        Dim value_fp As Integer = InStr(item_fp, adif, ">")
        ' In "<call:6>JA1ABC", item_fp is 1 and Mid from 1+4+2=7 is "6>JA1ABC". Val stops at ">"
        ' and gives 6. value_fp is 8, so six characters from position 9 give "JA1ABC".
        Return Mid(adif, value_fp + 1, Val(Mid(adif, item_fp + Len(item) + 2)))
    End Function

    ' ADIF の 1 QSO を Hamlog の各欄にする
    Public Sub adif_to_thw_sub(ByVal adif As String)
        ' The call is upper-cased because it is also the key for the JA/DX check, the code lookup,
        ' the grid list and the duplicate check in send_qso_sub.
        call_thw = UCase(adif_item(adif, "call"))

        ymd_adi = adif_item(adif, "qso_date")
        hhmm_adi = adif_item(adif, "time_on")
        ' The compact ADIF forms are split with separators: time 233000 becomes "23:30", and date
        ' YYYYMMDD becomes YYYY/MM/DD.
        ymd_utc = Microsoft.VisualBasic.Left(ymd_adi, 4) & "/" & Mid(ymd_adi, 5, 2) & "/" & Mid(ymd_adi, 7, 2)
        hhmm_utc = Microsoft.VisualBasic.Left(hhmm_adi, 2) & ":" & Mid(hhmm_adi, 3, 2)

        ' calls_chk must be set before check_JA_DX_sub, whose ja_dx_chk result decides the time
        ' zone below.
        calls_chk = call_thw
        check_JA_DX_sub()

        ' JST is used for every QSO with all_jst, or only for JA stations with ja_jst; otherwise
        ' UTC is used. Mid(..., 3) drops the century, and the suffix marks the zone, as in
        ' "23:30U".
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
        ' Real_frequency passes the ADIF MHz string as it is. Dial_QRG_kHz hands the frequency in
        ' kHz to check_qrg_freq_sub, so 14.07512 becomes "14075.12". freq_thw is emptied first, so
        ' otherwise it stays empty unless that sub sets it.
        If send_freq_to_thw = "Yes" Then
            If send_freq_type = "Real_frequency" Then
                freq_thw = freq_adi
            ElseIf send_freq_type = "Dial_QRG_kHz" Then
                check_qrg_freq = (Val(freq_adi) * 1000).ToString
                check_qrg_freq_sub()
            End If
        End If

        ' submode takes priority over mode when it is present.
        mode_thw = adif_item(adif, "submode")
        If mode_thw = "" Then
            mode_thw = adif_item(adif, "mode")
        End If

        thw_call = call_thw
        get_THW_code_and_qth_sub()
        ' Code and QTH are emptied first and filled only when the lookup sets get_code_flag to 1,
        ' so a failed lookup does not keep the previous QSO's values.
        code_thw = ""
        qth_thw = ""
        If get_code_flag = 1 Then
            code_thw = get_code
            qth_thw = get_qth
        End If

        gl_thw = adif_item(adif, "gridsquare")
        ' When the record has no grid, the call list read at load is searched for an exact match
        ' on the upper-cased call.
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
        ' log_type is set by send_qso_sub before this runs, so the LogType remark names the source
        ' of this QSO.
        log_type_rkms = log_type
        rmks1_thw = rmks_sub(rmks1_koumoku_jun)
        rmks2_thw = rmks_sub(rmks2_koumoku_jun)

        ' When JTAlert reports OK, its name replaces the ADIF name. Its QTH, optionally prefixed
        ' "QTH:", is appended to Rmk1 if that is chosen, or to Rmk2 otherwise.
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
        ' koumoku_jun is a comma list of item names in the wanted order. Unknown names, empty
        ' entries and empty values add nothing, and Trim prevents a leading space. For example,
        ' "TX _PWR,Comment,LogType," with 50, tnx and WSJT-X gives "50 tnx WSJT-X".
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
        ' Array index plus one is the Hamlog field number used by send_thw_window_sub and
        ' append_hdb_sub. The same order is written to the CSV, so this order must stay fixed.
        Return {call_thw, ymd_thw, hhmm_thw, sent_thw, rcvd_thw, freq_thw, mode_thw, code_thw, gl_thw, qsl_thw, name_thw, qth_thw, rmks1_thw, rmks2_thw}
    End Function

    ' 1 QSO を Hamlog へ転送する
    Public Sub send_qso_sub(ByVal adif As String, ByVal type As String)
        ' log_type must be set before adif_to_thw_sub, because the remarks read it.
        log_type = type
        adif_to_thw_sub(adif)

        ' With automatic append off, the fields are still computed, but nothing is sent, logged,
        ' shown or uploaded.
        If HamlogHdb_auto_append_flag <> "Yes" Then
            Exit Sub
        End If

        ' The key uses the converted date and time, so it includes the J/U suffix. Only the
        ' previous QSO is remembered, so an immediate repeat of call, date and time is dropped,
        ' but an older QSO sent again is not.
        Log_QSO_last_data_str_ckeck = call_thw & " " & ymd_thw & " " & hhmm_thw
        If Log_QSO_last_data_str_ckeck = Log_QSO_last_data_str_ckeck_mae Then
            Exit Sub
        End If
        Log_QSO_last_data_str_ckeck_mae = Log_QSO_last_data_str_ckeck

        ' A running Hamlog window with class TThwin receives the fields directly; otherwise the
        ' record is appended to the hdb file.
        Hwnd1 = FindWindow("TThwin", Nothing).ToInt32

        If Hwnd1 <> 0 Then
            send_thw_window_sub()
            tmp_thw = "Hamlog"
        Else
            append_hdb_sub()
            tmp_thw = "Hamlog.hdb  " & recno & " QSO"
        End If

        ' Every QSO that gets past the checks above is appended to a CSV in strPath: the 14
        ' fields, then the log type.
        FileOpen(fileNo6, strPath & "JT65toThw_log_tmp.csv", OpenMode.Append)
        PrintLine(fileNo6, Join(thw_items(), ",") & "," & log_type)
        FileClose(fileNo6)

        ' Beam and continent come from the tables read at load, indexed by the Hamlog code. An
        ' unknown code leaves them empty.
        index_beem = thw_code_ary.IndexOf(code_thw)
        get_beem = ""
        get_continent = ""
        If index_beem >= 0 Then
            get_beem = beem_ary(index_beem)
            get_continent = continent_ary(index_beem)
        End If

        ' tmp must be set before show_form8_sub, because Form8 copies it when shown.
        tmp = fStrCut(call_thw, 12) & ymd_thw & " " & hhmm_thw & "  ==> " & tmp_thw & "    Beam : " & get_beem & "  " & get_continent
        show_form8_sub()

        If auto_sent_to_eqsl = "Yes" Then
            eqsl_upload_sub(adif)
        End If
    End Sub

    ' eQSL.cc へ 1 QSO を書き込み、答えの Result: 又は Error: の行を Form8 に表示する
    Private Sub eqsl_upload_sub(ByVal adif As String)
        ' The raw ADIF date and time are used rather than the converted ones, so eQSL always gets
        ' the values from the record. The band comes from the record's own band field because the
        ' Hamlog fields have none.
        eQSL_str_1 = adif_field("CALL", call_thw)
        eQSL_str_2 = adif_field("QSO_DATE", ymd_adi)
        eQSL_str_3 = adif_field("TIME_ON", hhmm_adi)
        eQSL_str_4 = adif_field("BAND", adif_item(adif, "band"))
        eQSL_str_5 = adif_field("MODE", mode_thw)
        eQSL_str_6 = adif_field("RST_SENT", sent_thw)
        eQSL_str_7 = adif_field("APP_EQSL_QTH_NICKNAME", qth_nickname)
        ' The whole record is URL-encoded into a single ADIFData parameter.
        eQSL_url_Enc = HttpUtility.UrlEncode(eQSL_str_1 & eQSL_str_2 & eQSL_str_3 & eQSL_str_4 & eQSL_str_5 & eQSL_str_6 & eQSL_str_7 & "<EOR>")

        ' tmp starts with the label. Every response line containing Result: or Error: is appended,
        ' or the exception message on failure, and Form8 shows the outcome in either case.
        tmp = "eQSL.cc : "
        Try
            Dim wc As New System.Net.WebClient
            buf = wc.DownloadString(eQSL_url & "?ADIFData=" & eQSL_url_Enc & "&EQSL_USER=" & HttpUtility.UrlEncode(login_id) & "&EQSL_PSWD=" & HttpUtility.UrlEncode(login_password))

            For Each line As String In Split(buf, vbLf)
                If InStr(line, "Result:") > 0 Or InStr(line, "Error:") > 0 Then
                    tmp = tmp & Trim(line)
                End If
            Next
        Catch ex As Exception
            tmp = tmp & ex.Message
        End Try

        show_form8_sub()
    End Sub

    ' 起動中の Hamlogw の入力ウインドウへ 1 欄ずつ WM_COPYDATA で送る
    Private Sub send_thw_window_sub()
        ' The window is brought to the front, then fields 1 to 14 are sent in thw_items order,
        ' with the field number carried in dwData.
        SetForegroundWindow(Hwnd1)

        Dim items() As String = thw_items()
        For i = 1 To 14
            send_copydata_sub(i, items(i - 1))
        Next

        ' With auto save on, a final THW_ENTER message with empty text follows the 14 fields.
        If HamlogHdb_auto_save_flag = "Yes" Then
            send_copydata_sub(THW_ENTER, "")
        End If
    End Sub

    Private Sub send_copydata_sub(ByVal no As Integer, ByVal text As String)
        cds.dwData = New IntPtr(no)
        cds.lpData = text
        ' cbData is the byte count LenB gives for the text plus one.
        cds.cbData = LenB(text) + 1
        SendMessage(New IntPtr(Hwnd1), WM_COPYDATA, Me.Handle, cds)
    End Sub

    ' Hamlogw が起動していない時は Hamlog.hdb にアペンドする
    Private Sub append_hdb_sub()
        ' The DLL is initialised, the database at hamlog_hdb_dir is opened, and the 14 fields are
        ' set into Th1 by number. The record is then appended and flushed before the database is
        ' closed and the DLL released. read_hdb_rec runs only after that, and send_qso_sub then
        ' shows recno.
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
        ' A new Form8 is created each time, so every message gets its own window holding the tmp
        ' of that moment.
        Dim f8 As New Form8
        f8.Show()
    End Sub

End Class
