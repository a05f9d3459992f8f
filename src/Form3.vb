Imports System.Net
Imports System.Windows.Forms.Form
Imports System.Web
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Web.HttpUtility
Imports System.Text
Imports System.IO

Public Class Form3
    Private ary_tmp(7) As String
    Private Const CtrlMask As Integer = 8

    Dim SourceControl As TextBox

    Dim log_file_path As String

    Dim Button5_Click_flag As Integer

    Dim back_flag As Integer = 0
    Dim save_flag As Integer = 0

    Dim tmp_jtdx As String

    Dim use_jtdx_flag As Integer
    Dim use_wsjtx_flag As Integer

    Dim hdb_flag As Integer

    Dim c6_1 As Integer = 0
    Dim c6_2 As Integer = 0
    Dim c6_3 As Integer = 0

    Dim c7_1 As Integer = 0


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        use_jtdx_flag = 0
        use_wsjtx_flag = 0
        hdb_flag = 0

        save_flag = 0
        back_flag = 0

        c6_1 = 0
        c6_2 = 0
        c6_3 = 0

        c7_1 = 0


        jt65_log_file_path = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        jt65_log_file_path = Replace(jt65_log_file_path, "Roaming", "Local") & "\"
        LocalApplicationData_path = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        CheckBox2.Enabled = False
        CheckBox6.Enabled = False
        CheckBox7.Enabled = False
        Button5_Click_flag = 0

        SaveToolStripMenuItem.Enabled = False


        back_flag = 0

        HamlogHdb_auto_append_flag = "Yes"
        HamlogHdb_auto_save_flag = "Yes"

        CheckBox4.Checked = True
        send_freq_to_thw = "Yes"

        Label5.Text = ""
        Label11.Text = ""
        Label12.Text = "ホストのIPアドレス : "


        If System.IO.File.Exists(strPath & "JT65toThw_log_tmp.csv") = True Then
            SaveToolStripMenuItem.Enabled = True
        End If


        If Trim(wsjtx_log_adif) = "" Then
            wsjtx_log_adif = LocalApplicationData_path & "\wsjt-x\wsjtx_log.adi"
        End If

        If Trim(jtdx_log_adif) = "" Then
            jtdx_log_adif = LocalApplicationData_path & "\JTDX\wsjtx_log.adi"
        End If


        use_jtdx_flag = 0
        use_wsjtx_flag = 0

        If System.IO.File.Exists(hamlog_hdb_dir) Then
            TextBox8.Text = hamlog_hdb_dir
        End If


        If QSL_str = "" Then
            QSL_str = "J"
            TextBox4.Text = QSL_str
        End If


        If System.IO.File.Exists(strPath & "JT65toThw.ini") Then
            ini_read()

            If System.IO.File.Exists(jtdx_log_adif) Then
                adif_log_file_path = jtdx_log_adif
                TextBox1.Text = jtdx_log_adif
                CheckBox3.Enabled = True
                use_jtdx_flag = 1
                log_type_jtdx = "JTDX"
            Else
                TextBox1.Text = jtdx_log_adif
            End If



            If System.IO.File.Exists(wsjtx_log_adif) Then
                adif_log_file_path = wsjtx_log_adif
                TextBox2.Text = wsjtx_log_adif
                log_type_wsjtx = "WSJT-X"
                use_wsjtx_flag = 1
            Else
                TextBox2.Text = wsjtx_log_adif
            End If


            If Val(get_ver) * 100 < Val(ver) * 100 Then
                Dim DelFileName1 = strPath & "JT65toThw_Form3_posi.ini"

                If System.IO.File.Exists(DelFileName) = True Then

                    Dim fi As New System.IO.FileInfo(DelFileName1)
                    fi.Delete()
                End If

                Dim DelFileName2 As String = strPath & "JT65toThw_Form3_posi.ini"

                If System.IO.File.Exists(DelFileName2) = True Then

                    Dim fi2 As New System.IO.FileInfo(DelFileName2)
                    fi2.Delete()
                End If

            End If


            If HamlogHdb_auto_append_flag = "Yes" Then
                CheckBox1.Checked = True
                CheckBox1.ForeColor = Color.Blue

                'Hamlog.hdb　&  自動 Save する。
                CheckBox2.Enabled = True

            Else
                CheckBox1.Checked = False
                CheckBox1.ForeColor = Color.Black
                HamlogHdb_auto_append_flag = "No"

                'Hamlog.hdb　&  自動 Save する。
                CheckBox2.Enabled = False
            End If


            If HamlogHdb_auto_save_flag = "Yes" Then
                CheckBox2.Checked = True
                CheckBox2.ForeColor = Color.Blue

            Else
                CheckBox2.ForeColor = Color.Black
                CheckBox2.Checked = False
                HamlogHdb_auto_save_flag = "No"
            End If



            If transfer_to_external_log = "Yes" Then
                CheckBox3.Checked = True
                CheckBox3.ForeColor = Color.Blue
            Else
                CheckBox3.ForeColor = Color.Black
                CheckBox3.Checked = False
                transfer_to_external_log = "No"
            End If


            If wsjtx_use_udp_n1mm_to_log = "Yes" Then
                CheckBox10.Checked = True
                CheckBox10.ForeColor = Color.Blue
            Else
                CheckBox10.ForeColor = Color.Black
                CheckBox10.Checked = False
                wsjtx_use_udp_n1mm_to_log = "No"
            End If


            If send_freq_to_thw = "Yes" Then
                CheckBox4.Checked = True
                CheckBox4.ForeColor = Color.Blue
            ElseIf send_freq_to_thw = "No" Then
                CheckBox4.ForeColor = Color.Black
                CheckBox4.Checked = False
                send_freq_to_thw = "No"
            ElseIf send_freq_to_thw = "" Then
                CheckBox4.Checked = True
                CheckBox4.ForeColor = Color.Blue
                send_freq_to_thw = "Yes"
            End If


            If send_to_thw_name_from_JTAlert = "Yes" Then
                CheckBox7.Checked = True
                CheckBox7.ForeColor = Color.Blue
            Else
                CheckBox7.ForeColor = Color.Black
                CheckBox7.Checked = False
                send_to_thw_name_from_JTAlert = "No"
            End If

            If qth_rmk_from_JTAlert = "Rmk1" Then
                RadioButton1.Checked = True
                RadioButton1.ForeColor = Color.Blue
                RadioButton2.ForeColor = Color.Black
            Else
                RadioButton2.Checked = True
                RadioButton2.ForeColor = Color.Blue
                RadioButton1.ForeColor = Color.Black
                qth_rmk_from_JTAlert = "Rmk2"
            End If

            If pre_qth_from_JTAlert = "Yes" Then
                CheckBox8.Checked = True
                CheckBox8.ForeColor = Color.Blue
            Else
                CheckBox8.ForeColor = Color.Black
                CheckBox8.Checked = False
                pre_qth_from_JTAlert = "No"
            End If


            hdb_flag = 0


            If Not Trim(hamlog_hdb_dir) = "" Then
                TextBox8.Text = hamlog_hdb_dir
                hdb_flag = 1

            End If


            If send_freq_type = "Real_frequency" Then
                RadioButton7.Checked = True
                RadioButton7.ForeColor = Color.Blue
                RadioButton8.Checked = False
                RadioButton8.ForeColor = Color.Black
            ElseIf send_freq_type = "Dial_QRG_kHz" Then
                RadioButton8.Checked = True
                RadioButton8.ForeColor = Color.Blue
                RadioButton7.Checked = False
                RadioButton7.ForeColor = Color.Black
            Else
                RadioButton8.Checked = True
                RadioButton8.ForeColor = Color.Blue
                RadioButton7.Checked = False
                RadioButton7.ForeColor = Color.Black
                send_freq_type = "Dial_QRG_kHz"
            End If


            If time_utc_jst = "all_utc" Then
                RadioButton4.Checked = True
                RadioButton4.ForeColor = Color.Blue
                RadioButton5.Checked = False
                RadioButton5.ForeColor = Color.Black
                RadioButton6.Checked = False
                RadioButton6.ForeColor = Color.Black

            ElseIf time_utc_jst = "all_jst" Then
                RadioButton5.Checked = True
                RadioButton5.ForeColor = Color.Blue
                RadioButton4.Checked = False
                RadioButton4.ForeColor = Color.Black
                RadioButton6.Checked = False
                RadioButton6.ForeColor = Color.Black

            ElseIf time_utc_jst = "ja_jst" Then
                RadioButton6.Checked = True
                RadioButton6.ForeColor = Color.Blue
                RadioButton4.Checked = False
                RadioButton4.ForeColor = Color.Black
                RadioButton5.Checked = False
                RadioButton5.ForeColor = Color.Black

            ElseIf time_utc_jst = "" Then
                time_utc_jst = "all_utc"
                RadioButton4.Checked = True
                RadioButton4.ForeColor = Color.Blue
                RadioButton5.Checked = False
                RadioButton5.ForeColor = Color.Black
                RadioButton6.Checked = False
                RadioButton6.ForeColor = Color.Black

            End If


            '各項目の転記先
            If InStr(rmks1_koumoku_jun, ",") > 0 Then
                Dim wk(0) As String
                wk(0) = ","
                Dim strArray() As String = rmks1_koumoku_jun.Split(wk, StringSplitOptions.None)

                txtTarget1_1.Text = strArray(0)
                txtTarget1_2.Text = strArray(1)
                txtTarget1_3.Text = strArray(2)
                txtTarget1_4.Text = strArray(3)

            End If

            If InStr(rmks2_koumoku_jun, ",") > 0 Then
                Dim wk(0) As String
                wk(0) = ","
                Dim strArray() As String = rmks2_koumoku_jun.Split(wk, StringSplitOptions.None)

                txtTarget2_1.Text = strArray(0)
                txtTarget2_2.Text = strArray(1)
                txtTarget2_3.Text = strArray(2)
                txtTarget2_4.Text = strArray(3)

            End If


            Label11.Text = IPAddress

        Else


            'ini ファイルが無い時の初期対応
            RadioButton4.Checked = True

            time_utc_jst = "all_utc"
            RadioButton4.Checked = True
            RadioButton4.ForeColor = Color.Blue
            RadioButton5.Checked = False
            RadioButton5.ForeColor = Color.Black
            RadioButton6.Checked = False
            RadioButton6.ForeColor = Color.Black


            QSL_str = "J"


        End If


        If Trim(wsjtx_log_adif) = "" Then
            wsjtx_log_adif = LocalApplicationData_path & "\wsjt-x\wsjtx_log.adi"
        End If

        If Trim(jtdx_log_adif) = "" Then
            jtdx_log_adif = LocalApplicationData_path & "\JTDX\wsjtx_log.adi"
        End If


        If System.IO.File.Exists(jtdx_log_adif) Then
            adif_log_file_path = jtdx_log_adif
            TextBox1.Text = jtdx_log_adif
            CheckBox3.Enabled = True
            use_jtdx_flag = 1
            log_type_jtdx = "JTDX"
        Else
            TextBox1.Text = ""
            CheckBox3.Enabled = False
            log_type_jtdx = ""
        End If


        If System.IO.File.Exists(wsjtx_log_adif) Then
            adif_log_file_path = wsjtx_log_adif
            TextBox2.Text = wsjtx_log_adif
            log_type_wsjtx = "WSJT-X"
            use_wsjtx_flag = 1
        Else
            log_type_wsjtx = ""
        End If


        TextBox8.Text = hamlog_hdb_dir


        TextBox4.Text = QSL_str


        If System.IO.File.Exists(strPath & "JT65toThw_Form3_posi.ini") Then
            load_posi_Form3()

            Me.Top = Val(Form3_Top)
            Me.Left = Val(Form3_Left)
            Me.Height = Val(Form3_Height)
            Me.Width = Val(Form3_Width)
        End If


        TextBox3.Text = login_id

        TextBox5.Text = login_password

        TextBox6.Text = qth_nickname

        If auto_sent_to_eqsl = "Yes" Then
            CheckBox6.Checked = True
            CheckBox6.ForeColor = Color.Blue
        Else
            CheckBox6.ForeColor = Color.Black
            CheckBox6.Checked = False
            auto_sent_to_eqsl = "No"
        End If

        If qth_rmk_from_JTAlert = "" Then
            RadioButton1.Checked = True
            RadioButton1.ForeColor = Color.Blue
            RadioButton2.ForeColor = Color.Black
        End If

        TextBox7.Text = QRZcom_ID


        If send_freq_type = "" Then
            RadioButton8.Checked = True
            RadioButton8.ForeColor = Color.Blue
            RadioButton7.Checked = False
            RadioButton7.ForeColor = Color.Black
            send_freq_type = "Dial_QRG_kHz"
        End If


        TextBox1.Select(TextBox1.Text.Length, 0)

        ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 1000
        ToolTip1.AutoPopDelay = 10000
        ToolTip1.ShowAlways = True

        ToolTip1.SetToolTip(Button1, "Hamlog.hdb  を指定")
        ToolTip1.SetToolTip(Button2, "JTDX の wsjtx.log を指定")
        ToolTip1.SetToolTip(Button3, "WSJT-X の wsjtx.log を指定")

        ToolTip1.SetToolTip(CheckBox1, "Hamlow.exe が起動していなくても Hamlog.hdb に自動で追加します")
        ToolTip1.SetToolTip(CheckBox2, "Hamlow.exe が起動中の時に、テータを転送し自動で [ Save ] します")
        ToolTip1.SetToolTip(GroupBox5, "Hamlow.exe のＱＳＬ欄の初期値、半角で３文字まで")
        ToolTip1.SetToolTip(GroupBox3, "Hamlog.hdb に転送する時間の設定")


        If System.IO.File.Exists(LocalApplicationData_path & "\JTDX\JTDX.ini") Then
            fileName4 = LocalApplicationData_path & "\JTDX\JTDX.ini"
            Dim reader3 = New System.IO.StreamReader(fileName4, System.Text.Encoding.Default)

            buf = "false"

            While reader3.Peek() <> -1
                tmp = reader3.ReadLine()
                If InStr(tmp, "EnableTCPConnection=") > 0 Then
                    buf = Replace(tmp, "EnableTCPConnection=", "")


                    Exit While

                End If
            End While
            reader3.Close()
        End If


        Me.Text = " 設定  :  JTDX.exe EnableTCPConnection : " + UCase(buf)

        check_set_items_sub()
    End Sub

    Private Sub check_set_items_sub()

        fp1 = 0
        fp2 = 0
        fp3 = 0


        If Trim(TextBox1.Text) = "" Then
            fp1 = 0
        Else
            fp1 = 1
        End If

        If Trim(TextBox2.Text) = "" Then
            fp2 = 0
        Else
            fp2 = 1
        End If

        fp3 = fp1 + fp2

        tmp = fp3.ToString
    End Sub

    ' Control-S "Save" で保存する
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        save_flag = 1


        hamlog_hdb_dir = TextBox8.Text
        jtdx_log_adif = TextBox1.Text
        wsjtx_log_adif = TextBox2.Text

        If CheckBox1.Checked = True Then
            HamlogHdb_auto_append_flag = "Yes"
        Else
            HamlogHdb_auto_append_flag = "No"
        End If

        If CheckBox2.Checked = True Then
            HamlogHdb_auto_save_flag = "Yes"
        Else
            HamlogHdb_auto_save_flag = "No"
        End If


        If CheckBox3.Checked = True Then
            transfer_to_external_log = "Yes"
        Else
            transfer_to_external_log = "No"
        End If


        If CheckBox10.Checked = True Then
            wsjtx_use_udp_n1mm_to_log = "Yes"
        Else
            wsjtx_use_udp_n1mm_to_log = "No"
        End If


        If RadioButton4.Checked = True Then
            time_utc_jst = "all_utc"
        ElseIf RadioButton5.Checked = True Then
            time_utc_jst = "all_jst"
        ElseIf RadioButton6.Checked = True Then
            time_utc_jst = "ja_jst"
        End If

        If time_utc_jst = "all_utc" Then
            buf = "全て UTC"
        ElseIf time_utc_jst = "all_jst" Then
            buf = "全て JST"
        ElseIf time_utc_jst = "ja_jst" Then
            buf = "JA 局のみ JST"
        ElseIf time_utc_jst = "" Then
            time_utc_jst = "all_utc"
            buf = "全て UTC"
        End If

        Form1.Label3.Text = "Hamlog 時刻 : " + buf

        rmks1_koumoku_jun = txtTarget1_1.Text & "," & txtTarget1_2.Text & "," & txtTarget1_3.Text & "," & txtTarget1_4.Text
        rmks2_koumoku_jun = txtTarget2_1.Text & "," & txtTarget2_2.Text & "," & txtTarget2_3.Text & "," & txtTarget2_4.Text

        QSL_str = Microsoft.VisualBasic.Left(TextBox4.Text & "   ", 3)


        Form1.Label4.Text = "JT65toThw : " + transfer_to_external_log


        If HamlogHdb_auto_append_flag = "Yes" Then
            Form1.Text = " JT65toThw.exe   ver " + ver & "  自動転送"
        Else
            Form1.Text = " JT65toThw.exe   ver " + ver
        End If


        fp1 = 0
        fp2 = 0

        If System.IO.File.Exists(wsjtx_log_adif) Then
            fp1 = 1
            log_type_wsjtx = "WSJT-X"
        End If

        If System.IO.File.Exists(jtdx_log_adif) Then
            fp2 = 1
            log_type_jtdx = "JTDX"
        End If

        buf = ""

        If fp1 + fp2 = 2 Then
            buf = "Use : " & Trim(log_type_jtdx & " + " & log_type_wsjtx)
        End If


        If fp2 = 0 And fp1 = 1 Then

            buf = "Use : " & log_type_wsjtx

        End If


        If fp2 = 1 And fp1 = 0 Then

            buf = "Use : " & log_type_jtdx

        End If

        Form1.Text = Form1.Text + "    " & buf


        If CheckBox6.Checked = True Then
            auto_sent_to_eqsl = "Yes"
            CheckBox6.ForeColor = Color.Blue
        Else
            auto_sent_to_eqsl = "No"
            CheckBox6.ForeColor = Color.Black
        End If

        login_id = TextBox3.Text

        login_password = TextBox5.Text

        qth_nickname = TextBox6.Text


        If CheckBox7.Checked = True Then
            send_to_thw_name_from_JTAlert = "Yes"
        Else
            send_to_thw_name_from_JTAlert = "No"
        End If



        If RadioButton1.Checked = True Then
            qth_rmk_from_JTAlert = "Rmk1"
        Else
            qth_rmk_from_JTAlert = "Rmk2"
        End If


        If CheckBox8.Checked = True Then
            pre_qth_from_JTAlert = "Yes"
        Else
            pre_qth_from_JTAlert = "No"
        End If


        QRZcom_ID = TextBox7.Text.ToUpper

        ini_write()

        back_flag = 0

        Label5.Text = "保存完了"

    End Sub


    Private Sub BackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackToolStripMenuItem.Click
        back_flag = 0
        Back_sub()
    End Sub

    Private Sub Back_sub()
        Form3_Top = Me.Top
        Form3_Left = Me.Left
        Form3_Height = Me.Height
        Form3_Width = Me.Width


        save_posi_Form3()

        Form1.Label4.Text = "JT65toThw : " + transfer_to_external_log


        If HamlogHdb_auto_append_flag = "Yes" Then
            Form1.Text = " JT65toThw.exe   ver " + ver & "  自動転送"
        Else
            Form1.Text = " JT65toThw.exe   ver " + ver
        End If


        If log_type_jtdx = "" And log_type_wsjtx = "" = False Then
            buf = "Use : " & log_type_wsjtx
        End If

        If log_type_jtdx = "" = False And log_type_wsjtx = "" Then
            buf = "Use : " & log_type_jtdx
        End If

        If log_type_jtdx = "" = False And log_type_wsjtx = "" = False Then
            buf = "Use : " & Trim(log_type_jtdx & " + " & log_type_wsjtx)
        End If

        Form1.Text = Form1.Text + "    " & buf

        If back_flag = 0 Then

            If save_flag = 1 Then

                Dim ret As DialogResult = CType(CreateObject("WScript.Shell").Popup("一旦 JT65tothw.exe を終了します。　再度を起動して下さい。", 1, "自動的に閉じます", MessageBoxButtons.YesNo), DialogResult)

                back_flag = back_flag + 1

                Back_tcp_sub()

                Me.Hide()

                Application.Exit()
                End

            Else

                Me.Hide()

            End If

        End If

    End Sub


    Private Sub Back_tcp_sub()

        If transfer_to_external_log = "Yes" Then

            If myListener_open_falg = 1 Then

                ' TCPリスナーの停止
                myListener.Stop()


                For i As Integer = 0 To myClient.GetLength(0) - 1
                    ' クライアントの接続解除
                    If Not myClient(i) Is Nothing Then
                        If myClient(i).objSck.Connected Then
                            myClient(i).objStm.Close()
                            myClient(i).objSck.Close()
                        End If
                    End If
                Next i

            End If

        End If

    End Sub


    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' 設定画面を閉じるだけなら TCP リスナーは止めない ( 保存後の終了は Back_sub で止める )
        If e.CloseReason <> CloseReason.UserClosing Then
            Back_tcp_sub()
        End If

        If back_flag = 0 Then
            Back_sub()
        End If
    End Sub


    Private Sub load_posi_Form3()

        fileName5 = strPath & "JT65toThw_Form3_posi.ini"
        FileOpen(fileNo5, fileName5, OpenMode.Input)
        Do Until EOF(fileNo5)
            Input(fileNo5, tmp)
            If InStr(tmp, "Form3_Top=") > 0 Then
                Form3_Top = Replace(tmp, "Form3_Top=", "")
            End If
            If InStr(tmp, "Form3_Left=") > 0 Then
                Form3_Left = Replace(tmp, "Form3_Left=", "")
            End If
            If InStr(tmp, "Form3_Height=") > 0 Then
                Form3_Height = Replace(tmp, "Form3_Height=", "")
            End If
            If InStr(tmp, "Form3_Width=") > 0 Then
                Form3_Width = Replace(tmp, "Form3_Width=", "")
            End If

        Loop
        FileClose(fileNo5)

    End Sub

    Private Sub save_posi_Form3()

        Form3_Top = Me.Top.ToString
        Form3_Left = Me.Left.ToString
        Form3_Height = Me.Height.ToString
        Form3_Width = Me.Width.ToString


        fileName5 = strPath + "JT65toThw_Form3_posi.ini"
        FileOpen(fileNo5, fileName5, OpenMode.Output)
        PrintLine(fileNo5, "Form3_Top=" & Form3_Top)
        PrintLine(fileNo5, "Form3_Left=" & Form3_Left)
        PrintLine(fileNo5, "Form3_Height=" & Form3_Height)
        PrintLine(fileNo5, "Form3_Width=" & Form3_Width)
        FileClose(fileNo5)

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ofdl As New OpenFileDialog
        With ofdl
            .InitialDirectory = "C:\Hamlog\"
            .Filter = "Hamlog.hdb files (*.hdb)|*.hdb"
            .FilterIndex = 1
            .RestoreDirectory = True
        End With

        If ofdl.ShowDialog = Windows.Forms.DialogResult.OK Then
            hamlog_hdb_dir = ofdl.FileName
            TextBox8.Text = hamlog_hdb_dir
            ini_flag = 1

            SaveToolStripMenuItem.Enabled = True
            hdb_flag = 1

        End If

        check_set_items_sub()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        'こちらでも設定可能 
        If CheckBox1.Checked = True Then

            CheckBox1.ForeColor = Color.Blue
            HamlogHdb_auto_append_flag = "Yes"

            'Hamlog.hdb　&  自動 Save する。
            CheckBox2.Enabled = True

        Else

            CheckBox1.ForeColor = Color.Black
            HamlogHdb_auto_append_flag = "No" '無くても良い

            'Hamlog.hdb　&  自動 Save する。
            CheckBox2.Enabled = False

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim ofdl As New OpenFileDialog
        With ofdl
            .InitialDirectory = jt65_log_file_path + "JTDX\"    '開く親ファスダーを指定する
            .Filter = "wsjtx_log.adi (*.adi)|*.adi"  'クイスター名を「*」でパターン指定もできる
            .FilterIndex = 1
            .RestoreDirectory = True    'ダイアログを閉じる時にカレントディレクト
            'リを元に戻す
        End With

        If ofdl.ShowDialog = Windows.Forms.DialogResult.OK Then

            jtdx_log_adif = ofdl.FileName

            TextBox1.Text = jtdx_log_adif

            use_log_file_type = "jtdx"

            ini_flag = 1

            SaveToolStripMenuItem.Enabled = True

            use_jtdx_flag = 1

        End If

        check_set_items_sub()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ofdl As New OpenFileDialog
        With ofdl
            .InitialDirectory = jt65_log_file_path + "wsjt-x\"   '開く親ファスダーを指定する
            .Filter = "wsjtx_log.adi (*.adi)|*.adi"   'クイスター名を「*」でパターン指定もできる
            .FilterIndex = 1
            .RestoreDirectory = True    'ダイアログを閉じる時にカレントディレクト
            'リを元に戻す
        End With

        If ofdl.ShowDialog = Windows.Forms.DialogResult.OK Then
            wsjtx_log_adif = ofdl.FileName

            TextBox2.Text = wsjtx_log_adif

            use_log_file_type = "wsjtx"

            ini_flag = 1

            SaveToolStripMenuItem.Enabled = True

            use_wsjtx_flag = 1

        End If
        check_set_items_sub()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged

        If RadioButton4.Checked = True Then
            time_utc_jst = "all_utc"
            RadioButton4.ForeColor = Color.Blue
            RadioButton5.Checked = False
            RadioButton5.ForeColor = Color.Black
            RadioButton6.Checked = False
            RadioButton6.ForeColor = Color.Black

        End If

    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged

        If RadioButton5.Checked = True Then
            time_utc_jst = "all_jst"
            RadioButton5.ForeColor = Color.Blue
            RadioButton4.Checked = False
            RadioButton4.ForeColor = Color.Black
            RadioButton6.Checked = False
            RadioButton6.ForeColor = Color.Black

        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged

        If RadioButton6.Checked = True Then
            time_utc_jst = "ja_jst"
            RadioButton6.ForeColor = Color.Blue
            RadioButton5.Checked = False
            RadioButton5.ForeColor = Color.Black
            RadioButton4.Checked = False
            RadioButton4.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txt1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt1.MouseDown
        If Len(txt1.Text) > 0 Then
            SourceControl = txt1
            txt1.DoDragDrop(txt1.Text, DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub txt2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt2.MouseDown
        If Len(txt2.Text) > 0 Then
            SourceControl = txt2
            txt2.DoDragDrop(txt2.Text, DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub txt3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt3.MouseDown
        If Len(txt3.Text) > 0 Then
            SourceControl = txt3
            txt3.DoDragDrop(txt3.Text, DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub txt4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt4.MouseDown
        If Len(txt4.Text) > 0 Then
            SourceControl = txt4
            txt4.DoDragDrop(txt4.Text, DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub txt5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt5.MouseDown
        If Len(txt5.Text) > 0 Then
            SourceControl = txt5
            txt5.DoDragDrop(txt5.Text, DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub txtTarget1_1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_1.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget1_1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_1.DragDrop
        txtTarget1_1.Text = e.Data.GetData(DataFormats.Text)

        txtTarget1_1.Text = Replace(txtTarget1_1.Text, "空白", "")
        If (e.KeyState And CtrlMask) = CtrlMask Then

        Else

        End If
        SourceControl = Nothing
    End Sub

    Private Sub txtTarget1_2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_2.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget1_2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_2.DragDrop
        txtTarget1_2.Text = e.Data.GetData(DataFormats.Text)

        txtTarget1_2.Text = Replace(txtTarget1_2.Text, "空白", "")

        SourceControl = Nothing

    End Sub

    Private Sub txtTarget1_3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_3.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget1_3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_3.DragDrop
        txtTarget1_3.Text = e.Data.GetData(DataFormats.Text)

        txtTarget1_3.Text = Replace(txtTarget1_3.Text, "空白", "")

        SourceControl = Nothing

    End Sub

    Private Sub txtTarget1_4_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_4.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget1_4_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget1_4.DragDrop
        txtTarget1_4.Text = e.Data.GetData(DataFormats.Text)

        txtTarget1_4.Text = Replace(txtTarget1_4.Text, "空白", "")

        SourceControl = Nothing

    End Sub


    Private Sub txtTarget2_1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_1.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget2_1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_1.DragDrop
        txtTarget2_1.Text = e.Data.GetData(DataFormats.Text)

        txtTarget2_1.Text = Replace(txtTarget2_1.Text, "空白", "")

        SourceControl = Nothing

    End Sub

    Private Sub txtTarget2_2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_2.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget2_2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_2.DragDrop
        txtTarget2_2.Text = e.Data.GetData(DataFormats.Text)

        txtTarget2_2.Text = Replace(txtTarget2_2.Text, "空白", "")

        SourceControl = Nothing

    End Sub


    Private Sub txtTarget2_3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_3.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget2_3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_3.DragDrop
        txtTarget2_3.Text = e.Data.GetData(DataFormats.Text)

        txtTarget2_3.Text = Replace(txtTarget2_3.Text, "空白", "")

        SourceControl = Nothing

    End Sub

    Private Sub txtTarget2_4_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_4.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub txtTarget2_4_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTarget2_4.DragDrop
        txtTarget2_4.Text = e.Data.GetData(DataFormats.Text)

        txtTarget2_4.Text = Replace(txtTarget2_4.Text, "空白", "")

        SourceControl = Nothing

    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        QSL_str = TextBox4.Text
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

        If CheckBox2.Checked = True Then
            HamlogHdb_auto_save_flag = "Yes"
            CheckBox2.ForeColor = Color.Blue
        Else
            HamlogHdb_auto_save_flag = "No"
            CheckBox2.ForeColor = Color.Black
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox4.ForeColor = Color.Blue

            send_freq_to_thw = "Yes"

            'hamlog.hdb 
            If Trim(TextBox8.Text) = "" Then
                GroupBox6.Text = "Hamlog への Freq の転送     Hamlog.hdb のあるフォルダを指定して下さい。"
                GroupBox6.ForeColor = Color.Red
            Else
                GroupBox6.Text = "Hamlog への Freq の転送"
                GroupBox6.ForeColor = Color.Blue
            End If

        Else
            CheckBox4.ForeColor = Color.Black
            send_freq_to_thw = "No"
        End If

    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged

        If RadioButton7.Checked = True Then

            RadioButton7.ForeColor = Color.Blue
            RadioButton8.Checked = False
            RadioButton8.ForeColor = Color.Black
            send_freq_type = "Real_frequency"

        End If

    End Sub

    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged

        If RadioButton8.Checked = True Then

            RadioButton8.ForeColor = Color.Blue
            RadioButton7.Checked = False
            RadioButton7.ForeColor = Color.Black
            send_freq_type = "Dial_QRG_kHz"

        End If

    End Sub

    Private Sub GetIPAddressToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetIPAddressToolStripMenuItem.Click

        GetIPAddress_sub()

    End Sub

    Private Sub GetIPAddress_sub()

        GetIPAddress_sub_1()

        ini_write()

    End Sub

    Private Sub GetIPAddress_sub_0()
        Dim hostName As String = Dns.GetHostName
        Dim addList As IPAddress() = System.Net.Dns.GetHostAddresses(hostName)
        For Each addr As IPAddress In addList
            ListBox2.Items.Add(addr.ToString)
        Next
    End Sub


    Private Sub GetIPAddress_sub_1()
        Dim hostName As String = Dns.GetHostName
        Dim hostInfo As IPHostEntry = Dns.GetHostByName(hostName)
        For Each addr As IPAddress In hostInfo.AddressList
            Label11.Text = addr.ToString
            IPAddress = addr.ToString
        Next
    End Sub

    Private Sub GetIPAddress_sub_2()

        jtdx_ini_path = Replace(jtdx_log_adif, "wsjtx_log.adi", "\JTDX.ini")


        fileName3 = strPath & "JTDX_tmp.ini"

        FileOpen(fileNo3, fileName3, OpenMode.Output)

        Dim reader2 = New System.IO.StreamReader(fileName3, System.Text.Encoding.Default)
        Do While (reader2.Peek() <> -1)

            tmp = reader2.ReadLine()

            PrintLine(fileNo2, tmp)

        Loop
        reader2.Close()
        FileClose(fileNo3)


        fileName4 = jtdx_ini_path
        FileOpen(fileNo4, fileName4, OpenMode.Input)

        Dim reader3 = New System.IO.StreamReader(fileName3, System.Text.Encoding.Default)

        Do While (reader3.Peek() <> -1)

            tmp = reader3.ReadLine()

            If InStr(tmp, "TCPServer=") > 0 Then
                tmp1 = Replace(tmp, "TCPServer=", "")
                tmp2 = "TCPServer=" + IPAddress.ToString
                PrintLine(fileNo4, tmp2)
            Else
                PrintLine(fileNo4, tmp)
            End If

        Loop
        reader3.Close()
        FileClose(fileNo4)


        Dim FileName As String = strPath & "JTDX_tmp.ini"

        If System.IO.File.Exists(FileName) = True Then

            Dim fi As New System.IO.FileInfo(FileName)
            fi.Delete()
        End If

    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click

        Dim help(40) As String

        help(0) = "Hamlog.hdb のあるフォルダは必ず指定する事。"
        help(1) = ""
        help(2) = ""


        help(3) = "[ ．．．自動で Hamlog.hdb　にアペンド処理をする。 ] にレ点を付けると"
        help(4) = "Hamlogw.exe が起動していなくてもアペンド処理されます。"
        help(5) = ""
        help(6) = "Hamlogw.exe が起動している時は"
        help(7) = "　　　ＱＳＯデータ入力ウインドウへデータを転送します。"
        help(8) = "さらに"
        help(9) = "[ 自動 SAVE する ] にレ点をついていると [ SAVE ] ボタンを自動でクリックします。"
        help(10) = ""
        help(11) = "JTDX では下記の設定をする事で自動転送する機能があります。"
        help(12) = "この機能を使わなくても Hamlog に転送は出来ます。"
        help(13) = ""
        help(14) = "メニューの [ File ] [ Setting ] [ REporting ] [ Enable data transfer to external log ] にレ点"
        help(15) = ""
        help(16) = "http://logger32-help.example/Logger32_JapaneseHelp/Logger32_JapaneseHelp.html?AboutJapaneseHelp.html"
        help(17) = ""
        help(18) = "[ Contents ] [ MISC ]  [ TCP Server ] の中に [ 2.2 JTDXの設定 ]  が説明があります。"
        help(19) = ""

        help(20) = "[ 各項目の転記先 ] の指定方法"
        help(21) = "希望の [ 転記する項目 ] をドラッグ & ドロップで"
        help(22) = "希望する Rmks1 or Rmks2 の希望の位置にセットして下さい。"
        help(23) = ""
        help(24) = "設定済の項目を取りやめ、消す時には [ 空白 ]  をドラッグ & ドロップして下さい。"
        help(25) = ""
        help(26) = "設定内容の変更を反映させるには [ 保存 ] ボタンをクリックして下さい。"
        help(27) = ""
        help(28) = ""
        help(29) = "JTDX 又は WSJT-X を先に起動してから FT8toThw を起動して下さい。"

        buf = ""
        For i = 0 To 29
            buf = buf + help(i) & vbCrLf
        Next

        MessageBox.Show(buf)


    End Sub

    Private Sub HelpTCPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpTCPToolStripMenuItem.Click


        Dim help(40) As String

        help(0) = "JTDX or WSJT-X のソフトの Log ファイルは最低でも１ケは必ず指定する事。"

        help(4) = ""
        help(5) = "Hamlog.hdb のあるフォルダは必ず指定する事。"
        help(6) = ""
        help(7) = ""
        help(8) = "[ ．．．自動で Hamlog.hdb　にアペンド処理をする。 ] にレ点を付けると"
        help(9) = "Hamlogw.exe が起動していなくてもアペンド処理されます。"
        help(10) = ""
        help(11) = "Hamlogw.exe が起動している時は"
        help(12) = "　　　ＱＳＯデータ入力ウインドウへデータを転送します。"
        help(13) = "さらに"
        help(14) = "[ 自動 SAVE する ] にレ点をついていると [ SAVE ] ボタンを自動でクリックします。"
        help(15) = ""
        help(16) = "JTDX v17.9 では下記の設定をする事で自動転送する機能があります。"
        help(17) = ""
        help(18) = "メニューの [ File ] [ Setting ] [ REporting ] [ Enable data transfer to external log ] にレ点"
        help(19) = ""
        help(20) = "http://logger32-help.example/Logger32_JapaneseHelp/Logger32_JapaneseHelp.html?AboutJapaneseHelp.html"
        help(21) = ""
        help(22) = "[ Contents ] [ MISC ]  [ TCP Server ] の中に [ 2.2 JTDXの設定 ]  が説明があります。"
        help(23) = ""

        help(24) = "[ 各項目の転記先 ] の指定方法"
        help(25) = "希望の [ 転記する項目 ] をドラッグ & ドロップで"
        help(26) = "希望する Rmks1 or Rmks2 の希望の位置にセットして下さい。"
        help(27) = ""
        help(28) = "セット済の項目を取りやめ、消す時には [ 空白 ]  をドラッグ & ドロップして下さい。"
        help(29) = ""
        help(30) = "設定内容の変更を反映させるには [ 保存 ] ボタンをクリックして下さい。"
        help(31) = ""

        buf = ""
        For i = 0 To 31
            buf = buf + help(i) & vbCrLf
        Next

        MessageBox.Show(buf)
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged

        If CheckBox6.Checked = True Then
            auto_sent_to_eqsl = "Yes"
            CheckBox6.ForeColor = Color.Blue
        Else
            auto_sent_to_eqsl = "No"
            CheckBox6.ForeColor = Color.Black
        End If
    End Sub


    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        login_id = TextBox3.Text
        If Trim(TextBox3.Text) = "" = False Then
            c6_1 = 1
        Else
            c6_1 = 0
        End If

        If c6_1 + c6_2 + c6_3 = 3 Then
            CheckBox6.Enabled = True
        Else
            CheckBox6.Enabled = False
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        login_password = TextBox5.Text

        If Trim(TextBox5.Text) = "" = False Then
            c6_2 = 1
        Else
            c6_2 = 0
        End If

        If c6_1 + c6_2 + c6_3 = 3 Then
            CheckBox6.Enabled = True
        Else
            CheckBox6.Enabled = False
        End If
    End Sub


    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        qth_nickname = TextBox6.Text

        If Trim(TextBox6.Text) = "" = False Then
            c6_3 = 1
        Else
            c6_3 = 0
        End If

        If c6_1 + c6_2 + c6_3 = 3 Then
            CheckBox6.Enabled = True
        Else
            CheckBox6.Enabled = False
        End If
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

        If CheckBox4.Checked = True Then
            If Trim(TextBox8.Text) = "" Then
                GroupBox6.Text = "Hamlog への Freq の転送     Hamlog.hdb のあるフォルダを指定して下さい。"
                GroupBox6.ForeColor = Color.Red
            Else
                GroupBox6.Text = "Hamlog への Freq の転送"
                GroupBox6.ForeColor = Color.Blue
            End If
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged

        If CheckBox7.Checked = True Then

            CheckBox7.ForeColor = Color.Blue
            send_to_thw_name_from_JTAlert = "Yes"

        Else

            CheckBox7.ForeColor = Color.Black
            send_to_thw_name_from_JTAlert = "No"

        End If

    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            qth_rmk_from_JTAlert = "Rmk1"
            RadioButton1.ForeColor = Color.Blue
        Else
            RadioButton1.ForeColor = Color.Black
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            qth_rmk_from_JTAlert = "Rmk2"
            RadioButton2.ForeColor = Color.Blue
        Else
            RadioButton2.ForeColor = Color.Black
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            pre_qth_from_JTAlert = "Yes"
            CheckBox8.ForeColor = Color.Blue
        Else
            pre_qth_from_JTAlert = "No"
            CheckBox8.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        QRZcom_ID = TextBox7.Text.ToUpper

        If Trim(TextBox7.Text) = "" = False Then
            c7_1 = 1
        Else
            c7_1 = 0
        End If

        If c7_1 = 1 Then
            CheckBox7.Enabled = True
        Else
            CheckBox7.Enabled = False
        End If

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox3.ForeColor = Color.Blue
            transfer_to_external_log = "Yes"
            GetIPAddress_sub()
        Else
            CheckBox3.ForeColor = Color.Black
            transfer_to_external_log = "No"
        End If
    End Sub


    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = True Then
            CheckBox10.ForeColor = Color.Blue
            wsjtx_use_udp_n1mm_to_log = "Yes"
        Else
            CheckBox10.ForeColor = Color.Black
            wsjtx_use_udp_n1mm_to_log = "No"
        End If
    End Sub

    Private Sub BackUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackUpToolStripMenuItem.Click

        Dim fm As New Form2
        fm.ShowDialog(Me)
        fm.Dispose()

    End Sub

End Class
