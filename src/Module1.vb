' 各フォーム、各モジュールで共用する変数
Module Module1
    Public strPath As String = Application.StartupPath & "\" 'プログラムのフォルダー
    Public ver As String = "1.16.0"
    Public get_ver As String = "" 'ini に保存されていた ver
    ''' <summary>
    ''' These are file numbers for FileOpen, and a number must be closed before it is opened again.
    ''' Callers that share one therefore close each file before the next use: ini and posi share
    ''' fileNo5, Form5 uses fileNo2, and adi_add and send_LoTW share fileNo20.
    ''' </summary>
    Public fileNo2 As Integer = 2
    Public fileNo20 As Integer = 20
    Public fileNo5 As Integer = 5
    Public fileNo40 As Integer = 40
    Public fileName5 As String
    Public error_log_flag As Integer = 0
    Public recno_new, recno_old, send_num As Integer
    Public end_rec As String
    '自動転送フラグ "Yes" / "No"
    Public auto_sent_to_eqsl As String = "No"
    Public auto_sent_to_HRDLOGnet As String = "No"
    Public auto_sent_to_ClubLog As String = "No"
    Public auto_sent_to_QRZcomLogbook As String = "No"
    Public auto_sent_to_LoTW As String = "No"
    Public disp_Form1_flag, disp_Form5_flag, sakini_hamlog_kidou_flag As Integer
    Public tmp, tmp1, tmp2, tmp3, buf As String
    Public ymd_c, hhmm_c As String
    'QSL 発送済みマーク
    Public qsl_sent_mark_flag As String = "N"
    Public qsl_sent_mark As String = ""
    Public qsl_q As String
    Public thw_last_QSO_str As String = "" 'Hamlog の応答そのまま (QRZ.com 用)

    ' HTTP POST (フォーム形式) 名前と値を交互に渡す。応答コードと本文を返す
    Public Function http_post(url As String, ByRef code As Integer, ParamArray nv() As String) As String
        ' Arguments pair up as name, value; the Step 2 loop drops a trailing name that has no
        ' value.
        Dim v As New Collections.Specialized.NameValueCollection
        For A As Integer = 0 To nv.Length - 2 Step 2
            v.Add(nv(A), nv(A + 1))
        Next
        Try
            Using wc As New Net.WebClient
                code = 200
                ' UploadValues sends a form-encoded POST, and the reply bytes are read as UTF-8.
                Return Text.Encoding.UTF8.GetString(wc.UploadValues(url, v))
            End Using
        Catch ex As Net.WebException
            ' When there is no HTTP response at all, e.g. the host is unreachable, the result is
            ' code 0 and the exception text. Otherwise it is the HTTP status and the error body.
            ' Exceptions other than WebException are not caught here.
            code = 0
            If ex.Response Is Nothing Then Return ex.Message
            code = CType(ex.Response, Net.HttpWebResponse).StatusCode
            Return New IO.StreamReader(ex.Response.GetResponseStream()).ReadToEnd()
        End Try
    End Function

    ' 応答から pattern の一致 (グループがあればその中身) を取り出す、無ければ応答そのまま
    Public Function pick(res As String, pattern As String) As String
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(res, pattern)
        If Not m.Success Then Return Trim(res)
        ' The first group that took part in the match wins. With
        ' "<insert>1</insert>|<error>([^<]*)</error>", a success reply returns the whole tag,
        ' while an error reply returns only the text inside <error>.
        For A As Integer = 1 To m.Groups.Count - 1
            If m.Groups(A).Success Then Return m.Groups(A).Value
        Next
        Return m.Value
    End Function

    ' 転送結果を OK / NG とメッセージにする
    Public Sub set_status(ok As Boolean, name As String, msg As String, ByRef Label_Text_str As String, ByRef Label14_Text_str As String)
        Label_Text_str = If(ok, "OK", "NG")
        Label14_Text_str = name & " : " & msg
    End Sub

    ' .adi ファイルに1レコード追記
    Public Sub adi_add(fileName As String, rec As String)
        ' Append mode creates the file if it does not exist yet.
        FileOpen(fileNo20, strPath & fileName, OpenMode.Append)
        PrintLine(fileNo20, rec)
        FileClose(fileNo20)
    End Sub
End Module
