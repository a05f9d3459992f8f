Imports System.IO

''' <summary>
''' The settings file strPath &amp; "JT65toThw.ini": one name=value line a setting, the name being
''' the Module1 variable's. Also the copy of the log files into their backup folders.
''' </summary>
Module Module2

    ' eQSL.cc の書き込み先
    Public eQSL_url As String = "https://www.eQSL.cc/qslcard/importADIF.cfm"

    ''' <summary>
    ''' Form1_Load checks that the file exists first, because StreamReader throws otherwise. Each
    ''' line is split at its first "=", so values may contain "=". Lines without one are skipped,
    ''' and unknown names are ignored. Names are case-sensitive and must match what ini_write
    ''' writes. ver goes into get_ver, not ver, so the running version is not replaced.
    ''' </summary>
    Public Sub ini_read()
        fileName1 = strPath & "JT65toThw.ini"
        Dim reader1 As New StreamReader(fileName1, System.Text.Encoding.Default)

        While reader1.Peek() <> -1
            tmp = reader1.ReadLine()
            fp = InStr(tmp, "=")
            If fp > 0 Then
                buf1 = Mid(tmp, fp + 1)
                Select Case Left(tmp, fp - 1)
                    Case "ver" : get_ver = buf1
                    Case "hamlog_hdb_dir" : hamlog_hdb_dir = buf1
                    Case "jtdx_log_adif" : jtdx_log_adif = buf1
                    Case "wsjtx_log_adif" : wsjtx_log_adif = buf1
                    Case "HamlogHdb_auto_append_flag" : HamlogHdb_auto_append_flag = buf1
                    Case "HamlogHdb_auto_save_flag" : HamlogHdb_auto_save_flag = buf1
                    Case "transfer_to_external_log" : transfer_to_external_log = buf1
                    Case "wsjtx_use_udp_n1mm_to_log" : wsjtx_use_udp_n1mm_to_log = buf1
                    Case "send_freq_to_thw" : send_freq_to_thw = buf1
                    Case "send_freq_type" : send_freq_type = buf1
                    Case "time_utc_jst" : time_utc_jst = buf1
                    Case "rmks1_koumoku_jun" : rmks1_koumoku_jun = buf1
                    Case "rmks2_koumoku_jun" : rmks2_koumoku_jun = buf1
                    Case "QSL_str" : QSL_str = buf1
                    Case "IPAddress" : IPAddress = buf1
                    Case "login_id" : login_id = buf1
                    Case "login_password" : login_password = buf1
                    Case "qth_nickname" : qth_nickname = buf1
                    Case "auto_sent_to_eqsl" : auto_sent_to_eqsl = buf1
                    Case "QRZcom_ID" : QRZcom_ID = buf1
                    Case "send_to_thw_name_from_JTAlert" : send_to_thw_name_from_JTAlert = buf1
                    Case "qth_rmk_from_JTAlert" : qth_rmk_from_JTAlert = buf1
                    Case "pre_qth_from_JTAlert" : pre_qth_from_JTAlert = buf1
                    Case "auto_backup_falg" : auto_backup_falg = buf1
                    Case "jtdx_auto_backup_path" : jtdx_auto_backup_path = buf1
                    Case "wsjtx_auto_backup_path" : wsjtx_auto_backup_path = buf1
                    Case "eQSL_url" : eQSL_url = buf1
                End Select
            End If
        End While
        reader1.Close()
    End Sub

    Public Sub ini_write()
        fileName1 = strPath & "JT65toThw.ini"
        ' Output mode replaces the whole file, so every setting is written each time, including
        ' ones the calling window does not show. Line order does not matter to ini_read.
        FileOpen(fileNo1, fileName1, OpenMode.Output)
        PrintLine(fileNo1, "ver=" & ver)
        PrintLine(fileNo1, "hamlog_hdb_dir=" & hamlog_hdb_dir)
        PrintLine(fileNo1, "jtdx_log_adif=" & jtdx_log_adif)
        PrintLine(fileNo1, "wsjtx_log_adif=" & wsjtx_log_adif)
        PrintLine(fileNo1, "HamlogHdb_auto_append_flag=" & HamlogHdb_auto_append_flag)
        PrintLine(fileNo1, "HamlogHdb_auto_save_flag=" & HamlogHdb_auto_save_flag)
        PrintLine(fileNo1, "transfer_to_external_log=" & transfer_to_external_log)
        PrintLine(fileNo1, "wsjtx_use_udp_n1mm_to_log=" & wsjtx_use_udp_n1mm_to_log)
        PrintLine(fileNo1, "send_freq_to_thw=" & send_freq_to_thw)
        PrintLine(fileNo1, "send_freq_type=" & send_freq_type)
        PrintLine(fileNo1, "time_utc_jst=" & time_utc_jst)
        PrintLine(fileNo1, "rmks1_koumoku_jun=" & rmks1_koumoku_jun)
        PrintLine(fileNo1, "rmks2_koumoku_jun=" & rmks2_koumoku_jun)
        PrintLine(fileNo1, "QSL_str=" & QSL_str)
        PrintLine(fileNo1, "IPAddress=" & IPAddress)
        PrintLine(fileNo1, "login_id=" & login_id)
        PrintLine(fileNo1, "login_password=" & login_password)
        PrintLine(fileNo1, "qth_nickname=" & qth_nickname)
        PrintLine(fileNo1, "auto_sent_to_eqsl=" & auto_sent_to_eqsl)
        PrintLine(fileNo1, "QRZcom_ID=" & QRZcom_ID)
        PrintLine(fileNo1, "send_to_thw_name_from_JTAlert=" & send_to_thw_name_from_JTAlert)
        PrintLine(fileNo1, "qth_rmk_from_JTAlert=" & qth_rmk_from_JTAlert)
        PrintLine(fileNo1, "pre_qth_from_JTAlert=" & pre_qth_from_JTAlert)
        PrintLine(fileNo1, "auto_backup_falg=" & auto_backup_falg)
        PrintLine(fileNo1, "jtdx_auto_backup_path=" & jtdx_auto_backup_path)
        PrintLine(fileNo1, "wsjtx_auto_backup_path=" & wsjtx_auto_backup_path)
        PrintLine(fileNo1, "eQSL_url=" & eQSL_url)
        FileClose(fileNo1)
    End Sub

    ' JTDX , WSJT-X の log をバックアップ先へ日時を付けてコピーし、tmp にその内容を残す
    Public Sub log_backup_sub()
        ' tmp is emptied here and each copy made adds one line, so Form2 can show the list
        ' afterwards.
        tmp = ""
        log_backup_copy_sub(jtdx_log_adif, jtdx_auto_backup_path)
        log_backup_copy_sub(wsjtx_log_adif, wsjtx_auto_backup_path)
    End Sub

    Private Sub log_backup_copy_sub(ByVal log_path As String, ByVal backup_path As String)
        ' A copy is made only when the log exists and a backup folder is set.
        If File.Exists(log_path) And Trim(backup_path) <> "" Then
            ' Backslashes become slashes before Path splits out the name and extension, and the
            ' timestamp goes between them: wsjtx_log.adi becomes wsjtx_log_yyyyMMdd_HHmmss.adi in
            ' the backup folder. Overwrite is on, so two copies made in the same second replace
            ' each other.
            Dim log_name As String = Replace(log_path, "\", "/")
            buf = backup_path & "\" & Path.GetFileNameWithoutExtension(log_name) & Now.ToString("_yyyyMMdd_HHmmss") & Path.GetExtension(log_name)
            File.Copy(log_path, buf, True)
            tmp = tmp & "Copy : " & log_path & " => " & buf & vbCrLf
        End If
    End Sub

End Module
