' HRDLOG.net への転送
Module send2HRDLOGnet
    Public HRDLOGnet_user As String = ""
    Public HRDLOGnet_UploadCode As String = ""
    Public HRDLOGnet_url As String = "https://robot.hrdlog.net/NewEntry.aspx"
    Public HRDLOGnet_Label8_Text_str, HRDLOGnet_Label14_Text_str As String

    ' 1レコード送る、登録されれば True
    Public Function send_HRDLOGnet(rec As String) As Boolean
        Dim code As Integer
        Dim res As String = http_post(HRDLOGnet_url, code, "Callsign", HRDLOGnet_user, "Code", HRDLOGnet_UploadCode, "App", "thw2LogBook_s", "ADIFData", rec)
        ' Success is judged from the body, not the status code: it must contain
        ' <insert>1</insert>. pick shows that tag on success, the text inside <error> on failure,
        ' and the whole trimmed reply if neither appears.
        send_HRDLOGnet = InStr(res, "<insert>1</insert>") > 0
        set_status(send_HRDLOGnet, "HRDLOG.net", pick(res, "<insert>1</insert>|<error>([^<]*)</error>"), HRDLOGnet_Label8_Text_str, HRDLOGnet_Label14_Text_str)
    End Function
End Module
