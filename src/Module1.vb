''' <summary>
''' Holds the program's shared state as public module fields that any form or routine can read and
''' overwrite without qualification, plus a few helpers that work through that state. Most helpers
''' take input and leave output in fields rather than parameters. check_JA_DX_sub reads calls_chk
''' and writes ja_dx_chk. UTC_to_JST_sub reads the UTC date and time fields on Hamlog and writes
''' Hamlog's JST fields. The two line counters return a count and also copy it into fp_LineCount or
''' fp_lngCount, so a caller must set the input field before the call and read the output field
''' before anything else overwrites it. Field initializers, including the FreeFile-based file
''' numbers and the startup path, run once, when the module is first touched.
''' </summary>
Module Module1

    Public get_ver As String

    Public me_str_1 As String
    Public me_str_2 As String
    Public me_str_3 As String
    Public me_str_4 As String
    Public sub_mode_flag As Integer
    Public ft8_str_last As String
    Public adif_sub_str As String

    Public bbuf_fp As Integer
    Public DataGridView1_cell_width As String
    ''' <summary>
    ''' Nine comma-separated numbers fixed at initialization, while DataGridView1_cell_width is
    ''' declared without a value and so starts as Nothing until something assigns it.
    ''' </summary>
    Public DataGridView1_cell_width_initial As String = "50,75,50,100,80,40,35,35,35"
    Public digi2thw_exe_kidou_1st_flag As String
    Public DataGridView1_diap_flag As Integer
    Public ini_write_flag As Integer '1 = hamlog-hdb.ini write flag (ini file write)
    Public Log_QSO_Window_flag As Integer
    Public Log_QSO_Window_flag_Timer1 As Integer
    Public Log_QSO_Window_flag_Timer2 As Integer
    Public Log_QSO_Window_flag_Timer5 As Integer
    Public last_Log_check_flag As Integer
    Public last_adif_rec As Integer
    Public last_adif_rec_mae As Integer
    Public jtdx_last_adif_rec As Integer
    Public jtdx_last_adif_rec_mae As Integer
    Public wsjtx_last_adif_rec As Integer
    Public wsjtx_last_adif_rec_mae As Integer

    Public auto_backup_falg As String

    Public jtdx_auto_backup_path As String
    Public wsjtx_auto_backup_path As String

    Public use_jtdx_log_adi_falg As String
    Public use_wsjtx_log_adi_falg As String

    Public wsjtx_use_udp_n1mm_to_log As String
    Public wsjtx_use_udp_n1mm_to_log_flag As String
    Public wsjtx_use_udp_n1mm_to_log_str As String
    Public wsjtx_use_udp_n1mm_to_log_str_mae As String


    Public kidou_exe_name As String
    Public send_to_thw_name_from_JTAlert As String
    Public pre_qth_from_JTAlert As String
    Public qth_rmk_from_JTAlert As String
    Public call_from_JTAlert As String
    Public name_from_JTAlert As String
    Public qth_from_JTAlert As String
    Public OK_from_JTAlert As String
    Public QRZcom_ID As String
    Public LocalApplicationData_path As String
    Public JTDXexe_EnableTCPConnection As String
    Public hamlogw_ini_dir As String
    Public Initial_value_599_setting_1_to_0 As String
    Public transfer_to_external_log As String
    Public jtdx_ini_path As String

    Public myListener_open_falg As Integer
    ''' <summary>
    ''' Declared without New, so it stays Nothing until a TcpListener is created and assigned to it.
    ''' </summary>
    Public myListener As System.Net.Sockets.TcpListener
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds four ClientTcpIp slots, 0 to 3, each
    ''' Nothing until assigned.
    ''' </summary>
    Public myClient(3) As ClientTcpIp
    Public JTDX_EnableTCPConnectio_flag As String

    Public login_id As String
    Public login_password As String
    Public qth_nickname As String
    Public auto_sent_to_eqsl As String

    Public eQSL_str_1 As String
    Public eQSL_str_2 As String
    Public eQSL_str_3 As String
    Public eQSL_str_4 As String
    Public eQSL_str_5 As String
    Public eQSL_str_6 As String
    Public eQSL_str_7 As String
    Public eQSL_url_Enc As String

    Public msg As String
    ''' <summary>
    ''' Binds the ANSI export URLDownloadToFileA of urlmon.dll, which saves the resource at szURL to
    ''' the local file szFileName and returns 0 on success. pCaller, dwReserved and lpfnCB are plain
    ''' integers here, so 0 is passed when no caller object or progress callback is used.
    ''' </summary>
    Public Declare Function URLDownloadToFile Lib "urlmon" Alias _
    "URLDownloadToFileA" ( _
    ByVal pCaller As Integer, _
    ByVal szURL As String, _
    ByVal szFileName As String, _
    ByVal dwReserved As Integer, _
    ByVal lpfnCB As Integer) As Integer

    Public cty_dat_ver_web As String
    Public cty_dat_ver_ini As String
    Public cty_dat_ver_web_url As String
    Public cty_dat_ver_web_tmpl As String
    Public tenso_fp As Integer

    Public rows_fp As Integer
    Public thw_path As String
    Public start_recno As Integer
    Public JT65toThw_log_tmp_csv_rec As Integer
    Public HamlogHdb_auto_append_flag As String
    Public HamlogHdb_auto_save_flag As String

    Public read_wsjtx_log_str As String
    Public IPAddress As String
    Public wsjtx_log_last_QSO_data_str_mae As String
    Public yymmdd As String
    Public hhmm As String
    Public Band As String
    Public Mode As String
    Public RST As String
    Public Rmks As String
    Public AG As String
    Public RC As String
    Public log_type As String
    Public log_type_jtdx As String
    Public log_type_wsjtx As String
    Public log_type_rkms As String
    Public rmks1_koumoku_jun As String
    Public rmks2_koumoku_jun As String

    Public set_mode As String

    Public Initial_value_599_setting As String
    Public ymd_yyyy As String '2018/12/27
    Public ymd_mm As String
    Public ymd_dd As String
    Public hhmm_hh As String '05:34
    Public hhmm_mm As String
    Public Save_LastNr As String
    Public Save_LastNr_konkai As String
    Public Save_LastNr_zenkai As String
    Public rec_fp As Integer
    Public conv_log_last_day As String
    Public wsjtx_log_last_data As String
    Public wsjtx_log_last_QSO_data_str As String
    Public wsjtx_log_last_QSO_data_str_ckeck As String
    Public JTDX_log_tmp_csv_last_data As String
    Public JTDX_log_csv_last_data_str As String
    Public JTDX_log_csv_last_data_str_ckeck As String
    Public hb9hqx_log_last_QSO_data_str As String
    Public hb9hqx_log_last_QSO_data_str_ckeck As String
    Public JT65toThw_log_last_QSO_data_str As String
    Public JTDX_Log_QSO_data_str As String
    Public Log_QSO_last_data_str_ckeck As String
    Public Log_QSO_last_data_str_ckeck_mae As String
    Public Form1_Top As String
    Public Form1_Left As String
    Public Form1_Height As String
    Public Form1_Width As String
    Public Form2_Top As String
    Public Form2_Left As String
    Public Form2_Height As String
    Public Form2_Width As String
    Public Form3_Top As String
    Public Form3_Left As String
    Public Form3_Height As String
    Public Form3_Width As String


    Public fileName_Length As Integer
    Public fileName_Length_mae As Integer
    Public fileName As String
    Public fileName1 As String
    Public fileName2 As String
    Public fileName3 As String
    Public fileName4 As String
    Public fileName5 As String
    Public fileName6 As String
    Public fileName7 As String
    Public fileName8 As String
    Public fileName9 As String
    Public fileName10 As String
    Public fileName11 As String
    Public fileName12 As String
    Public fileName13 As String
    Public fileName14 As String
    Public fileName15 As String
    Public fileName16 As String

    Public DelFileName As String

    Public fp As Integer
    Public fp1 As Integer
    Public fp2 As Integer
    Public fp3 As Integer
    Public fp4 As Integer

    Public dt1 As Double
    Public dt2 As Double
    Public dt3 As Double

    Public search_callsign As String

    Public ver As String = "0.62"
    ''' <summary>
    ''' Ends with a backslash so a bare file name can be appended directly, e.g. strPath &amp;
    ''' "x.ini". It is evaluated once, at module initialization, from the Windows Forms Application
    ''' class.
    ''' </summary>
    Public strPath As String = Application.StartupPath & "\"

    Public hamlog_hdb_dir As String

    Public jtdx_log_adif As String
    Public wsjtx_log_adif As String
    Public jt65_hb9hqx_log_adi As String
    Public use_log_file_type As String
    Public use_log_file_type_mae As String

    Public use_log_file_name As String
    Public jt65_log_file_path As String
    Public adif_log_file_path As String
    Public DataGridView1_last_qso_data As String
    Public last_qso_data As String

    Public last_qso_data_adif_wsjtx As String
    Public last_qso_data_adif_jtdx As String
    Public last_qso_data_adif_hb9hqx As String
    Public last_qso_data_adif As String

    Public last_qso_data_csv As String
    Public last_qso_data_csv_wsjtx As String
    Public last_qso_data_csv_jtdx As String
    Public last_qso_data_csv_hb9hqx As String

    Public tmp As String
    Public tmp1 As String
    Public tmp2 As String
    Public tmp3 As String
    Public tmp4 As String
    Public tmp5 As String
    Public tmp6 As String
    Public tmp7 As String
    Public tmp8 As String
    Public tmp9 As String
    Public ttmp As String
    Public ini_flag As Integer

    Public buf As String
    Public buf0 As String
    Public buf1 As String
    Public buf2 As String
    Public buf3 As String
    Public buf4 As String
    Public buf5 As String
    Public buf6 As String
    Public buf7 As String
    Public buf8 As String
    Public buf9 As String

    Public bbuf As String
    Public buf10 As String
    Public bbuf0 As String
    Public bbuf1 As String
    Public bbuf2 As String
    Public bbuf3 As String

    Public lbuf1 As String
    Public lbuf2 As String
    Public lbuf3 As String


    Public call_adi As String
    Public ymd_adi As String
    Public hhmm_adi As String
    Public rcvd_adi As String
    Public sent_adi As String
    Public mode_adi As String
    Public submode_adi As String
    Public freq_adi As String
    Public gl_adi As String

    Public hhmm_c As String
    Public key_mae As String
    Public tmp_mae As String
    Public mode_c As String
    Public freq_c As String
    Public band_c As String
    Public qsl_c As String
    Public QSL_str As String
    Public gl_c As String
    Public qra_c As String
    Public qth_c As String
    Public rmk1_c As String
    Public rmk2_c As String

    Public ret As Integer
    Public ffp As Integer
    Public ffp1 As Integer
    Public ffp2 As Integer
    Public ffp3 As Integer
    Public ffp4 As Integer
    Public ffp5 As Integer
    Public ffpp As Integer

    Public len_fp As Integer
    Public index As Integer
    Public index1 As Integer
    Public index2 As Integer
    Public index3 As Integer

    Public iFind As Integer

    Public beem As String
    Public entity As String
    Public entity_name As String
    Public entity_ As String
    Public ary_entity_Unique_callsign_find_flag As Integer
    Public Button4_sub_flag As Integer
    Public buf_left As String
    Public buf_right As String
    Public len_left As Integer
    Public len_right As Integer
    Public tmp_thw As String
    Public time_utc_jst As String
    Public tx_pwr_rkms As String
    Public qsl_msg_rkms As String
    Public comment_rkms As String
    Public jst_yymmdd_hhmm As String
    Public get_from_thw_code As String
    Public get_call As String
    Public get_code As String
    Public get_qth As String
    Public thw_call As String
    Public thw_date As String
    Public thw_date_flag As Integer
    Public thw_code As String
    Public thw_qth As String
    Public WndProc_str As String
    Public search_hl_call As String
    Public get_from_thw_code_mae As String
    Public get_from_thw_call_mae As String
    Public get_code_Len As Long
    Public get_qth_Len As Long
    Public get_code_flag As Integer
    Public send_str_Len As Integer
    Public send_freq_to_thw As String
    Public send_freq_type As String
    Public tx_pwr_adi As String
    Public name_adi As String
    Public comment_adi As String
    Public qslmsg_adi As String
    Public adi_call As String
    Public adi_dxcc As String
    Public adi_gl As String
    Public adi_name As String
    Public adi_mode As String
    Public adi_date As String
    Public adi_time As Integer
    Public adi_band As String
    Public adi_freq As String
    Public adi_sent As String
    Public adi_rcvd As String
    Public adi_tx_pwr As String
    Public adi_qslmsg As String
    Public adi_comment As String
    Public adi_date_jt65 As String
    Public adi_time_jt65 As Integer
    Public csv_date_jt65 As String
    Public csv_time_jt65 As Integer
    Public save_fileName As String
    Public save_fileName1 As String
    Public save_fileName2 As String
    Public save_fileName3 As String
    Public save_fileName4 As String

    ''' <summary>
    ''' FreeFile only reports the lowest unused file number at the moment the module initializes; it
    ''' does not reserve it. Each line calls it again and adds an offset, so with no file open it
    ''' returns 1, giving fileNo1 = 1 up to fileNo16 = 16.
    ''' </summary>
    Public fileNo1 As Integer = FreeFile()
    Public fileNo2 As Integer = FreeFile() + 1
    Public fileNo3 As Integer = FreeFile() + 2
    Public fileNo4 As Integer = FreeFile() + 3
    Public fileNo5 As Integer = FreeFile() + 4
    Public fileNo6 As Integer = FreeFile() + 5
    Public fileNo7 As Integer = FreeFile() + 6
    Public fileNo8 As Integer = FreeFile() + 7
    Public fileNo9 As Integer = FreeFile() + 8
    Public fileNo10 As Integer = FreeFile() + 9
    Public fileNo11 As Integer = FreeFile() + 10
    Public fileNo12 As Integer = FreeFile() + 11
    Public fileNo13 As Integer = FreeFile() + 12
    Public fileNo14 As Integer = FreeFile() + 13
    Public fileNo15 As Integer = FreeFile() + 14
    Public fileNo16 As Integer = FreeFile() + 15
    ''' <summary>
    ''' With FreeFile returning 1 this is 21, not 20, so numbers 17 to 20 fall between fileNo16 and
    ''' this field.
    ''' </summary>
    Public fileNo20 As Integer = FreeFile() + 20

    ''' <summary>
    ''' Each list is created with New during initialization, so it starts empty and Add, Contains or
    ''' Count can be used without a Nothing check.
    ''' </summary>
    Public ary_prefix_Len1 As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Len2 As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Len3 As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Len4 As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Len5 As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Len6 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len1 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len2 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len3 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len4 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len5 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Len6 As New System.Collections.Generic.List(Of String)
    Public ary_entity_Unique_callsign As New System.Collections.Generic.List(Of String)
    Public ary_entity As New System.Collections.Generic.List(Of String)
    Public ary_prefix_Unique_callsign As New System.Collections.Generic.List(Of String)

    Public ary_entity_mas As New System.Collections.Generic.List(Of String)
    Public ary_thw_code_mas As New System.Collections.Generic.List(Of String)
    Public ary_dxcc_nr_mas As New System.Collections.Generic.List(Of String)
    Public ary_entity_name_mas As New System.Collections.Generic.List(Of String)

    ''' <summary>
    ''' Both bounds are upper indexes, so this is 101 rows by 6 columns (0–100, 0–5), and the
    ''' Hamlog_tmp arrays are 101 by 8; writing row 101 raises IndexOutOfRangeException.
    ''' </summary>
    Public Archive_csv2_ary(100, 5) As String
    Public Hamlog_tmp2_ary(100, 7) As String
    Public Archive_csv4_ary(100, 5) As String
    Public Hamlog_tmp4_ary(100, 7) As String
    ''' <summary>
    ''' 1001 rows (0–1000) by 6 columns; QSL_Rcvd_Mark_csv_rec is a separate Long kept beside it.
    ''' </summary>
    Public QSL_Rcvd_Mark_csv_ary(1000, 5) As String
    Public QSL_Rcvd_Mark_csv_rec As Long

    Public calls_chk As String
    Public ja_dx_chk As String
    ''' <summary>
    ''' Sorts calls_chk into "ja" or "dx" by three Like patterns and writes the answer to ja_dx_chk;
    ''' calls_chk must be set first.
    ''' </summary>
    Public Sub check_JA_DX_sub()
        ' Reset so a match from an earlier call cannot carry over into this one.
        MyCheck_fp = 0
        ' In Like, [J-N] is one character in that range, # one digit and * any rest. "7K1ABC"
        ' matches here, "JA1ABC" matches the third pattern, and "K1ABC" or "JAA1" match none.
        MyCheck = calls_chk Like "7[J-N]#*"
        If MyCheck = True Then MyCheck_fp = MyCheck_fp + 1
        MyCheck = calls_chk Like "8[J-N]#*"
        If MyCheck = True Then MyCheck_fp = MyCheck_fp + 1
        MyCheck = calls_chk Like "J[A-S]#*"
        If MyCheck = True Then MyCheck_fp = MyCheck_fp + 1
        ' The patterns begin with 7, 8 and J, so at most one can match and the counter ends as 0
        ' or 1. Any match gives "ja", else "dx".
        If MyCheck_fp > 0 Then
            ja_dx_chk = "ja"
        Else
            ja_dx_chk = "dx"
        End If
    End Sub
    Public MyCheck_fp As Integer
    ''' <summary>
    ''' Holds the Boolean result of each Like test; declaring it after the Sub is fine, since module
    ''' member order does not matter.
    ''' </summary>
    Public MyCheck As Object

    ''テキストファイルの行数を返す
    Public fp_LineCount As Integer
    ''' <summary>
    ''' Counts lines by reading the file to the end, returning the count and also leaving it in
    ''' fp_LineCount. A missing file makes the StreamReader constructor throw before any counting.
    ''' </summary>
    Public Function GetLinesOfTextFile(ByVal FileName As String) As Integer
        'ファイルを1行ずつ読み込む
        Dim iLinesOfTextFile As Integer
        Dim sr As New System.IO.StreamReader(FileName)
        ' Peek returns -1 at end of stream. An empty file gives 0, a last line without a newline
        ' still counts, and a trailing newline adds no extra line: "a\nb" and "a\nb\n" both give
        ' 2.
        Do While sr.Peek() >= 0
            sr.ReadLine()
            iLinesOfTextFile += 1
        Loop
        sr.Close()
        GetLinesOfTextFile = iLinesOfTextFile
        ' Same value as the return, kept for callers that read the field instead.
        fp_LineCount = iLinesOfTextFile
    End Function

    Public fp_lngCount As Integer

    ''' <summary>
    ''' Same count as GetLinesOfTextFile but returned as a Long. The parameter named strPath hides
    ''' the module's strPath field inside this function, so here it means the argument.
    ''' </summary>
    Public Function GetFileRow(ByVal strPath As String) As Long

        Dim strTemp As String    '一時保存用
        Dim lngCount As Long  '行数

        Dim objStmReader As System.IO.StreamReader
        objStmReader = New System.IO.StreamReader(strPath)

        lngCount = 0

        Try
            ' Peek > -1 is the same end test as Peek() >= 0 above, so both counters agree on every
            ' file.
            While objStmReader.Peek > -1

                strTemp = objStmReader.ReadLine()

                lngCount = lngCount + 1

            End While
        Finally
            ' The Finally disposes the reader even when ReadLine throws. The reader is built
            ' before Try, so a constructor failure skips this block.
            If Not objStmReader Is Nothing Then
                objStmReader.Dispose()
            End If
        End Try

        ' The Long count is stored in an Integer field.
        fp_lngCount = lngCount

        Return lngCount

    End Function
    ''' <summary>
    ''' Shifts Hamlog.ymd_utc and Hamlog.hhmm_utc forward nine hours and writes the result to
    ''' Hamlog.ymd_jst and Hamlog.hhmm_jst. A string DateTime.Parse cannot read throws
    ''' FormatException, which nothing here catches.
    ''' </summary>
    Public Sub UTC_to_JST_sub()
        '23:52:50
        Dim utcString1 As String = Hamlog.ymd_utc + " " + Hamlog.hhmm_utc + ":00"
        '2021/01/01 23:52

        Dim utcDateTime1 As DateTime = DateTime.Parse(utcString1)

        'JSTへ変換
        Dim jst1 As TimeSpan = New TimeSpan(-9, 0, 0) 'JSTは-9時間

        ' The parsed time is labelled as being at offset -09:00. Converting it to universal time
        ' then adds nine hours, which is the JST wall-clock time.
        Dim utc1 As DateTimeOffset = New DateTimeOffset(utcDateTime1, jst1)
        ' Worked example: 2021/01/01 23:52 at -09:00 becomes 2021/01/02 08:52, so the date rolls
        ' over as well as the hour.
        utc1 = utc1.ToUniversalTime()      'UTCの時間へ変換
        Dim toJST1 As String = utc1.ToString("yyyy/MM/dd HH:mm")
        ' In a custom format string, "/" is replaced by the current culture's date separator, so
        ' the output uses slashes only where that separator is "/".
        Dim toJSTymd1 As String = utc1.ToString("yyyy/MM/dd")
        Dim toJSThhmm1 As String = utc1.ToString("HH:mm")
        ' Date and time are stored separately, so callers read both fields after one call.
        Hamlog.ymd_jst = toJSTymd1
        Hamlog.hhmm_jst = toJSThhmm1

    End Sub

    Public count_file_rec_filename As String
    ''' <summary>
    ''' These Long fields sit beside Archive_csv2_ary, Hamlog_tmp2_ary, Archive_csv4_ary and
    ''' Hamlog_tmp4_ary, whose row indexes run only from 0 to 100.
    ''' </summary>
    Public Archive_csv2_rec As Long
    Public Hamlog_tmp2_rec As Long
    Public Archive_csv4_rec As Long
    Public Hamlog_tmp4_rec As Long

    Public cty_dat_update As String
    Public DX425News_update As String
    Public LoTW_Users_update As String
    Public cty_dat_update_mae As String
    Public DX425News_update_mae As String
    Public LoTW_Users_update_mae As String
    Public web_url As String

End Module
