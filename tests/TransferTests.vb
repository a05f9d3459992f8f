''' <summary>
''' Tests how one ADIF record becomes the per-field values sent to the log (adif_to_thw_sub), how
''' those values are delivered (send_qso_sub), and how Form1 watches the log file. The constructor
''' gives each test a new folder, a new Form1 and a window folder named by USER32_WINDOWS_DIR, in
''' which a file named after a window title counts as that window being open. Rec builds one record
''' with fixed date, time, band, frequency and remarks, so a test changes only the call or grid.
''' Results are read from shared module fields such as code_thw, so each assert must come right
''' after the call it checks.
''' </summary>
Public Class TransferTests

    Private d As String
    Private f As Form1

    ' Form1 started on a new folder, with a folder of windows for the user32 stand-in.
    Public Sub New()
        d = NewDir()
        Directory.CreateDirectory(Path.Combine(d, "win"))
        Environment.SetEnvironmentVariable("USER32_WINDOWS_DIR", Path.Combine(d, "win"))
        f = New Form1
        f.Show()
        f.Hide()
        ' These are set after Form1 starts, so every test begins from a blank last-sent record,
        ' auto append on and all-UTC time, whatever start-up loaded.
        Log_QSO_last_data_str_ckeck_mae = ""
        HamlogHdb_auto_append_flag = "Yes"
        time_utc_jst = "all_utc"
    End Sub

    Private Function Rec(ByVal c As String, Optional ByVal grid As String = "<gridsquare:4>PM95 ") As String
        ' Len(c) keeps the tag length right, for example "<call:6>" for a six-letter call; passing
        ' an empty grid drops the gridsquare field.
        Return "<call:" & Len(c) & ">" & c & " " & grid & "<mode:4>MFSK <submode:3>FT4 <rst_sent:3>-10 <rst_rcvd:3>-12 " &
            "<qso_date:8>20240101 <time_on:6>233000 <band:3>20m <freq:9>14.080123 <tx_pwr:2>50 <comment:4>test <eor>"
    End Function

    Private Function WindowLines() As String()
        ' The first line of a window file is its title, so it is skipped and only the lines
        ' written to the window remain.
        Return File.ReadAllLines(Path.Combine(d, "win", "TThwin")).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub At_start_without_a_JTDX_or_WSJT_X_window_Form8_says_to_start_one_first()
        ' The constructor's Form1 started with an empty window folder, so tmp holds the
        ' start-first message; once a matching window file exists, a new Form1 no longer sets it.
        Assert.Equal("JTDX 又は WSJT-X を先に起動してから JT65toThw を起動して下さい。", tmp)
        File.WriteAllText(Path.Combine(d, "win", "WSJT-X"), "WSJT-X   v2.6.1   by K1JT" & vbLf)
        f = New Form1
        f.Show()
        f.Hide()
        Assert.NotEqual("JTDX 又は WSJT-X を先に起動してから JT65toThw を起動して下さい。", tmp)
    End Sub

    <Fact>
    Public Sub Time_is_UTC_or_JST_by_the_setting_and_the_call()
        f.adif_to_thw_sub(Rec("JA1ABC"))
        ' all_utc keeps 23:30 and marks it U. all_jst adds nine hours, so 23:30 becomes 08:30 of
        ' the next day, marked J. ja_jst uses JST only for a JA call, so a W call stays UTC.
        Assert.Equal("24/01/01 23:30U", ymd_thw & " " & hhmm_thw)
        time_utc_jst = "all_jst"
        f.adif_to_thw_sub(Rec("W1AW"))
        Assert.Equal("24/01/02 08:30J", ymd_thw & " " & hhmm_thw)
        time_utc_jst = "ja_jst"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("24/01/02 08:30J", ymd_thw & " " & hhmm_thw)
        f.adif_to_thw_sub(Rec("W1AW"))
        Assert.Equal("24/01/01 23:30U", ymd_thw & " " & hhmm_thw)
    End Sub

    <Fact>
    Public Sub Freq_is_the_real_one_or_the_dial_QRG_or_none()
        ' A blank line is appended and the list is reread, so the results below also hold when the
        ' file ends with an empty line.
        File.AppendAllText(strPath & "qrg_list.csv", vbLf)
        read_qrg_list_csv_sub()
        send_freq_to_thw = "Yes"
        send_freq_type = "Real_frequency"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("14.080123", freq_thw)
        Assert.Equal("FT4", mode_thw)
        send_freq_type = "Dial_QRG_kHz"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        ' Dial_QRG_kHz replaces the real 14.080123 with the dial frequency from the QRG list, here
        ' 14.08. With sending turned off, the field is empty.
        Assert.Equal("14.08", freq_thw)
        send_freq_to_thw = "No"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("", freq_thw)
    End Sub

    <Fact>
    Public Sub Code_QTH_and_grid_come_from_the_data_files()
        f.adif_to_thw_sub(Rec("DL1ABC"))
        ' A /JD1 suffix overrides the JA home area, and a DL/ prefix overrides the home call. With
        ' no gridsquare, the grid comes from the call grid file. An unknown call leaves the code
        ' empty.
        Assert.Equal("DL Fed. Rep. of Germany", code_thw & " " & qth_thw)
        f.adif_to_thw_sub(Rec("JA1XYZ/JD1"))
        Assert.Equal("JD1 Ogasawara", code_thw & " " & qth_thw)
        f.adif_to_thw_sub(Rec("DL/JA1ABC"))
        Assert.Equal("DL", code_thw)
        f.adif_to_thw_sub(Rec("W1AW", ""))
        Assert.Equal("K United States FN31", code_thw & " " & qth_thw & " " & gl_thw)
        f.adif_to_thw_sub(Rec("ZZ9ZZ"))
        Assert.Equal("", code_thw)
    End Sub

    <Fact>
    Public Sub A_suffix_prefix_is_kept_and_an_entity_missing_from_the_code_table_gives_no_code()
        ' Two entities are added to cty.dat, but only Bonaire gets a row in the code table.
        ' Spratly calls, whether matched by prefix or by the exact =9M0SEA alias, therefore give
        ' an empty code, and the blank lines check that the readers skip them.
        File.AppendAllText(strPath & "cty.dat", "Bonaire:  09:  11:  SA:  12.20:  68.25:  4.0:  PJ4:" & vbLf & "    PJ4;" & vbLf &
            "Spratly Islands:  26:  50:  AS:  9.88:  -114.23:  -8.0:  1S:" & vbLf & "    1S,=9M0SEA;" & vbLf)
        File.AppendAllText(strPath & "ctydat2thwcode.mas", "PJ4,PJ4,520,Bonaire" & vbLf & vbLf)
        File.AppendAllText(strPath & "Call_grid.txt", vbLf)
        read_cty_dat_sub()
        read_Call_grid_txt_sub()
        f.adif_to_thw_sub(Rec("JA1ABC/PJ4"))
        Assert.Equal("PJ4 Bonaire", code_thw & " " & qth_thw)
        f.adif_to_thw_sub(Rec("1S1A"))
        Assert.Equal("", code_thw)
        f.adif_to_thw_sub(Rec("9M0SEA"))
        Assert.Equal("", code_thw)
    End Sub

    <Fact>
    Public Sub Rmks_follow_the_slots_in_order_and_leave_out_empty_ones()
        ' Slots are filled in list order, joined by single spaces, and empty slots are skipped:
        ' Comment "test", TX _PWR "50", then log_type. Rec carries no QSL message, so rmks2 stays
        ' empty.
        rmks1_koumoku_jun = "Comment,,TX _PWR,LogType"
        rmks2_koumoku_jun = "QSLMSG,,,"
        log_type = "JTDX"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("test 50 JTDX", rmks1_thw)
        Assert.Equal("", rmks2_thw)
    End Sub

    <Fact>
    Public Sub JTAlert_name_and_QTH_go_to_Name_and_the_chosen_Rmks()
        ' The lookup file is read from LocalApplicationData_path, then HamApps, the QRZcom_ID
        ' folder, logs, lastqso.adi, so pointing the path at the test folder controls what is
        ' read.
        LocalApplicationData_path = d
        QRZcom_ID = "JA1ZZZ"
        Directory.CreateDirectory(Path.Combine(d, "HamApps", "JA1ZZZ", "logs"))
        File.WriteAllText(Path.Combine(d, "HamApps", "JA1ZZZ", "logs", "lastqso.adi"), "<CALL:6>JA1ABC <NAME:3>Bob <QTH:5>Tokyo <EOR>")
        rmks1_koumoku_jun = "TX _PWR,,,"
        send_to_thw_name_from_JTAlert = "Yes"
        qth_rmk_from_JTAlert = "Rmk1"
        pre_qth_from_JTAlert = "Yes"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("Bob", name_thw)
        ' When the lookup file's call matches, the name goes to name_thw and the QTH is added to
        ' the chosen remarks after their own items, with a "QTH:" prefix only when
        ' pre_qth_from_JTAlert is "Yes".
        Assert.Equal("50 QTH:Tokyo", rmks1_thw)
        qth_rmk_from_JTAlert = "Rmk2"
        pre_qth_from_JTAlert = "No"
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("50", rmks1_thw)
        Assert.Equal("Tokyo", rmks2_thw)
        f.adif_to_thw_sub(Rec("JA2ABC"))
        ' A different call, or an empty lookup file, leaves the name empty and the remarks
        ' unchanged.
        Assert.Equal("", name_thw)
        File.WriteAllText(Path.Combine(d, "HamApps", "JA1ZZZ", "logs", "lastqso.adi"), "")
        f.adif_to_thw_sub(Rec("JA1ABC"))
        Assert.Equal("50", rmks1_thw)
    End Sub

    <Fact>
    Public Sub A_new_log_line_goes_field_by_field_into_the_Hamlog_window_and_is_saved()
        File.WriteAllText(Path.Combine(d, "win", "TThwin"), "Hamlog" & vbLf)
        HamlogHdb_auto_save_flag = "Yes"
        send_freq_to_thw = "Yes"
        send_freq_type = "Dial_QRG_kHz"
        wsjtx_log_adif = Path.Combine(d, "wsjtx_log.adi")
        File.WriteAllText(wsjtx_log_adif, "<eoh>" & vbCrLf)
        f = New Form1
        f.Show()
        ' Appending to the watched log triggers Form1. Its handlers run on the UI thread, so
        ' messages are pumped for up to five seconds until the temp csv appears.
        File.AppendAllText(wsjtx_log_adif, Rec("JA1ABC") & vbCrLf)
        Dim until = Now.AddSeconds(5)
        While Not File.Exists(strPath & "JT65toThw_log_tmp.csv") And Now < until
            Application.DoEvents()
        End While
        f.Hide()
        ' Each field is written as its index, a tab and its value, in the fixed order 1 to 14,
        ' with empty values still sent, then 65536. The next test, with auto save off, sees only
        ' the 14 field lines.
        Assert.Equal({"1" & vbTab & "JA1ABC", "2" & vbTab & "24/01/01", "3" & vbTab & "23:30U", "4" & vbTab & "-10",
                      "5" & vbTab & "-12", "6" & vbTab & "14.08", "7" & vbTab & "FT4", "8" & vbTab & "JA", "9" & vbTab & "PM95",
                      "10" & vbTab & "J", "11" & vbTab, "12" & vbTab & "Japan", "13" & vbTab, "14" & vbTab, "65536" & vbTab},
                     WindowLines())
        Assert.StartsWith("JA1ABC,24/01/01,23:30U", File.ReadAllText(strPath & "JT65toThw_log_tmp.csv"))
        Assert.Contains("Hamlog", tmp)
    End Sub

    <Fact>
    Public Sub Without_auto_save_a_repeat_or_auto_append_nothing_more_is_sent()
        File.WriteAllText(Path.Combine(d, "win", "TThwin"), "Hamlog" & vbLf)
        HamlogHdb_auto_save_flag = "No"
        ' The first send writes the 14 field lines. Resending the same record, and sending a new
        ' record with auto append off, add no more lines.
        f.send_qso_sub(Rec("JA1ABC"), "JTDX")
        Assert.Equal(14, WindowLines().Length)
        f.send_qso_sub(Rec("JA1ABC"), "JTDX")
        HamlogHdb_auto_append_flag = "No"
        f.send_qso_sub(Rec("JA2ABC"), "JTDX")
        Assert.Equal(14, WindowLines().Length)
    End Sub

    <Fact>
    Public Sub Without_a_Hamlog_window_the_QSO_is_appended_to_Hamlog_hdb()
        File.AppendAllText(strPath & "cty_dir.csv", vbLf)
        read_cty_dir_csv_sub()
        hamlog_hdb_dir = Path.Combine(d, "Hamlog.hdb")
        File.WriteAllText(hamlog_hdb_dir, "A" & vbLf & "B" & vbLf)
        f.send_qso_sub(Rec("DL1ABC"), "WSJT-X")
        Dim lines = File.ReadAllLines(hamlog_hdb_dir)
        Assert.Equal(3, lines.Length)
        Assert.Equal("DL1ABC" & vbTab & "24/01/01" & vbTab & "23:30U", String.Join(vbTab, lines(2).Split(vbTab).Take(3)))
        Assert.Equal(3, recno)
        ' tmp reports the file and record number, plus values looked up from cty_dir.csv for the
        ' DL call.
        Assert.Contains("Hamlog.hdb  3", tmp)
        Assert.Contains("330  EU", tmp)
    End Sub

End Class
