Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Each test gets a fresh temporary folder, but the module settings persist between tests, so each
''' test sets what it needs.
''' </summary>
Public Class LinkTests

    Private d As String

    ''' <summary>
    ''' TThwin starts with one header line, and the asserts expect Hamlog's fields to appear in it.
    ''' XDG_DATA_HOME is where the tests expect LocalApplicationData to point, so that Form1 finds
    ''' JTDX\JTDX.ini under d. The duplicate key is cleared and automatic append is turned on so
    ''' that send_qso_sub reaches the transfer.
    ''' </summary>
    Public Sub New()
        d = NewDir()
        Directory.CreateDirectory(Path.Combine(d, "win"))
        File.WriteAllText(Path.Combine(d, "win", "TThwin"), "Hamlog" & vbLf)
        Environment.SetEnvironmentVariable("USER32_WINDOWS_DIR", Path.Combine(d, "win"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", d)
        Log_QSO_last_data_str_ckeck_mae = ""
        HamlogHdb_auto_append_flag = "Yes"
    End Sub

    Private Function StartForm1() As Form1
        ' Settings are written first because Form1_Load reads them back from the ini file and
        ' would otherwise load stale values.
        ini_write()
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    Private Function WindowLines() As String()
        ' This waits up to 5 seconds, pumping messages so Timer1 ticks, until the header plus 14
        ' field lines are present. It then drops the header. Each line is the field number, a tab
        ' and the field text.
        Dim until = Now.AddSeconds(5)
        While File.ReadAllLines(Path.Combine(d, "win", "TThwin")).Length < 15 And Now < until
            Application.DoEvents()
        End While
        Return File.ReadAllLines(Path.Combine(d, "win", "TThwin")).Skip(1).ToArray()
    End Function

    Private Function FreePort() As Integer
        ' Port 0 lets the system choose a free port, which is released again so the test can use
        ' it.
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    <Fact>
    Public Sub A_QSO_from_JTDX_over_TCP_is_echoed_and_reaches_Hamlog()
        Dim port = FreePort()
        Directory.CreateDirectory(Path.Combine(d, "JTDX"))
        ' JTDX.ini carries the chosen port, and the asserts expect the connection to echo what it
        ' receives.
        File.WriteAllText(Path.Combine(d, "JTDX", "JTDX.ini"), "[Configuration]" & vbLf & "TCPServerPort=" & port & vbLf)
        transfer_to_external_log = "Yes"
        IPAddress = "127.0.0.1"
        ' Empty entries in the remarks order are skipped, so Rmk1 (field 13) holds only the log
        ' type.
        rmks1_koumoku_jun = "LogType,,,"
        Dim f = StartForm1()
        Dim record = "<call:6>JA1ABC <mode:3>FT8 <qso_date:8>20240101 <time_on:6>233000 <eor>"
        Using client As New TcpClient("127.0.0.1", port)
            Dim bytes = Text.Encoding.ASCII.GetBytes(record)
            client.GetStream().Write(bytes, 0, bytes.Length)
            Dim echo(1023) As Byte
            Dim n = client.GetStream().Read(echo, 0, 1024)
            Assert.Equal(record, Text.Encoding.ASCII.GetString(echo, 0, n))
            Dim lines = WindowLines()
            Assert.Equal("1" & vbTab & "JA1ABC", lines(0))
            Assert.Equal("13" & vbTab & "JTDX", lines(12))
        End Using
        ' Closing the settings window without saving leaves the link open.
        Dim f3 As New Form3
        ' A second connection, made after Form3 is shown and closed, must still be accepted and
        ' echoed.
        f3.Show()
        f3.Close()
        Using client As New TcpClient("127.0.0.1", port)
            client.GetStream().Write({60}, 0, 1)
            Assert.Equal(60, client.GetStream().ReadByte())
        End Using
        f.Hide()
        ' Stopping the listener ends the accept thread and frees the port.
        myListener.Stop()
    End Sub

    <Fact>
    Public Sub An_N1MM_contactinfo_datagram_reaches_Hamlog()
        wsjtx_use_udp_n1mm_to_log = "Yes"
        send_freq_to_thw = "Yes"
        send_freq_type = "Real_frequency"
        rmks1_koumoku_jun = "TX _PWR,Comment,LogType,"
        Dim f = StartForm1()
        ' txfreq 1407512 gives 14.07512 MHz in field 6 and band 20m. The U suffix marks UTC, field
        ' 10 is the default QSL "J", and Rmk1 holds power, comment and log type in that order.
        Dim xml = "<?xml version=""1.0"" encoding=""utf-8""?><contactinfo><app>WSJT-X</app><timestamp>2024-01-01 23:30:15</timestamp>" &
            "<txfreq>1407512</txfreq><mode>FT8</mode><call>DL1ABC</call><snt>-10</snt><rcv>-12</rcv><gridsquare>JO62</gridsquare>" &
            "<name>Hans</name><comment>tnx</comment><power>50</power></contactinfo>"
        Using udp As New UdpClient()
            Dim bytes = Text.Encoding.UTF8.GetBytes(xml)
            udp.Send(bytes, bytes.Length, "127.0.0.1", 2333)
        End Using
        Dim lines = WindowLines()
        f.Hide()
        Assert.Equal({"1" & vbTab & "DL1ABC", "2" & vbTab & "24/01/01", "3" & vbTab & "23:30U", "4" & vbTab & "-10", "5" & vbTab & "-12",
                      "6" & vbTab & "14.07512", "7" & vbTab & "FT8", "8" & vbTab & "DL", "9" & vbTab & "JO62", "10" & vbTab & "J",
                      "11" & vbTab & "Hans", "12" & vbTab & "Fed. Rep. of Germany", "13" & vbTab & "50 tnx WSJT-X", "14" & vbTab},
                     lines)
        Assert.Contains("<band:3>20m", f.n1mm_to_adif(xml))
    End Sub

    <Fact>
    Public Sub A_QSO_sent_to_Hamlog_is_uploaded_to_eQSL_and_a_wrong_password_is_refused()
        Dim port = FreePort()
        ' The eQSL server program is started with the port, user and password it accepts.
        Dim server = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eQSL.exe") & " " & port & " JA1ZZZ secret") With {.UseShellExecute = False})
        Try
            File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eQSL_uploads.adi"))
            eQSL_url = "http://127.0.0.1:" & port & "/qslcard/importADIF.cfm"
            login_id = "JA1ZZZ"
            login_password = "secret"
            qth_nickname = "Home"
            auto_sent_to_eqsl = "Yes"
            Dim f = StartForm1()
            f.Hide()
            Dim record = "<call:6>JA1ABC <mode:3>FT8 <rst_sent:3>-10 <qso_date:8>20240101 <time_on:6>233000 <band:3>20m <eor>"
            Dim until = Now.AddSeconds(10)
            ' The send repeats, with the duplicate key cleared each time, until a Result line
            ' comes back or 10 seconds pass, because the server may not be listening yet.
            Do
                Log_QSO_last_data_str_ckeck_mae = ""
                f.send_qso_sub(record, "WSJT-X")
            Loop While InStr(tmp, "Result:") = 0 And Now < until
            Assert.Equal("eQSL.cc : Result: 1 out of 1 records added", tmp)
            ' The upload carries upper-case field names in this order and ends with <EOR>.
            Assert.Equal("<CALL:6>JA1ABC <QSO_DATE:8>20240101 <TIME_ON:6>233000 <BAND:3>20m <MODE:3>FT8 <RST_SENT:3>-10 <APP_EQSL_QTH_NICKNAME:4>Home <EOR>",
                         File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eQSL_uploads.adi")).Last())
            login_password = "wrong"
            ' A different call gets past the duplicate check, so the upload with the wrong
            ' password is actually attempted.
            f.send_qso_sub(record.Replace("JA1ABC", "JA2ABC"), "WSJT-X")
            Assert.Equal("eQSL.cc : Error: No match on eQSL_User/eQSL_Pswd", tmp)
        Finally
            server.Kill()
        End Try
    End Sub

End Class
