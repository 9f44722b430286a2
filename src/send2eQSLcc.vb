' eQSL.cc への転送
Module send2eQSLcc
    Public login_id As String = ""
    Public login_password As String = ""
    Public eQSLcc_url As String = "https://www.eqsl.cc/qslcard/importADIF.cfm"
    Public eQSLcc_Label13_Text_str, eQSLcc_Label14_Text_str As String

    ' 1レコード送る、登録されれば True
    Public Function send_eQSLcc(rec As String) As Boolean
        Dim code As Integer
        ' The header text ending in <EOH> is put in front so that the upload is a complete ADIF
        ' file holding one record.
        Dim res As String = http_post(eQSLcc_url, code, "EQSL_USER", login_id, "EQSL_PSWD", login_password, "ADIFData", "thw2LogBook_s <EOH>" & rec)
        ' Success needs exactly this one-record sentence. On failure, pick returns the first
        ' Error: or Warning: text, cut at a tag or line break.
        send_eQSLcc = InStr(res, "Result: 1 out of 1 records added") > 0
        set_status(send_eQSLcc, "eQSL.cc", pick(res, "Result: 1 out of 1 records added|Error:[^<\r\n]*|Warning:[^<\r\n]*"), eQSLcc_Label13_Text_str, eQSLcc_Label14_Text_str)
    End Function
End Module
