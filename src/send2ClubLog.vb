' Club Log への転送
Module send2ClubLog
    Public Clublog_callsign As String = ""
    Public Clublog_password As String = ""
    Public Clublog_url As String = "https://clublog.org/realtime.php"
    Public Clublog_api As String = "" 'アプリケーションの API キー
    Public Clublog_Label9_Text_str, Clublog_Label14_Text_str As String

    ' 1レコード送る、登録されれば True
    Public Function send_ClubLog(rec As String) As Boolean
        Dim code As Integer
        ' The callsign is sent both as email and as callsign, and Clublog_api is sent even when
        ' blank.
        Dim res As String = http_post(Clublog_url, code, "email", Clublog_callsign, "password", Clublog_password, "callsign", Clublog_callsign, "adif", rec, "api", Clublog_api)
        ' Success rests only on HTTP status 200, and the trimmed reply body becomes the message,
        ' e.g. "Login rejected".
        send_ClubLog = code = 200
        set_status(send_ClubLog, "ClubLog", Trim(res), Clublog_Label9_Text_str, Clublog_Label14_Text_str)
    End Function
End Module
