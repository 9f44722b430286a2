' 各テストは Form1 を既定のインスタンスとして開き、stubs/ の Hamlog と LogBook を相手にする
Public Class thw2LogBookTests
    Private Const url As String = "http://127.0.0.1:8766"
    Private log As String

    ' 作業フォルダーと Hamlog の log を作り、全転送先を stand-in に向ける 
    Private Sub setup(ParamArray qso() As String)
        ' Each test gets a fresh folder named by a GUID, so it never sees queue, sent or ini files
        ' from another test. strPath must end in a separator because the code appends file names
        ' to it directly.
        strPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(strPath)
        log = strPath & "log.txt"
        File.WriteAllLines(log, qso.Select(Function(q) q.Replace(",", vbTab)))
        Environment.SetEnvironmentVariable("HAMLOG_LOG", log)
        login_id = "JA1TEST" : login_password = "eqslpass"
        HRDLOGnet_user = "JA1TEST" : HRDLOGnet_UploadCode = "hrdcode"
        Clublog_callsign = "JA1TEST" : Clublog_password = "clubpass"
        QRZcomLogbook_callsign = "JA1TEST" : QRZcomLogbook_API_key = "QRZ-KEY-1234"
        tqslPath = Environment.GetEnvironmentVariable("STUBS") & "/logbooks/tqsl"
        eQSLcc_url = url & "/qslcard/importADIF.cfm" : HRDLOGnet_url = url & "/NewEntry.aspx"
        Clublog_url = url & "/realtime.php" : QRZcom_url = url & "/api"
        qsl_sent_mark_flag = "N"
        For Each s As String In {"eqsl", "HRDLOGnet", "ClubLog", "QRZcomLogbook", "LoTW"}
            ' Fields are set by reflection on Module1, with names built from the list, so every
            ' auto flag starts at "No".
            GetType(Module1).GetField("auto_sent_to_" & s).SetValue(Nothing, "No")
        Next
    End Sub

    ' メッセージを処理しながら cond が真になるまで待つ (最大 10 秒)
    Private Function wait_for(cond As Func(Of Boolean)) As Boolean
        Dim limit As DateTime = Now.AddSeconds(10)
        ' DoEvents lets timers and form events run on this thread between checks. The check after
        ' the loop gives the state at the time limit.
        While Not cond() And Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return cond()
    End Function

    Private Function Form1() As Form1
        Return thw2LogBook_s.My.MyProject.Forms.Form1
    End Function

    <Fact>
    Sub Form1_shows_newest_record_follows_log_and_stamps_QSL_mark()
        setup("JA1ABC,24/05/01,12:34U,59,59,7.041,CW,1001,PM95,J,TARO,TOKYO,,", "K1ABC,24/05/03,23:50U,57,58,21.200,SSB,,FN42,B,JOHN,BOSTON,USA,")
        ' With flag Y and mark "*", a new record's QSL field is expected to gain the mark, so J
        ' becomes J*.
        qsl_sent_mark_flag = "Y" : qsl_sent_mark = "*" : ini.ini_write()
        Dim f As Form1 = Form1()
        f.Show()
        Try
            Assert.True(wait_for(Function() f.Label4.Text <> ""), "no 119 reply shown")
            ' Label3 holds the record count, and Label4 the first seven fields of the newest line
            ' joined by commas.
            Assert.Equal("2", f.Label3.Text)
            Assert.Equal("K1ABC,24/05/03,23:50U,57,58,21.200,SSB", f.Label4.Text)
            ' Fields 8 and 9 are empty, so the QSL value "J" sits at index 9, which the last
            ' assertion reads back.
            File.AppendAllText(log, "JA2NEW" & vbTab & "24/05/04" & vbTab & "01:00U" & vbTab & "59" & vbTab & "59" & vbTab & "3.5" & vbTab & "CW" & vbTab & vbTab & vbTab & "J" & vbLf)
            Assert.True(wait_for(Function() f.Label4.Text.StartsWith("JA2NEW")), "new record not shown")
            Assert.Equal("3", f.Label3.Text)
            Assert.Equal("J*", File.ReadAllLines(log).Last.Split(vbTab)(9))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub New_record_goes_to_all_five_logbooks_and_a_refusal_is_queued()
        setup("JA1ABC,24/05/01,12:34U,59,59,7.041,CW")
        For Each s As String In {"eqsl", "HRDLOGnet", "ClubLog", "QRZcomLogbook", "LoTW"}
            GetType(Module1).GetField("auto_sent_to_" & s).SetValue(Nothing, "Yes")
        Next
        ini.ini_write()
        Dim f As Form1 = Form1()
        f.Show()
        Try
            ' The existing record is counted first so that JA3FWD is seen as a new one.
            Assert.True(wait_for(Function() f.Label3.Text = "1"))
            File.AppendAllText(log, "JA3FWD" & vbTab & "24/05/06" & vbTab & "21:10U" & vbTab & "599" & vbTab & "579" & vbTab & "14.074" & vbTab & "FT8" & vbLf)
            Dim labels As Label() = {f.Label13, f.Label8, f.Label9, f.Label5, f.Label6}
            Assert.True(wait_for(Function() labels.All(Function(l) l.Text = "OK")), f.Label14.Text)
            For Each service As String In {"eqsl", "hrdlog", "clublog", "qrz", "lotw"}
                ' JA3FWD has 6 characters, 24/05/06 21:10U gives 20240506 and 2110, and 14.074 MHz
                ' lies in 14–14.35, hence 20m.
                Assert.Contains("<CALL:6>JA3FWD<QSO_DATE:8>20240506<TIME_ON:4>2110<BAND:3>20m", File.ReadAllText(Environment.GetEnvironmentVariable("TQSL_DATA") & "/" & service & ".adi"))
            Next
            Assert.Contains("JA3FWD", File.ReadAllText(strPath & "send_to_eQSLcc.adi"))
            ' The wrong password makes only eQSL.cc refuse the next record, so that record must be
            ' in the not_send queue and not in the sent file.
            login_password = "wrong"
            File.AppendAllText(log, "JA3NGX" & vbTab & "24/05/06" & vbTab & "21:20U" & vbTab & "599" & vbTab & "579" & vbTab & "14.074" & vbTab & "FT8" & vbLf)
            Assert.True(wait_for(Function() f.Label13.Text = "NG"), f.Label14.Text)
            ' set_status builds this text from the service name and the Error: line that pick
            ' takes from the reply.
            Assert.Contains("eQSL.cc : Error: No match on EQSL_USER/EQSL_PSWD", f.Label14.Text)
            Assert.Contains("JA3NGX", File.ReadAllText(strPath & "not_send_to_eQSLcc.adi"))
            Assert.DoesNotContain("JA3NGX", File.ReadAllText(strPath & "send_to_eQSLcc.adi"))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub ADIF_record_takes_JST_back_to_UTC_date_and_band_from_frequency()
        ' 08:30 JST on 24/03/01 is 23:30 UTC the day before, and 2024 is a leap year, so the date
        ' is 20240229; 7.041 MHz gives 40m.
        Assert.Equal("<CALL:6>JA1ABC<QSO_DATE:8>20240229<TIME_ON:4>2330<BAND:3>40m<FREQ:5>7.041<MODE:2>CW<RST_SENT:2>59<RST_RCVD:3>599<EOR>",
                     make_adif("JA1ABC", "24/03/01", "08:30J", "59", "599", "7.041", "CW"))
        Assert.Contains("<QSO_DATE:8>20240301<TIME_ON:4>0830<BAND:4>70cm", make_adif("JA1ABC", "24/03/01", "08:30U", "59", "59", "433.0", "FM"))
    End Sub

    <Fact>
    Sub Ini_write_then_ini_read_gives_every_setting_back()
        setup()
        Dim names As String() = {"thw_last_number_str", "auto_sent_to_eqsl", "auto_sent_to_HRDLOGnet", "auto_sent_to_ClubLog", "auto_sent_to_QRZcomLogbook", "auto_sent_to_LoTW",
            "login_id", "login_password", "HRDLOGnet_user", "HRDLOGnet_UploadCode", "Clublog_callsign", "Clublog_password", "QRZcomLogbook_callsign", "QRZcomLogbook_API_key",
            "tqslPath", "qsl_sent_mark_flag", "qsl_sent_mark", "eQSLcc_url", "HRDLOGnet_url", "Clublog_url", "Clublog_api", "QRZcom_url"}
        ' Each name is looked up as a public shared field in whichever module of the assembly
        ' declares it.
        Dim fields = names.Select(Function(n) GetType(Module1).Assembly.GetTypes().Select(Function(t) t.GetField(n)).First(Function(x) x IsNot Nothing)).ToArray()
        For Each x In fields
            ' The value holds a comma and a second "=", which checks that LineInput keeps the
            ' comma and that only the first "=" splits.
            x.SetValue(Nothing, x.Name & ", a=b")
        Next
        ini.ini_write()
        For Each x In fields
            x.SetValue(Nothing, "")
        Next
        ' get_ver is cleared so that the assertion proves ini_read set it from the ver line.
        get_ver = ""
        ini.ini_read()
        Assert.Equal(ver, get_ver)
        For Each x In fields
            Assert.Equal(x.Name & ", a=b", x.GetValue(Nothing))
        Next
    End Sub

    <Fact>
    Sub First_start_opens_Form2_and_its_save_is_read_back()
        setup("JA1ABC,24/05/01,12:34U,59,59,7.041,CW")
        ' setup writes no ini file, so this is a first start. The timer fills and saves Form2 once
        ' it appears. The assertion right after Show passes only if that tick already ran while
        ' Form1 was being shown.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim z As Form2 = Application.OpenForms.OfType(Of Form2).FirstOrDefault()
                               If z Is Nothing Then Exit Sub
                               t.Stop()
                               ' The password holds a comma and TextBox3 is blanked, to check that
                               ' both come back unchanged.
                               z.TextBox1.Text = "JA1SET" : z.TextBox2.Text = "pa,ss"
                               z.TextBox3.Text = "" : z.TextBox9.Text = "/opt/tqsl"
                               z.CheckBox1.Checked = True : z.TextBox10.Text = "#"
                               z.Button1.PerformClick()
                           End Sub
        t.Start()
        Dim f As Form1 = Form1()
        f.Show()
        Try
            Assert.False(t.Enabled, "Form2 did not open")
            Assert.True(f.CheckBox1.Enabled)
            Assert.False(f.CheckBox2.Enabled)
            login_id = "" : login_password = "" : tqslPath = "" : qsl_sent_mark_flag = "" : qsl_sent_mark = ""
            ini.ini_read()
            Assert.Equal({"JA1SET", "pa,ss", "", "/opt/tqsl", "Y", "#"}, {login_id, login_password, HRDLOGnet_user, tqslPath, qsl_sent_mark_flag, qsl_sent_mark})
        Finally
            t.Dispose()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub Form5_sends_queued_records_and_keeps_the_refused_ones()
        setup("JA1ABC,24/05/01,12:34U,59,59,7.041,CW")
        ' Only the Club Log password is wrong, so of the two queued copies only Club Log's is
        ' refused.
        Clublog_password = "wrong" : ini.ini_write()
        File.AppendAllText(strPath & "not_send_to_eQSLcc.adi", make_adif("JA5QUE", "24/05/07", "10:00U", "59", "59", "7.041", "CW") & vbCrLf)
        File.AppendAllText(strPath & "not_send_to_ClubLog.adi", make_adif("JA5QUE", "24/05/07", "10:00U", "59", "59", "7.041", "CW") & vbCrLf)
        Dim f As Form1 = Form1()
        f.Show()
        Try
            Assert.True(wait_for(Function() f.Label3.Text = "1"))
            f.AnyTimeToolStripMenuItem.PerformClick()
            Dim z As Form5 = Application.OpenForms.OfType(Of Form5).Single()
            Assert.True(wait_for(Function() Not f.Visible And disp_Form5_flag = 1))
            ' There is no HRDLOG.net queue file, which queue_read reports as 0 件.
            Assert.Equal({"1 件", "0 件", "1 件"}, {z.Label2.Text, z.Label5.Text, z.Label8.Text})
            z.Button1.PerformClick()
            Assert.Equal({"0 件", "0 件", "1 件"}, {z.Label2.Text, z.Label5.Text, z.Label8.Text})
            Assert.Equal("NG ClubLog : Login rejected", z.Label9.Text)
            Assert.Contains("JA5QUE", File.ReadAllText(strPath & "send_to_eQSLcc.adi"))
            Assert.Contains("JA5QUE", File.ReadAllText(strPath & "not_send_to_ClubLog.adi"))
            z.RealTimeToolStripMenuItem.PerformClick()
            ' Closing Form5 from the menu must clear its flag and bring Form1 back.
            Assert.True(wait_for(Function() f.Visible And disp_Form5_flag = 0))
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
