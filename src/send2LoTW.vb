' LoTW への転送 (TQSL を起動する)
Module send2LoTW
    Public tqslPath As String = ""
    Public LoTW_Label6_Text_str, LoTW_Label14_Text_str As String

    ' 1レコードを tmp\ のファイルにして TQSL で送る、終了コード 0 なら True
    Public Function send_LoTW(rec As String) As Boolean
        ' The tmp folder under strPath must already exist; the file name is stamped to the second.
        Dim fileName As String = strPath & "tmp\LoTW_" & Format(Now, "yyyyMMddHHmmss") & ".adi"
        FileOpen(fileNo20, fileName, OpenMode.Output)
        PrintLine(fileNo20, "<ADIF_VER:1>3 <EOH>")
        PrintLine(fileNo20, rec)
        FileClose(fileNo20)
        Try
            Dim p As New Process
            p.StartInfo.FileName = tqslPath
            ' Backslashes become the platform's separator, so on Windows the path is unchanged.
            p.StartInfo.Arguments = "-d -u -a compliant -x """ & Replace(fileName, "\", IO.Path.DirectorySeparatorChar) & """"
            p.StartInfo.UseShellExecute = False
            p.Start()
            ' The caller is blocked until the program exits.
            p.WaitForExit()
            send_LoTW = p.ExitCode = 0
            set_status(send_LoTW, "LoTW", "TQSL 終了コード " & p.ExitCode, LoTW_Label6_Text_str, LoTW_Label14_Text_str)
        Catch ex As Exception
            ' When the program cannot start, e.g. with an empty or wrong tqslPath, the result is
            ' NG with the exception text and a return of False.
            set_status(False, "LoTW", ex.Message, LoTW_Label6_Text_str, LoTW_Label14_Text_str)
        End Try
    End Function
End Module
