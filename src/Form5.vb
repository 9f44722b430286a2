' 随時転送ウインドウ (not_send_to_*.adi に溜まったレコードを送る)
Public Class Form5
  Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Me.Text = " thw2LogBook_s  ver : " & ver & "   [ 随時転送 ]     Form5" + Space(10) + "@EVVOTEC"
      disp_Form5_flag = 1
      posi_read(Me) ' フォームの座標を読み込む
      disp_count()
  End Sub
  ' 未転送の件数を表示
  Private Sub disp_count()
      ' The counts come from queue_read, so only lines holding <EOR> are counted and a missing
      ' file shows 0 件.
      Label2.Text = queue_read("not_send_to_eQSLcc.adi").Count & " 件"
      Label5.Text = queue_read("not_send_to_HRDLOGne.adi").Count & " 件"
      Label8.Text = queue_read("not_send_to_ClubLog.adi").Count & " 件"
  End Sub
  ' 未転送ファイルのレコード (<EOR> のある行)
  Private Function queue_read(fileName As String) As List(Of String)
      ' Header lines that send_queue writes have no <EOR> and are skipped, so a rewritten file
      ' with no records left counts as zero.
      queue_read = New List(Of String)
      If System.IO.File.Exists(strPath & fileName) = False Then Exit Function
      ' fileNo2 is shared with send_queue, so the file is closed before this returns and
      ' send_queue can open the same number again.
      FileOpen(fileNo2, strPath & fileName, OpenMode.Input)
      While Not EOF(fileNo2)
          tmp = LineInput(fileNo2)
          If InStr(tmp, "<EOR>") > 0 Then queue_read.Add(tmp)
      End While
      FileClose(fileNo2)
  End Function
  ' 1レコードずつ送り、登録されたものは send_to へ、残りは未転送ファイルに書き直す
  Private Sub send_queue(not_send As String, send As String, send_func As Func(Of String, Boolean))
      Dim rest As New List(Of String)
      ' queue_read has already closed the file, so nothing is open while the list is walked. Each
      ' record gets one attempt. For example, with two queued and one accepted, one line is
      ' appended to the send file and one is kept.
      For Each rec As String In queue_read(not_send)
          If send_func(rec) Then
              adi_add(send, rec)
          Else
              rest.Add(rec)
          End If
      Next
      ' The queue is rewritten from scratch with a short ADIF header even when rest is empty, so
      ' accepted records drop out of it.
      FileOpen(fileNo2, strPath & not_send, OpenMode.Output)
      PrintLine(fileNo2, "<ADIF_VER:1>3")
      PrintLine(fileNo2, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
      PrintLine(fileNo2, "")
      For Each rec As String In rest
          PrintLine(fileNo2, rec)
      Next
      FileClose(fileNo2)
  End Sub
  ' [ 転送 ] 設定のある転送先へ送る
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      ' A service is tried only when both of its credentials are non-blank; otherwise its queue
      ' and label stay as they were. The label shows status and message together, e.g. "NG ClubLog
      ' : Login rejected".
      If Trim(login_id) <> "" And Trim(login_password) <> "" Then
          send_queue("not_send_to_eQSLcc.adi", "send_to_eQSLcc.adi", AddressOf send_eQSLcc)
          Label3.Text = eQSLcc_Label13_Text_str & " " & eQSLcc_Label14_Text_str
      End If
      If Trim(HRDLOGnet_user) <> "" And Trim(HRDLOGnet_UploadCode) <> "" Then
          send_queue("not_send_to_HRDLOGne.adi", "send_to_HRDLOGnet.adi", AddressOf send_HRDLOGnet)
          Label6.Text = HRDLOGnet_Label8_Text_str & " " & HRDLOGnet_Label14_Text_str
      End If
      If Trim(Clublog_callsign) <> "" And Trim(Clublog_password) <> "" Then
          send_queue("not_send_to_ClubLog.adi", "send_to_ClubLog.adi", AddressOf send_ClubLog)
          Label9.Text = Clublog_Label9_Text_str & " " & Clublog_Label14_Text_str
      End If
      disp_count()
  End Sub
  ' リアルタイム転送へ戻る
  Private Sub RealTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RealTimeToolStripMenuItem.Click
      Me.Close()
  End Sub
  Private Sub Form5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
      posi_write(Me) ' フォームの座標を保存
      disp_Form5_flag = 0
      If disp_Form1_flag = 1 Then Form1.Show() ' 終了中でなければ Form1 を再表示
  End Sub
End Class
