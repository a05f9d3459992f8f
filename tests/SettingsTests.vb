''' <summary>
''' Checks that settings survive being saved to the ini file and read back, and that the settings
''' form and main form load from and save to that same file. Each test first calls NewDir, which
''' points strPath at a new folder and blanks every setting, so ini_write and ini_read work on a
''' file no other test touches. Globals are cleared after each write, so later asserts pass only if
''' the values really came back from disk.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub Ini_round_trip_keeps_every_setting_with_commas_and_Japanese()
        Dim d = NewDir()
        For Each n In names
            ' Each value holds a comma, an equals sign and non-ASCII text, so the round trip fails
            ' if the ini format splits on either character or loses the encoding.
            Setting(n).SetValue(Nothing, n & ",東京=1")
        Next
        ini_write()
        ' One exact line shows the stored layout: key, equals sign, then the value unescaped, in a
        ' file with a fixed name under strPath.
        Assert.Contains("rmks1_koumoku_jun=rmks1_koumoku_jun,東京=1", File.ReadAllLines(Path.Combine(d, "JT65toThw.ini")))
        For Each n In names
            ' Blanking every field before ini_read means each Equal below can only pass if that
            ' value was read from the file.
            Setting(n).SetValue(Nothing, "")
        Next
        ini_read()
        For Each n In names
            Assert.Equal(n & ",東京=1", Setting(n).GetValue(Nothing))
        Next
        ' After reading, get_ver equals the running ver, so the version is also written and read
        ' back.
        Assert.Equal(ver, get_ver)
    End Sub

    <Fact>
    Public Sub Form3_shows_the_ini_and_Save_writes_the_changes()
        Dim d = NewDir()
        hamlog_hdb_dir = Path.Combine(d, "Hamlog.hdb")
        File.WriteAllText(hamlog_hdb_dir, "")
        time_utc_jst = "ja_jst"
        ' The form's txtTarget1_2 shows the second comma-separated slot of this list, which is
        ' "Comment".
        rmks1_koumoku_jun = "TX _PWR,Comment,,"
        QSL_str = "JQ"
        HamlogHdb_auto_append_flag = "Yes"
        ini_write()
        ' Cleared so that what the form shows must come from the ini file and not from these
        ' globals.
        hamlog_hdb_dir = "" : time_utc_jst = "" : rmks1_koumoku_jun = "" : QSL_str = ""

        Dim f As New Form3
        f.Show()
        Assert.Equal(Path.Combine(d, "Hamlog.hdb"), f.TextBox8.Text)
        Assert.True(f.RadioButton6.Checked)
        Assert.Equal("Comment", f.txtTarget1_2.Text)
        Assert.Equal("JQ", f.TextBox4.Text)
        Assert.True(f.CheckBox1.Checked)

        ' RadioButton5 gives "all_jst", an unchecked CheckBox1 gives "No", and txtTarget2_1 is the
        ' first slot of the second remarks list, so saving yields "LogType,,," with its three
        ' empty slots kept.
        f.RadioButton5.Checked = True
        f.CheckBox1.Checked = False
        f.txtTarget2_1.Text = "LogType"
        ' PerformClick does nothing on a disabled ToolStripItem, so the Save item is enabled by
        ' hand first.
        f.SaveToolStripMenuItem.Enabled = True
        f.SaveToolStripMenuItem.PerformClick()
        f.Hide()
        time_utc_jst = "" : HamlogHdb_auto_append_flag = "" : rmks2_koumoku_jun = ""
        ini_read()
        Assert.Equal("all_jst", time_utc_jst)
        Assert.Equal("No", HamlogHdb_auto_append_flag)
        Assert.Equal("LogType,,,", rmks2_koumoku_jun)
        ' Saving also updates Label3 on the default Form1 instance, not only the ini file.
        Assert.Equal("Hamlog 時刻 : 全て JST", JT65toThw.My.MyProject.Forms.Form1.Label3.Text)
    End Sub

    <Fact>
    Public Sub Get_IPAddress_keeps_the_host_address_in_the_ini()
        NewDir()
        IPAddress = ""
        Dim f As New Form3
        f.Show()
        f.GetIPAddressToolStripMenuItem.PerformClick()
        f.Hide()
        ' The address must be non-empty, shown in Label11 and written to the ini, since it is
        ' still there after being blanked and reread.
        Assert.NotEqual("", IPAddress)
        Assert.Equal(f.Label11.Text, IPAddress)
        IPAddress = ""
        ini_read()
        Assert.Equal(f.Label11.Text, IPAddress)
    End Sub

    <Fact>
    Public Sub Form1_start_shows_the_settings_and_makes_the_backup()
        Dim d = NewDir()
        Directory.CreateDirectory(Path.Combine(d, "bak"))
        wsjtx_log_adif = Path.Combine(d, "wsjtx_log.adi")
        File.WriteAllText(wsjtx_log_adif, "<eoh>" & vbCrLf)
        ' This log path names a file that is never created, so only the other log can be backed
        ' up.
        jtdx_log_adif = Path.Combine(d, "none.adi")
        HamlogHdb_auto_append_flag = "Yes"
        transfer_to_external_log = "No"
        time_utc_jst = "ja_jst"
        auto_backup_falg = "Yes"
        wsjtx_auto_backup_path = Path.Combine(d, "bak")
        ini_write()
        wsjtx_log_adif = "" : time_utc_jst = "" : auto_backup_falg = ""

        Dim f As New Form1
        f.Show()
        f.Hide()
        ' The title shows the version and which log source is in use.
        Assert.Equal(" JT65toThw.exe   ver " & ver & "  自動転送    Use : WSJT-X", f.Text)
        Assert.Equal("Hamlog 時刻 : JA 局のみ JST", f.Label3.Text)
        Assert.Equal("JT65toThw : No", f.Label4.Text)
        Dim copies = Directory.GetFiles(Path.Combine(d, "bak"))
        Assert.Single(copies)
        ' Starting Form1 with auto backup on makes exactly one copy, named after the log with an
        ' 8-digit and a 6-digit stamp.
        Assert.Matches("wsjtx_log_\d{8}_\d{6}\.adi$", copies(0))
    End Sub

    <Fact>
    Public Sub BackUp_button_copies_each_log_that_exists()
        Dim d = NewDir()
        jtdx_log_adif = Path.Combine(d, "wsjtx_log.adi")
        File.WriteAllText(jtdx_log_adif, "QSO")
        ' Only the log set in jtdx_log_adif exists; the other path is missing, so nothing is
        ' copied into the "w" folder.
        wsjtx_log_adif = Path.Combine(d, "missing.adi")
        Directory.CreateDirectory(Path.Combine(d, "j"))
        Dim f As New Form2
        f.Show()
        f.TextBox1.Text = Path.Combine(d, "j")
        f.TextBox2.Text = Path.Combine(d, "w")
        f.Button3.PerformClick()
        Dim copies = Directory.GetFiles(Path.Combine(d, "j"))
        Assert.Equal("QSO", File.ReadAllText(copies.Single()))
        ' Label3 reports the name of the copy that was made.
        Assert.Contains(Path.GetFileName(copies(0)), f.Label3.Text)
        f.Close()
        ' After Close, the folder typed in TextBox1 is found in the ini as jtdx_auto_backup_path.
        ini_read()
        Assert.Equal(Path.Combine(d, "j"), jtdx_auto_backup_path)
    End Sub

End Class
