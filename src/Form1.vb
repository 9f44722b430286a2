' Polls the running Hamlog window once a second over WM_COPYDATA and passes each newly saved QSO
' on for upload. Load restores the settings, the window bounds and the checkbox state, and creates
' the ADIF header files. Activated finds Hamlog's window and starts Timer1. Each tick sends
' command 115 and then 119, and WndProc parses each reply, using cmmd_flag and Hamlog.cmmd to tell
' which request it answers. When the record number in a 119 reply rises above the stored previous
' number, WndProc calls Hamlog.send_to_LogBook_sub and writes the new number to the ini file.
Imports System.Runtime.InteropServices

Public Class Form1
''' <summary>
''' Form1_Top to Form1_Width hold the window bounds as text, as read from and written to
''' thw2LogBook_s_Form1_posi.ini; Integer values assigned to them are converted implicitly.
''' </summary>
Public Form1_Top As String 'フォーム座標
Public Form1_Left As String 'フォーム座標
Public Form1_Height As String 'フォーム座標
Public Form1_Width As String 'フォーム座標
  Private f5 As New Form5
  Private hdb(16) As String
  Private hdb_dat(17) As String
  Private c, cc, sc, sss, ss As Integer
  Private cmmd_flag, send_str_Len As Integer
  ''' <summary>
  ''' Request structure reused for commands 115 and 119; its cbData stays 0, so only dwData selects
  ''' the command.
  ''' </summary>
  Public cds As COPYDATASTRUCT
  <VBFixedString(256)> Public cbuff As String
  ''' <summary>
  ''' Zero until the first WM_COPYDATA reply. WndProc then seeds both the current and the previous
  ''' record number from that reply and increments this counter, so the first reply never looks like
  ''' a new QSO.
  ''' </summary>
  Private get_last_namber As Integer
  ''' <summary>
  ''' Hamlog is located by its window class "TThwin"; a zero handle means it is not running.
  ''' </summary>
  Private Declare Auto Function FindWindow Lib "user32.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpClassName As String, <MarshalAs(UnmanagedType.LPTStr)> ByVal lpWindowName As String) As IntPtr
  ''' <summary>
  ''' Declared without Auto, so the String in COPYDATASTRUCT is marshalled as ANSI. The structure
  ''' exists in unmanaged memory only for the duration of the call, so the receiver must read it
  ''' before returning.
  ''' </summary>
  Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr
  ''' <summary>
  ''' Setting a checkbox's Checked here raises its CheckedChanged handler, which writes the ini
  ''' again whenever the value actually changes.
  ''' </summary>
  Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Label3.Text = ""
      Label4.Text = ""
      Label5.Text = ""
      Label6.Text = ""
      Label7.Text = ""
      Label8.Text = ""
      Label9.Text = ""
      Label11.Text = ""
      Label12.Text = ""
      Label13.Text = ""
      Label14.Text = ""
      ' Resetting this counter makes the next reply re-seed the previous record number.
      get_last_namber = 0
      send_num = 0
      Timer1.Enabled = False
      '表示系の初期設定
      IO.Directory.CreateDirectory(strPath & "results\")
      ' 編集系の初期設定
      Me.Text = " thw2LogBook_s  ver : " & ver & "   [ リアルタイム転送 ]     Form1" + Space(10) + "@EVVOTEC"
      'ini ファイル存在チェック
      If System.IO.File.Exists(strPath & "thw2LogBook_s.ini") = True Then ''ini ファイル存在チェック
          ini.ini_read() ' ini ファイル読み込み
          ' An empty stored number leaves both the current and the previous value at 0.
          If Not thw_last_number_str = "" Then
              thw_last_number_mae_str = thw_last_number_str
              thw_last_number_mae_val = Val(thw_last_number_str)
              thw_last_number_val = Val(thw_last_number_str)
          Else
              thw_last_number_mae_str = ""
              thw_last_number_str = ""
              thw_last_number_mae_val = 0
              thw_last_number_val = 0
          End If
          ' Val stops at the second dot, so "1.16.0" reads as 1.16. For example, ver 1.16 against
          ' a stored get_ver of 1.15 gives 116 > 115, and the three saved window-position files
          ' are deleted. FileInfo.Delete does not throw when a file is absent.
          If Val(ver) * 100 > Val(get_ver) * 100 Then
              Dim fileName As String = strPath & "thw2LogBook_s_Form1_posi.ini"
              ' FileInfoオブジェクトを作成する
              Dim fi As New System.IO.FileInfo(fileName)
              ' FileInfoオブジェクトを使用してファイルを削除する
              fi.Delete()

              fileName = strPath & "thw2LogBook_s_Form2_posi.ini"
              ' FileInfoオブジェクトを作成する
              Dim fi2 As New System.IO.FileInfo(fileName)
              ' FileInfoオブジェクトを使用してファイルを削除する
              fi2.Delete()

              fileName = strPath & "thw2LogBook_s_Form5_posi.ini"
              ' FileInfoオブジェクトを作成する
              Dim fi5 As New System.IO.FileInfo(fileName)
              ' FileInfoオブジェクトを使用してファイルを削除する
              fi5.Delete()

          End If

          ' This enable state is overwritten further down, where every checkbox is disabled and
          ' then re-enabled from the stored credentials.
          If System.IO.File.Exists(send2LoTW.tqslPath) = True Then
              CheckBox6.Enabled = True
          Else
              CheckBox6.Enabled = False
          End If
      End If
      '位置データー存在チェック
      If System.IO.File.Exists(strPath & "thw2LogBook_s_Form1_posi.ini") = True Then '位置データー存在チェック
          ' The bounds are read as text and applied through Val, so any key missing from the file
          ' leaves its current value in place.
          load_posi_Form1() ' フォームの座標、大きさを読み込む
          Me.Top = Val(Form1_Top)
          Me.Left = Val(Form1_Left)
          Me.Height = Val(Form1_Height)
          Me.Width = Val(Form1_Width)
      End If
      ' The ini is read a second time here. When it does not exist, the modal Form2 is shown
      ' instead, so a first run goes straight to configuration.
      If System.IO.File.Exists(strPath & "thw2LogBook_s.ini") = True Then ''ini ファイル存在チェック
          ini.ini_read() ' ini ファイル読み込み
          '自動転送フラグの読み込みと設定
          If auto_sent_to_eqsl = "Yes" Then
              CheckBox1.Checked = True
              CheckBox1.ForeColor = Color.Blue
          Else
              CheckBox1.Checked = False
              auto_sent_to_eqsl = "No"
              CheckBox1.ForeColor = Color.Black
          End If
          If auto_sent_to_HRDLOGnet = "Yes" Then
              CheckBox2.Checked = True
              CheckBox2.ForeColor = Color.Blue
          Else
              CheckBox2.Checked = False
              auto_sent_to_HRDLOGnet = "No"
              CheckBox2.ForeColor = Color.Black
          End If
          If auto_sent_to_ClubLog = "Yes" Then
              CheckBox3.Checked = True
              CheckBox3.ForeColor = Color.Blue
          Else
              CheckBox3.Checked = False
              auto_sent_to_ClubLog = "No"
              CheckBox3.ForeColor = Color.Black
          End If
          If auto_sent_to_QRZcomLogbook = "Yes" Then
              CheckBox5.Checked = True
              CheckBox5.ForeColor = Color.MediumOrchid
          Else
              auto_sent_to_QRZcomLogbook = "No"
              CheckBox5.ForeColor = Color.Black
          End If
          If auto_sent_to_LoTW = "Yes" Then
              CheckBox6.Checked = True
              CheckBox6.ForeColor = Color.Blue
          Else
              auto_sent_to_LoTW = "No"
              CheckBox6.ForeColor = Color.Black
          End If
          ' Each .adi file is created only when missing and then receives a three-line header: the
          ' ADIF version, the program version and a blank line. Existing files are not touched.
          ' The pairs share fileNo2 and fileNo20, which works because each file is closed before
          ' the next one opens.
          If System.IO.File.Exists(strPath & "not_send_to_eQSLcc.adi") = True Then
          Else
              FileOpen(fileNo2, strPath & "not_send_to_eQSLcc.adi", OpenMode.Append)
              PrintLine(fileNo2, "<ADIF_VER:1>3")
              PrintLine(fileNo2, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo2, "")
              FileClose(fileNo2)
          End If
          'eQSL.cc の登録用ファイル作成
          If System.IO.File.Exists(strPath & "send_to_eQSLcc.adi") = True Then
          Else
              FileOpen(fileNo20, strPath & "send_to_eQSLcc.adi", OpenMode.Append)
              PrintLine(fileNo20, "<ADIF_VER:1>3")
              PrintLine(fileNo20, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo20, "")
              FileClose(fileNo20)
          End If
          'HRDLOGnet の登録用ファイル作成
          If System.IO.File.Exists(strPath & "not_send_to_HRDLOGne.adi") = True Then
          Else
              FileOpen(fileNo2, strPath & "not_send_to_HRDLOGne.adi", OpenMode.Append)
              PrintLine(fileNo2, "<ADIF_VER:1>3")
              PrintLine(fileNo2, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo2, "")
              FileClose(fileNo2)
          End If
          'HRDLOGnet の登録用ファイル作成
          If System.IO.File.Exists(strPath & "send_to_HRDLOGnet.adi") = True Then
          Else
              FileOpen(fileNo20, strPath & "send_to_HRDLOGnet.adi", OpenMode.Append)
              PrintLine(fileNo20, "<ADIF_VER:1>3")
              PrintLine(fileNo20, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo20, "")
              FileClose(fileNo20)
          End If
          'ClubLog の登録用ファイル作成
          If System.IO.File.Exists(strPath & "not_send_to_ClubLog.adi") = True Then
          Else
              FileOpen(fileNo2, strPath & "not_send_to_ClubLog.adi", OpenMode.Append)
              PrintLine(fileNo2, "<ADIF_VER:1>3")
              PrintLine(fileNo2, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo2, "")
              FileClose(fileNo2)
          End If
          'ClubLog の登録用ファイル作成
          If System.IO.File.Exists(strPath & "send_to_ClubLog.adi") = True Then
          Else
              FileOpen(fileNo20, strPath & "send_to_ClubLog.adi", OpenMode.Append)
              PrintLine(fileNo20, "<ADIF_VER:1>3")
              PrintLine(fileNo20, "ADIF Export from thw2LogBook_s.exe   Version " & ver)
              PrintLine(fileNo20, "")
              FileClose(fileNo20)
          End If
          CheckBox6.Text = "L"
          ' Right-aligns the record count in six characters. For example, recno_new 42 gives "
          ' 42", which is cut to "    42" before the 件 suffix is added.
          Label3.Text = Microsoft.VisualBasic.Right("     " & recno_new.ToString, 6) & " 件"
          Label3.ForeColor = Color.Blue
          Label3.Refresh()
          recno_old = recno_new
          end_rec = recno_old.ToString
          ini.ini_write() ' ini ファイル書き込み
      Else
          '\thw2logbook_s.ini が存在しない場合
          Timer1.Enabled = False
          Dim z As Form2 = New Form2 'Form2.vbをメモリに展開
          z.ShowDialog(Me) '自分をオーナーにしてForm2.vbの表示
          z.Dispose()      'メモリに展開したForm2.vbを解放
      End If
      ' Every checkbox starts disabled and is enabled only when both of its credential fields are
      ' non-blank after Trim, or, for LoTW, when tqslPath is non-blank. A checkbox can therefore
      ' stay checked while disabled.
      CheckBox3.Enabled = False
      CheckBox1.Enabled = False
      CheckBox2.Enabled = False
      CheckBox5.Enabled = False
      CheckBox6.Enabled = False
      If Trim(Clublog_callsign) <> "" Then
          If Trim(Clublog_password) <> "" Then
              CheckBox3.Enabled = True
          End If
      End If
      If Trim(login_id) <> "" Then
          If Trim(login_password) <> "" Then
              CheckBox1.Enabled = True
          End If
      End If
      If Trim(HRDLOGnet_user) <> "" Then
          If Trim(HRDLOGnet_UploadCode) <> "" Then
              CheckBox2.Enabled = True
          End If
      End If
      If Trim(QRZcomLogbook_callsign) <> "" Then
          If Trim(QRZcomLogbook_API_key) <> "" Then
              CheckBox5.Enabled = True
          End If
      End If
      If Trim(tqslPath) <> "" Then
          CheckBox6.Enabled = True
      End If
      IO.Directory.CreateDirectory(strPath & "tmp\")
      ' Arms FormClosing so that it saves the window position once.
      disp_Form1_flag = 1
      disp_Form5_flag = 0
      Timer1.Enabled = False
  End Sub
  ''' <summary>
  ''' Runs on every activation, including the return from the modal config dialog, so each
  ''' activation re-checks Hamlog and restarts polling.
  ''' </summary>
  Private Sub Form1_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
      ' アクティブになった時
      Timer1.Enabled = False

      ' The red prompt appears only when all five destinations are blank.
      If login_id = "" And HRDLOGnet_user = "" And Clublog_callsign = "" And QRZcomLogbook_callsign = "" And tqslPath = "" Then
          Label14.Text = "[ 設定 ] にて転送先の設定をして下さい。"
          Label14.ForeColor = Color.Red
          Label14.Refresh()
      End If
      ' Hamlogを探し、無ければ終了する
      Hwnd1 = FindWindow("TThwin", Nothing)
      ' Without Hamlog the program shows the message and exits.
      If Hwnd1 = 0 Then
          sakini_hamlog_kidou_flag = 0
          Label3.Text = "Hamlog は起動していない"
          Label3.ForeColor = Color.Red
          Label3.Refresh()
          tmp1 = "ハムログが起動していません、ハムログを先に起動して下さい。" & vbCrLf
          tmp2 = "ｔｈｗ２Logbook.exe を終了します。" & vbCrLf
          tmp3 = "先にハムログを起動して下さい。"
          tmp = tmp1 + tmp2 + tmp3
          MsgBox(tmp)
          Application.Exit()
      Else
          sakini_hamlog_kidou_flag = 1
          Label3.Text = "Hamlog は起動している"
          Label3.ForeColor = Color.Red
          Label3.Refresh()
          '最新レコードのデーターが必要な時
          Hamlog.cmmd = 119
          cds.dwData = Hamlog.cmmd
          cbuff = Nothing
          cds.cbData = 0
          Hamlog.Hwnd2 = SendMessage(Hamlog.Hwnd1, &H4A, Me.Handle, cds)
          '  Timer1を使ってハムログから継続取得する。
          Timer1.Interval = 1000
          Timer1.Enabled = True

      End If

  End Sub
  ''' <summary>
  ''' Clears disp_Form1_flag before Application.Exit, so the FormClosing raised by the exit returns
  ''' at once instead of saving the position a second time.
  ''' </summary>
  Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click

      disp_Form1_flag = 0
      Form1_Top = Me.Top
      Form1_Left = Me.Left
      Form1_Height = Me.Height
      Form1_Width = Me.Width
      save_posi_Form1()
      Timer1.Enabled = False
      Application.Exit()
  End Sub
  ''' <summary>
  ''' Input reads comma- or newline-delimited fields, so each "key=value" line arrives as one field.
  ''' InStr matches the key anywhere in that field and Replace strips it; for example,
  ''' "Form1_Top=120" yields "120".
  ''' </summary>
  Private Sub load_posi_Form1() ' フォームの座標、大きさを読み込む
      If error_log_flag = 1 Then
          PrintLine(fileNo40, "  Private Sub load_posi_Form1()")
      End If
      fileName5 = strPath & "thw2LogBook_s_Form1_posi.ini"
      FileOpen(fileNo5, fileName5, OpenMode.Input) 'ini ファイル読み込み
      While Not EOF(fileNo5)
          Input(fileNo5, tmp) ' 1行読込み
          If InStr(tmp, "Form1_Top=") > 0 Then     'フォームのTOP座標の読込み処理
              Form1_Top = Replace(tmp, "Form1_Top=", "")
          End If
          If InStr(tmp, "Form1_Left=") > 0 Then     'フォームのLEFT座標の読込み処理
              Form1_Left = Replace(tmp, "Form1_Left=", "")
          End If
          If InStr(tmp, "Form1_Height=") > 0 Then     'フォームの高さの読込み処理
              Form1_Height = Replace(tmp, "Form1_Height=", "")
          End If
          If InStr(tmp, "Form1_Width=") > 0 Then     'フォームの幅の読込み処理
              Form1_Width = Replace(tmp, "Form1_Width=", "")
          End If
      End While
      FileClose(fileNo5)
  End Sub
  ''' <summary>
  ''' Re-reads the bounds from the form itself, so the values callers assigned just before are
  ''' replaced by the same numbers as text. Output mode truncates the file before the four key=value
  ''' lines are written.
  ''' </summary>
  Private Sub save_posi_Form1()
      If error_log_flag = 1 Then
      End If
      Form1_Top = Me.Top.ToString
      Form1_Left = Me.Left.ToString
      Form1_Height = Me.Height.ToString
      Form1_Width = Me.Width.ToString
      fileName5 = strPath & "thw2LogBook_s_Form1_posi.ini"
      FileOpen(fileNo5, fileName5, OpenMode.Output)
      PrintLine(fileNo5, "Form1_Top=" & Form1_Top)
      PrintLine(fileNo5, "Form1_Left=" & Form1_Left)
      PrintLine(fileNo5, "Form1_Height=" & Form1_Height)
      PrintLine(fileNo5, "Form1_Width=" & Form1_Width)
      FileClose(fileNo5)
  End Sub

  ''' <summary>
  ''' Returns at once when disp_Form1_flag is 0, which the Exit menu sets before calling
  ''' Application.Exit.
  ''' </summary>
  Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
      If disp_Form1_flag = 0 Then Exit Sub
      disp_Form1_flag = 0
      Form1_Top = Me.Top
      Form1_Left = Me.Left
      Form1_Height = Me.Height
      Form1_Width = Me.Width
      save_posi_Form1()
      Timer1.Enabled = False
      Application.Exit()
  End Sub

  ''' <summary>
  ''' Stops polling while the modal Form2 is open; Activated restarts it when this form becomes
  ''' active again.
  ''' </summary>
  Private Sub ConfigToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigToolStripMenuItem.Click
      Timer1.Enabled = False
      Dim z As Form2 = New Form2 'Form2.vbをメモリに展開
      z.ShowDialog(Me) '自分をオーナーにしてForm2.vbの表示
      z.Dispose()      'メモリに展開したForm2.vbを解放
  End Sub

  ''' <summary>
  ''' Each checkbox handler mirrors Checked into its "Yes"/"No" flag and writes the ini immediately,
  ''' so the choice persists.
  ''' </summary>
  Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
      If CheckBox1.Checked Then
          auto_sent_to_eqsl = "Yes"
          CheckBox1.ForeColor = Color.Blue
      Else
          auto_sent_to_eqsl = "No"
          CheckBox1.ForeColor = Color.Black
      End If
      ini.ini_write() ' ini ファイル書き込み
  End Sub
  Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
      If CheckBox2.Checked Then
          auto_sent_to_HRDLOGnet = "Yes"
          CheckBox2.ForeColor = Color.Blue
      Else
          auto_sent_to_HRDLOGnet = "No"
          CheckBox2.ForeColor = Color.Black
      End If
      ini.ini_write() ' ini ファイル書き込み
  End Sub
  Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
      If CheckBox3.Checked Then
          auto_sent_to_ClubLog = "Yes"
          CheckBox3.ForeColor = Color.Blue
      Else
          auto_sent_to_ClubLog = "No"
          CheckBox3.ForeColor = Color.Black
      End If
      ini.ini_write() ' ini ファイル書き込み
  End Sub
  Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
      If CheckBox5.Checked Then
          auto_sent_to_QRZcomLogbook = "Yes"
          CheckBox5.ForeColor = Color.Blue
      Else
          auto_sent_to_QRZcomLogbook = "No"
          CheckBox5.ForeColor = Color.Black
      End If
      ini.ini_write() ' ini ファイル書き込み
  End Sub
  Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
      If CheckBox6.Checked Then
          auto_sent_to_LoTW = "Yes"
          CheckBox6.ForeColor = Color.Blue
      Else
          auto_sent_to_LoTW = "No"
          CheckBox6.ForeColor = Color.Black
      End If
      ini.ini_write() ' ini ファイル書き込み
  End Sub
  Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
      ' Only entries 0 to 26 of the 41-element array are filled, and the loop joins them with
      ' CRLF.
      Dim helpMsg(40) As String
      helpMsg(0) = "　　　　説　明"
      helpMsg(1) = ""
      helpMsg(2) = "Hamlog にて [ Save ] ボタンをクリックしたＱＳＯデータ 又は"
      helpMsg(3) = "他のアプリにて Hamlog に転送した最終レコードが対象です。。"
      helpMsg(4) = "他のアプリと併用する時には eQSL.cc , Hamlog への二重登録に注意して下さい。"
      helpMsg(5) = ""
      helpMsg(6) = "JTDX を使う時には eQSL.cc , Hamlog への自動転送にはレ点を付けないで下さい。"
      helpMsg(7) = "拙作 digi2thw を使う時には eQSL.cc への自動転送にはレ点を付けないで下さい。"
      helpMsg(8) = "拙作 JTDX-EVVOTEC-thw 版を使う時には eQSL.cc への自動転送"
      helpMsg(9) = "及び、 Hamlog への自動転送にはレ点を付けないで下さい。"
      helpMsg(10) = ""
      helpMsg(11) = "[ 設定 ] ウインドウに必要事項を入力して [ 保存 ] ボタンをクリックして下さい。"
      helpMsg(12) = ""
      helpMsg(13) = "[ eQSL.cc へ自動転送する ] をクリックしてレ点が付けてあれば"
      helpMsg(14) = "eQSL.cc へＱＳＯデータを自動転送します。"
      helpMsg(15) = ""
      helpMsg(16) = "[ HRDLOG へ自動転送する ] をクリックしてレ点が付けてあれば"
      helpMsg(17) = "HRDLOGnet へＱＳＯデータを自動転送します。"
      helpMsg(18) = ""
      helpMsg(19) = "[ ClubLog へ自動転送する ] をクリックしてレ点が付けてあれば"
      helpMsg(20) = "CLubLog へＱＳＯデータを自動転送します。"
      helpMsg(21) = ""
      helpMsg(22) = "[ QRZ.com へ自動転送する ] をクリックしてレ点が付けてあれば"
      helpMsg(23) = "QRZ.com LogBook へＱＳＯデータを自動転送します。"
      helpMsg(24) = ""
      helpMsg(25) = "[ LoTW へ自動転送する ] をクリックしてレ点が付けてあれば"
      helpMsg(26) = "LoTW へＱＳＯデータを自動転送します。"

      buf = ""
      For A As Integer = 0 To 26
          buf = buf & helpMsg(A) & vbCrLf
      Next
      MessageBox.Show(buf)
  End Sub
  ''' <summary>
  ''' Shows Form5 without blocking and hides this form. Timer1 is not stopped, so Hamlog polling
  ''' continues while this form is hidden.
  ''' </summary>
  Private Sub AnyTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnyTimeToolStripMenuItem.Click
      Dim z As Form5 = New Form5 'Form5.vbをメモリに展開
      z.Show(Me) '自分をオーナーにしてForm5.vbの表示
      Me.Hide()
  End Sub
  ''' <summary>
  ''' Each tick exits the application when Hamlog's window is gone. Otherwise it clears the
  ''' per-service status strings and sends two requests back to back.
  ''' </summary>
  Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
      'Timerでフォーカス奪い取りバグを回避
      Hwnd1 = FindWindow("TThwin", Nothing)
      If Hwnd1 = 0 Then
          Timer1.Enabled = False
          Application.Exit()
      Else
          Label7.Text = "Hamlog が起動している。"
          Label7.ForeColor = Color.Green
          Clublog_Label9_Text_str = ""
          Clublog_Label14_Text_str = ""
          eQSLcc_Label14_Text_str = ""
          eQSLcc_Label13_Text_str = ""
          HRDLOGnet_Label8_Text_str = ""
          HRDLOGnet_Label14_Text_str = ""
          QRZcom_Label5_Text_str = ""
          QRZcom_Label14_Text_str = ""
          LoTW_Label6_Text_str = ""
          LoTW_Label14_Text_str = ""
          ' cmmd_flag and Hamlog.cmmd are set before each SendMessage because a reply handled in
          ' WndProc during that call reads them to choose how to parse the data.
          cmmd_flag = 115
          Hamlog.cmmd = 115 'セットされていたレコードのデーターを寄越せ。
          cds.dwData = Hamlog.cmmd
          cbuff = Nothing
          cds.cbData = 0
          Hamlog.Hwnd2 = SendMessage(Hamlog.Hwnd1, &H4A, Me.Handle, cds)
          '最新レコードのデーターが必要な時
          cmmd_flag = 119
          Hamlog.cmmd = 119
          cds.dwData = Hamlog.cmmd
          cbuff = Nothing
          cds.cbData = 0
          Hamlog.Hwnd2 = SendMessage(Hamlog.Hwnd1, &H4A, Me.Handle, cds)
          Timer1.Enabled = True
      End If
  End Sub
  ''' <summary>
  ''' Only WM_COPYDATA (&amp;H4A) is handled here, and it is not forwarded; every other message goes
  ''' to the base WndProc.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
      Dim thwCds As COPYDATASTRUCT
      Dim c As Integer
      If m.Msg = &H4A Then 'WM_COPYDATA
          ' The reply text is split on CR. Field 0 is the record number, and fields 1 to 14 are
          ' the call, date, time, both RSTs, frequency, mode, code, GL, QSL, name, QTH and two
          ' remarks, each of which may carry an LF that is removed.
          thwCds = Marshal.PtrToStructure(m.LParam, GetType(COPYDATASTRUCT))
          Hamlog.tmp_thw = thwCds.lpData
          Dim data_ar As String() = Hamlog.tmp_thw.Split(vbCr)
          thw_last_QSO_str = Hamlog.tmp_thw 'データーをQRZ.com LogBook へ渡す為 Global にエクスポート
          ' A 115 reply must have at least 15 fields, because indices 1 to 14 are read.
          If cmmd_flag = 115 Then ' ver 1.11.0 用featuredコードの実装
              For A As Integer = 1 To 14
                  data_ar(A) = Replace(data_ar(A), vbLf, "")
              Next
              Hamlog.call_c = data_ar(1)     'Call
              Hamlog.date_c = data_ar(2)    'QSO Date(UTC)
              Hamlog.time_c = data_ar(3)  'UTC Time
              Hamlog.qsl_c = data_ar(10)     'QSL
          End If
          ' ver 1.15.0 で追加
          If qsl_sent_mark_flag = "Y" And cmmd_flag = 115 Then
              If Trim(Hamlog.call_c) <> "" Then
                  If Trim(Hamlog.date_c) <> "/ /" Then
                      If Trim(Hamlog.time_c) <> ":" Then
                          Hamlog.qsl_c = Microsoft.VisualBasic.Left(Hamlog.qsl_c & "   ", 3)
                          qsl_q = Microsoft.VisualBasic.Left(Hamlog.qsl_c, 1)
                          If qsl_sent_mark_flag <> "Y" Then
                              qsl_sent_mark = " "
                          Else

                          End If
                          Hamlog.qsl_c = qsl_q & qsl_sent_mark
                          ' Sends command 10 with the new QSL text as payload; cbData counts its
                          ' characters plus one for the terminating null. Setting Hamlog.cmmd to
                          ' 10 also makes the 119 branch below skip this reply.
                          cmmd_flag = 10
                          Hamlog.cmmd = 10
                          thwCds.dwData = Hamlog.cmmd
                          cbuff = Hamlog.qsl_c
                          send_str_Len = Len(Hamlog.qsl_c)
                          thwCds.cbData = send_str_Len + 1
                          thwCds.lpData = cbuff
                          Hamlog.Hwnd2 = SendMessage(Hamlog.Hwnd1, &H4A, Me.Handle, thwCds)
                      End If
                  End If
              End If
          End If
          c = data_ar.GetUpperBound(0)
          data_ar(0) = Replace(data_ar(0), vbLf, "")
          ' For example, a first reply of "120" sets both current and previous to 120. After that
          ' only the current value moves, so a reply of 121 gives previous 120 < current 121.
          If get_last_namber = 0 Then '変数の正常化【初期化しない事】
              Hamlog.thw_last_number_str = data_ar(0)
              Hamlog.thw_last_number_val = Val(data_ar(0))
              Hamlog.thw_last_number_mae_str = data_ar(0)
              Hamlog.thw_last_number_mae_val = Val(data_ar(0))
              get_last_namber = get_last_namber + 1
          Else
              Hamlog.thw_last_number_str = data_ar(0)
              Hamlog.thw_last_number_val = Val(data_ar(0))
          End If

          ' Shows the number from every reply, whether it answers 115 or 119.
          Label3.Text = Hamlog.thw_last_number_val
          Label3.ForeColor = Color.Green
          Label3.Refresh()
          ' Fields are parsed only for a 119 reply with more than four fields.
          If Hamlog.cmmd = 119 Then
              If c > 3 Then
                  Dim s As String
                  For A As Integer = 1 To 14
                      data_ar(A) = Replace(data_ar(A), vbLf, "")
                  Next
                  Hamlog.call_c = data_ar(1)     'Call
                  Hamlog.date_c = data_ar(2)    'QSO Date(UTC)
                  Hamlog.time_c = data_ar(3)  'UTC Time
                  ymd_c = data_ar(2)
                  hhmm_c = data_ar(3)
                  Hamlog.his_c = data_ar(4)     'RST(s)
                  Hamlog.my_c = data_ar(5)       'RST(r)
                  Hamlog.freq_c = data_ar(6)    'Freq
                  Hamlog.mode_c = data_ar(7)    'MODE
                  Hamlog.code_c = data_ar(8)    'response code
                  Hamlog.gl_c = data_ar(9)      'GL
                  Hamlog.qsl_c = data_ar(10)     'QSL
                  Hamlog.name_c = data_ar(11)    'name
                  Hamlog.qth_c = data_ar(12)    'qth
                  Hamlog.rmks1_c = data_ar(13) 'Remarks1(Country)
                  Hamlog.rmks2_c = data_ar(14) 'Remarks2(add info)
                  ' Label4 shows fields 1 to 7 joined with commas: call, date, time, both RSTs,
                  ' frequency and mode.
                  s = ""
                  For u As Integer = 1 To 6
                      s = s & data_ar(u) & ","
                  Next
                  s = s & data_ar(7)
                  Label4.Text = s
                  Label4.Refresh()
                  ' A rise in the record number marks a newly saved QSO. Timer1 is stopped so that
                  ' no tick queries Hamlog while send_to_LogBook_sub runs. Afterwards the current
                  ' number becomes the previous one and is written to the ini, so the same record
                  ' is not sent again on later ticks.
                  If Hamlog.thw_last_number_mae_val < Hamlog.thw_last_number_val Then
                      'Timerの一時止め
                      Timer1.Enabled = False
                      Label9.Text = ""
                      Label9.Refresh()
                      Label13.Text = ""
                      Label13.Refresh()

                      Label8.Text = ""
                      Label8.Refresh()

                      Label5.Text = ""
                      Label5.Refresh()

                      Label6.Text = ""
                      Label6.Refresh()
                      Hamlog.send_to_LogBook_sub()
                      thw_last_number_mae_val = thw_last_number_val
                      thw_last_number_mae_str = thw_last_number_str
                      ini.ini_write() ' ini write Last Received No Only
                      Timer1.Enabled = True
                  End If
              End If
          End If
      Else
          MyBase.WndProc(m)
      End If

  End Sub
  Private Sub Test1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Test1ToolStripMenuItem.Click
      Label7.Text = "終了"
  End Sub

  ''' <summary>
  ''' Matches the Win32 COPYDATASTRUCT layout: dwData carries the command number, cbData the payload
  ''' length, and lpData the payload string, marshalled as a pointer.
  ''' </summary>
  Public Structure COPYDATASTRUCT
      Public dwData As IntPtr
      Public cbData As Integer
      Public lpData As String
  End Structure

End Class
