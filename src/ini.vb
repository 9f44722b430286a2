' thw2LogBook_s.ini の読み書き (1行 key=value)
Module ini
    ''' <summary>
    ''' Copies each known key from the settings file into the variables of the other modules.
    ''' ini_write writes the same keys, so a new setting must be added to both.
    ''' </summary>
    Public Sub ini_read()
        ' The settings file must already exist; FileOpen in Input mode raises an error when it is
        ' missing.
        FileOpen(fileNo5, strPath & "thw2LogBook_s.ini", OpenMode.Input)
        While Not EOF(fileNo5)
            Dim s As String = LineInput(fileNo5) ' 1行読込み (カンマもそのまま)
            ' Only the first "=" splits key from value, so a value may itself contain "="; lines
            ' without one are skipped.
            Dim p As Integer = InStr(s, "=")
            If p > 0 Then
                Dim v As String = Mid(s, p + 1)
                ' Unknown keys are ignored, and a key absent from the file leaves its variable as
                ' it was. The ver line goes to get_ver, so the running ver is kept.
                Select Case Left(s, p - 1)
                    Case "ver" : get_ver = v
                    Case "thw_last_number_str" : thw_last_number_str = v
                    Case "auto_sent_to_eqsl" : auto_sent_to_eqsl = v
                    Case "auto_sent_to_HRDLOGnet" : auto_sent_to_HRDLOGnet = v
                    Case "auto_sent_to_ClubLog" : auto_sent_to_ClubLog = v
                    Case "auto_sent_to_QRZcomLogbook" : auto_sent_to_QRZcomLogbook = v
                    Case "auto_sent_to_LoTW" : auto_sent_to_LoTW = v
                    Case "login_id" : login_id = v
                    Case "login_password" : login_password = v
                    Case "HRDLOGnet_user" : HRDLOGnet_user = v
                    Case "HRDLOGnet_UploadCode" : HRDLOGnet_UploadCode = v
                    Case "Clublog_callsign" : Clublog_callsign = v
                    Case "Clublog_password" : Clublog_password = v
                    Case "QRZcomLogbook_callsign" : QRZcomLogbook_callsign = v
                    Case "QRZcomLogbook_API_key" : QRZcomLogbook_API_key = v
                    Case "tqslPath" : tqslPath = v
                    Case "qsl_sent_mark_flag" : qsl_sent_mark_flag = v
                    Case "qsl_sent_mark" : qsl_sent_mark = v
                    Case "eQSLcc_url" : eQSLcc_url = v
                    Case "HRDLOGnet_url" : HRDLOGnet_url = v
                    Case "Clublog_url" : Clublog_url = v
                    Case "Clublog_api" : Clublog_api = v
                    Case "QRZcom_url" : QRZcom_url = v
                End Select
            End If
        End While
        FileClose(fileNo5)
    End Sub

    Public Sub ini_write()
        ' The whole file is replaced, and ver is taken from the running version. Values go out as
        ' they are, which ini_read reads back because it splits at the first "=" and keeps the
        ' rest of the line.
        FileOpen(fileNo5, strPath & "thw2LogBook_s.ini", OpenMode.Output)
        PrintLine(fileNo5, "ver=" & ver)
        PrintLine(fileNo5, "thw_last_number_str=" & thw_last_number_str)
        PrintLine(fileNo5, "auto_sent_to_eqsl=" & auto_sent_to_eqsl)
        PrintLine(fileNo5, "auto_sent_to_HRDLOGnet=" & auto_sent_to_HRDLOGnet)
        PrintLine(fileNo5, "auto_sent_to_ClubLog=" & auto_sent_to_ClubLog)
        PrintLine(fileNo5, "auto_sent_to_QRZcomLogbook=" & auto_sent_to_QRZcomLogbook)
        PrintLine(fileNo5, "auto_sent_to_LoTW=" & auto_sent_to_LoTW)
        PrintLine(fileNo5, "login_id=" & login_id)
        PrintLine(fileNo5, "login_password=" & login_password)
        PrintLine(fileNo5, "HRDLOGnet_user=" & HRDLOGnet_user)
        PrintLine(fileNo5, "HRDLOGnet_UploadCode=" & HRDLOGnet_UploadCode)
        PrintLine(fileNo5, "Clublog_callsign=" & Clublog_callsign)
        PrintLine(fileNo5, "Clublog_password=" & Clublog_password)
        PrintLine(fileNo5, "QRZcomLogbook_callsign=" & QRZcomLogbook_callsign)
        PrintLine(fileNo5, "QRZcomLogbook_API_key=" & QRZcomLogbook_API_key)
        PrintLine(fileNo5, "tqslPath=" & tqslPath)
        PrintLine(fileNo5, "qsl_sent_mark_flag=" & qsl_sent_mark_flag)
        PrintLine(fileNo5, "qsl_sent_mark=" & qsl_sent_mark)
        PrintLine(fileNo5, "eQSLcc_url=" & eQSLcc_url)
        PrintLine(fileNo5, "HRDLOGnet_url=" & HRDLOGnet_url)
        PrintLine(fileNo5, "Clublog_url=" & Clublog_url)
        PrintLine(fileNo5, "Clublog_api=" & Clublog_api)
        PrintLine(fileNo5, "QRZcom_url=" & QRZcom_url)
        FileClose(fileNo5)
    End Sub
End Module

' Form2, Form5 の座標の読み書き (Form1 と同じ形式の thw2LogBook_s_FormN_posi.ini)
Module posi
    Public Sub posi_read(f As Form)
        ' The form's Name is part of the file name, so each window keeps its own position file.
        ' The shared fileName5 field is overwritten here.
        fileName5 = strPath & "thw2LogBook_s_" & f.Name & "_posi.ini"
        ' With no file yet, the form keeps the position it already has.
        If System.IO.File.Exists(fileName5) = False Then Exit Sub
        FileOpen(fileNo5, fileName5, OpenMode.Input)
        While Not EOF(fileNo5)
            Dim s As String = LineInput(fileNo5)
            ' A line counts only when it starts with the form name and key. Val takes the number
            ' after the first "=" and gives 0 for text that is not a number.
            If InStr(s, f.Name & "_Top=") = 1 Then f.Top = Val(Mid(s, InStr(s, "=") + 1))
            If InStr(s, f.Name & "_Left=") = 1 Then f.Left = Val(Mid(s, InStr(s, "=") + 1))
        End While
        FileClose(fileNo5)
    End Sub

    Public Sub posi_write(f As Form)
        ' Both lines are written on every call and replace the whole file.
        FileOpen(fileNo5, strPath & "thw2LogBook_s_" & f.Name & "_posi.ini", OpenMode.Output)
        PrintLine(fileNo5, f.Name & "_Top=" & f.Top)
        PrintLine(fileNo5, f.Name & "_Left=" & f.Left)
        FileClose(fileNo5)
    End Sub
End Module
