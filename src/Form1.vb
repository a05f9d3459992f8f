''' <summary>
''' Main window: reads the settings at load and shows them in the title and the two labels.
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

End Class
