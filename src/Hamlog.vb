' Hamlog との連携データーと LogBook への転送
Module Hamlog
    Public Hwnd1, Hwnd2 As IntPtr
    Public cmmd As Integer
    Public tmp_thw As String
    Public call_c, date_c, time_c, his_c, my_c, freq_c, mode_c, code_c, gl_c, qsl_c, name_c, qth_c, rmks1_c, rmks2_c As String
    Public thw_last_number_str As String = ""
    Public thw_last_number_mae_str As String = ""
    Public thw_last_number_val, thw_last_number_mae_val As Integer
    'ADIF のバンド表 (下限 MHz, 上限 MHz, バンド)
    Private band_tbl As String() = Split("0.1357 0.1378 2190m 0.472 0.479 630m 1.8 2 160m 3.5 4 80m 5.06 5.45 60m 7 7.3 40m 10.1 10.15 30m 14 14.35 20m 18.068 18.168 17m 21 21.45 15m 24.89 24.99 12m 28 29.7 10m 50 54 6m 70 71 4m 144 148 2m 222 225 1.25m 420 450 70cm 902 928 33cm 1240 1300 23cm 2300 2450 13cm 3300 3500 9cm 5650 5925 6cm 10000 10500 3cm")

    ' 新しいＱＳＯを自動転送にレ点のある LogBook へ送り、結果を Form1 に表示する
    Public Sub send_to_LogBook_sub()
        ' eQSL.cc, HRDLOG.net and Club Log each get the same record. A record that is refused, or
        ' not sent because the flag is not "Yes", goes to that service's not_send_to_ queue for
        ' Form5. Only an accepted one goes to send_to_. AndAlso keeps the send from running when
        ' the flag is off.
        Dim rec As String = make_adif(call_c, date_c, time_c, his_c, my_c, freq_c, mode_c)
        If auto_sent_to_eqsl = "Yes" AndAlso send_eQSLcc(rec) Then
            adi_add("send_to_eQSLcc.adi", rec)
        Else
            adi_add("not_send_to_eQSLcc.adi", rec)
        End If
        If auto_sent_to_HRDLOGnet = "Yes" AndAlso send_HRDLOGnet(rec) Then
            adi_add("send_to_HRDLOGnet.adi", rec)
        Else
            adi_add("not_send_to_HRDLOGne.adi", rec)
        End If
        If auto_sent_to_ClubLog = "Yes" AndAlso send_ClubLog(rec) Then
            adi_add("send_to_ClubLog.adi", rec)
        Else
            adi_add("not_send_to_ClubLog.adi", rec)
        End If
        If auto_sent_to_QRZcomLogbook = "Yes" Then
            ' QRZ.com gets a record built from fields 1 to 7 of thw_last_QSO_str split on CRLF,
            ' not from the *_c fields. Neither QRZ.com nor LoTW is queued on failure.
            Dim f As String() = Split(thw_last_QSO_str, vbCrLf)
            send_QRZcom(make_adif(f(1), f(2), f(3), f(4), f(5), f(6), f(7)))
        End If
        If auto_sent_to_LoTW = "Yes" Then send_LoTW(rec)
        ' The labels read module status strings that only set_status changes, so a service not
        ' tried this time shows its last result.
        Form1.Label13.Text = eQSLcc_Label13_Text_str
        Form1.Label8.Text = HRDLOGnet_Label8_Text_str
        Form1.Label9.Text = Clublog_Label9_Text_str
        Form1.Label5.Text = QRZcom_Label5_Text_str
        Form1.Label6.Text = LoTW_Label6_Text_str
        ' Label14 には NG になった転送先のメッセージを表示
        tmp = ""
        If eQSLcc_Label13_Text_str = "NG" Then tmp = tmp & eQSLcc_Label14_Text_str & "  "
        If HRDLOGnet_Label8_Text_str = "NG" Then tmp = tmp & HRDLOGnet_Label14_Text_str & "  "
        If Clublog_Label9_Text_str = "NG" Then tmp = tmp & Clublog_Label14_Text_str & "  "
        If QRZcom_Label5_Text_str = "NG" Then tmp = tmp & QRZcom_Label14_Text_str & "  "
        If LoTW_Label6_Text_str = "NG" Then tmp = tmp & LoTW_Label14_Text_str & "  "
        Form1.Label14.Text = Trim(tmp)
        Form1.Label14.ForeColor = Color.Red
        Form1.Refresh()
    End Sub

    ' Hamlog の項目から ADIF 1レコードを作る。日付 yy/mm/dd、時刻 hh:mm の後に U (UTC) か J (JST)
    Public Function make_adif(call_s As String, date_s As String, time_s As String, his_s As String, my_s As String, freq_s As String, mode_s As String) As String
        ' Example: "24/03/01" and "08:30J" parse as 2024/03/01 08:30, and the J suffix then takes
        ' off nine hours, giving 2024/02/29 23:30. ParseExact throws on a date or time in any
        ' other layout.
        Dim d As DateTime = DateTime.ParseExact("20" & Trim(date_s) & " " & Left(Trim(time_s), 5), "yyyy/MM/dd HH:mm", Globalization.CultureInfo.InvariantCulture)
        If Right(Trim(time_s), 1) = "J" Then d = d.AddHours(-9) 'JST = UTC + 9
        Dim band As String = ""
        ' band_tbl holds triplets of lower MHz, upper MHz and band name, with inclusive edges, and
        ' a later matching row would win. 433.0 lies in 420–450 and gives 70cm. A frequency in no
        ' row leaves band empty, so no BAND field is written.
        For A As Integer = 0 To band_tbl.Length - 3 Step 3
            If Val(freq_s) >= Val(band_tbl(A)) And Val(freq_s) <= Val(band_tbl(A + 1)) Then band = band_tbl(A + 2)
        Next
        Return adif_field("CALL", call_s) & adif_field("QSO_DATE", d.ToString("yyyyMMdd")) & adif_field("TIME_ON", d.ToString("HHmm")) & adif_field("BAND", band) & adif_field("FREQ", freq_s) & adif_field("MODE", mode_s) & adif_field("RST_SENT", his_s) & adif_field("RST_RCVD", my_s) & "<EOR>"
    End Function

    Private Function adif_field(name As String, value As String) As String
        ' The length is counted after trimming, e.g. "7.041" gives <FREQ:5>7.041, and a blank
        ' value yields no field at all.
        value = Trim(value)
        If value = "" Then Return ""
        Return "<" & name & ":" & Len(value) & ">" & value
    End Function
End Module
