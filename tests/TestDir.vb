' A new folder for strPath for each test, with the program's data files in it, and the settings
' emptied.
Public Module TestDir

    ''' <summary>
    ''' The names of the module fields that hold the ini settings. Tests set and read these fields
    ''' by name through Setting, and NewDir blanks each one.
    ''' </summary>
    Public ReadOnly names As String() = {"hamlog_hdb_dir", "jtdx_log_adif", "wsjtx_log_adif", "HamlogHdb_auto_append_flag",
        "HamlogHdb_auto_save_flag", "transfer_to_external_log", "wsjtx_use_udp_n1mm_to_log", "send_freq_to_thw", "send_freq_type",
        "time_utc_jst", "rmks1_koumoku_jun", "rmks2_koumoku_jun", "QSL_str", "IPAddress", "login_id", "login_password",
        "qth_nickname", "auto_sent_to_eqsl", "QRZcom_ID", "send_to_thw_name_from_JTAlert", "qth_rmk_from_JTAlert",
        "pre_qth_from_JTAlert", "auto_backup_falg", "jtdx_auto_backup_path", "wsjtx_auto_backup_path", "eQSL_url"}

    Public Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(d)
        For Each f In {"cty.dat", "ctydat2thwcode.mas", "qrg_list.csv", "cty_dir.csv", "Call_grid.txt"}
            ' The data files placed beside the test binaries are copied in, because the program
            ' reads them from strPath.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(d, f))
        Next
        ' The trailing "/" is kept because file names are joined onto strPath by plain
        ' concatenation, as in strPath & "qrg_list.csv".
        strPath = d & "/"
        For Each n In names
            Setting(n).SetValue(Nothing, "")
        Next
        Return d
    End Function

    Public Function Setting(ByVal name As String) As Reflection.FieldInfo
        ' Module1 is searched first, then Module2. If neither has the field the result is Nothing,
        ' and a SetValue or GetValue call on it fails.
        Return If(GetType(Module1).GetField(name), GetType(Module2).GetField(name))
    End Function

End Module
