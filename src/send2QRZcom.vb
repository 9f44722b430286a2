' QRZ.com Logbook への転送
Module send2QRZcom
    Public QRZcomLogbook_callsign As String = ""
    Public QRZcomLogbook_API_key As String = ""
    Public QRZcom_url As String = "https://logbook.qrz.com/api"
    Public QRZcom_Label5_Text_str, QRZcom_Label14_Text_str As String

    ' 1レコード送る、登録されれば True
    Public Function send_QRZcom(rec As String) As Boolean
        Dim code As Integer
        Dim res As String = http_post(QRZcom_url, code, "KEY", QRZcomLogbook_API_key, "ACTION", "INSERT", "ADIF", rec)
        ' Success needs RESULT=OK in the body. The message is the REASON value when there is one,
        ' "RESULT=OK" if the body starts with it, and otherwise the trimmed reply.
        send_QRZcom = InStr(res, "RESULT=OK") > 0
        set_status(send_QRZcom, "QRZ.com", pick(res, "REASON=([^&]*)|^RESULT=OK"), QRZcom_Label5_Text_str, QRZcom_Label14_Text_str)
    End Function
End Module
