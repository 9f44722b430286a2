' 設定ウインドウ
Public Class Form2
  Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Me.Text = " thw2LogBook_s  ver : " & ver & "   [ 設定 ]     Form2"
      TextBox1.Text = login_id
      TextBox2.Text = login_password
      TextBox3.Text = HRDLOGnet_user
      TextBox4.Text = HRDLOGnet_UploadCode
      TextBox5.Text = Clublog_callsign
      TextBox6.Text = Clublog_password
      TextBox7.Text = QRZcomLogbook_callsign
      TextBox8.Text = QRZcomLogbook_API_key
      TextBox9.Text = tqslPath
      ' The box is ticked only for the exact value "Y"; "N", an empty value or any other text
      ' shows it cleared.
      CheckBox1.Checked = (qsl_sent_mark_flag = "Y")
      TextBox10.Text = qsl_sent_mark
      posi_read(Me) ' フォームの座標を読み込む
  End Sub
  ' [ 保存 ] 入力内容を変数と ini ファイルへ
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      ' Values go back to the shared variables only here, so closing the window any other way
      ' discards the edits. Every field is trimmed except the QSL mark, which keeps its spaces as
      ' typed.
      login_id = Trim(TextBox1.Text)
      login_password = Trim(TextBox2.Text)
      HRDLOGnet_user = Trim(TextBox3.Text)
      HRDLOGnet_UploadCode = Trim(TextBox4.Text)
      Clublog_callsign = Trim(TextBox5.Text)
      Clublog_password = Trim(TextBox6.Text)
      QRZcomLogbook_callsign = Trim(TextBox7.Text)
      QRZcomLogbook_API_key = Trim(TextBox8.Text)
      tqslPath = Trim(TextBox9.Text)
      qsl_sent_mark_flag = If(CheckBox1.Checked, "Y", "N")
      qsl_sent_mark = TextBox10.Text
      ' ini_write writes out every shared setting, not only the ones on this form.
      ini.ini_write() ' ini ファイル書き込み
      Me.Close()
  End Sub
  Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
      ' Runs on every close, saved or not, so the window position is stored either way.
      posi_write(Me) ' フォームの座標を保存
  End Sub
End Class
