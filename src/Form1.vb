' Implements a serial terminal form: the user picks a port and line settings, which are saved to
' and restored from an INI file as combo-box indexes, then opens, stops or closes the SerialPort.
' Outgoing text is parsed into bytes with a bracket syntax and written. Incoming bytes arrive on
' the port's DataReceived thread, are turned into display text and handed to the UI thread through
' BeginInvoke. The command buttons build fixed-layout frames with a CRC, detach DataReceived while
' they write and then read a 7-byte reply, and log both to txtLog. The Enabled state of the
' buttons tracks whether the port is open, and FormClosing reads it to refuse a close.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Partial Class Form1

    'シリアル通信関連
    Private prvIntPortNum As Integer                        'ポート番号

    Private prvStrPortName As String                        'ポート名変更検出用

    Private strBuf As String                                '受信データ

    Public Delegate Sub DataDelegate(ByVal Message_Str As String)          '通信データ受信デリゲート
    Public Delegate Sub myDelegate()

    ''' <summary>
    ''' Each IDX_ value is a SelectedIndex and must match the order in which Form1_Load adds the
    ''' items to the matching combo box.
    ''' </summary>
    Public Const IDX_PARITY_NONE As Integer = 0             'パリティビットインデックス　未設定
    Public Const IDX_PARITY_EVEN As Integer = 1             'パリティビットインデックス　偶数パリティ
    Public Const IDX_PARITY_ODD As Integer = 2              'パリティビットインデックス　奇数パリティ

    Public Const IDX_STOPBIT_10 As Integer = 0              '停止ビットインデックス　1ビット
    Public Const IDX_STOPBIT_15 As Integer = 1              '停止ビットインデックス　1.5ビット
    Public Const IDX_STOPBIT_20 As Integer = 2              '停止ビットインデックス　2ビット

    Public Const IDX_HANDSHAKE_NONE As Integer = 0          'フロー制御インデックス　なし
    Public Const IDX_HANDSHAKE_RTSCTS As Integer = 1        'フロー制御インデックス　RTS/CTS
    Public Const IDX_HANDSHAKE_XONXOFF As Integer = 2       'フロー制御インデックス　XON/XOFF

    Public Const IDX_RTS_DISABLE As Integer = 0             'RTSインデックス　無効（Disable)
    Public Const IDX_RTS_ENABLE As Integer = 1              'RTSインデックス　有効(Enable)

    ''' <summary>
    ''' Fills every combo box and restores its selection from the INI file; the selection ends in
    ''' close mode so the settings can be edited before Start.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        prvIntPortNum = 0
        prvStrPortName = ""

        cmbPortNum.Items.Clear()                                                                        'ポート選択コンボボックス
        ' The saved port name is only applied after the list is rebuilt; when nothing is saved,
        ' the first detected port is chosen, and with no ports the box stays empty.
        SetPortList()

        'iniファイルから読み込む
        'ポート番号
        Dim ComPortNum As String = IniFileIO.GetINIValue(INI_KEY_PORTNUM, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "")
        If Not String.IsNullOrEmpty(ComPortNum) Then
            cmbPortNum.Text = ComPortNum
        Else
            If cmbPortNum.Items.Count > 0 Then
                cmbPortNum.SelectedIndex = 0
            End If
        End If

        cmbBaudRate.Items.Clear()                                                                       'ボーレートコンボボックス
        cmbBaudRate.Items.Add("460800")
        cmbBaudRate.Items.Add("256000")
        cmbBaudRate.Items.Add("128000")
        cmbBaudRate.Items.Add("115200")
        cmbBaudRate.Items.Add("57600")
        cmbBaudRate.Items.Add("38400")
        cmbBaudRate.Items.Add("19200")
        cmbBaudRate.Items.Add("9600")
        cmbBaudRate.Items.Add("4800")
        cmbBaudRate.Items.Add("2400")
        cmbBaudRate.Items.Add("1200")
        cmbBaudRate.Items.Add("600")
        cmbBaudRate.Items.Add("300")
        ' The INI stores an index into this list, not a rate, so the default "4" selects the fifth
        ' item, 57600; reordering or inserting items changes what every saved value means.
        cmbBaudRate.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_BAUD, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "4"))               '57600bpsデフォルト選択

        cmbDataBits.Items.Clear()                                                                       'データビットコンボボックス
        cmbDataBits.Items.Add("7")
        cmbDataBits.Items.Add("8")
        ' Default "1" selects index 1, which is "8"; the port's DataBits is later parsed from this
        ' item's text.
        cmbDataBits.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_DATABITS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "1"))           '8ビット固定デフォルト選択

        cmbParity.Items.Clear()                                                                         'パリティコンボボックス
        cmbParity.Items.Add("なし")
        cmbParity.Items.Add("Even")
        cmbParity.Items.Add("Odd")
        cmbParity.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_PARITY, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "0"))             'パリティなしデフォルト選択

        cmbStopBits.Items.Clear()                                                                       '停止ビットコンボボックス
        cmbStopBits.Items.Add("1")
        cmbStopBits.Items.Add("1.5")
        cmbStopBits.Items.Add("2")
        cmbStopBits.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_STOPBITS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "0"))          '1ビットデフォルト選択

        cmbHandshake.Items.Clear()                                                                      'フロー制御コンボボックス
        cmbHandshake.Items.Add("なし")
        cmbHandshake.Items.Add("RTS/CTS")
        cmbHandshake.Items.Add("XON/XOFF")
        cmbHandshake.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_HANDSHAKE, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "0"))        'フロー制御なしデフォルト選択

        cmbRts.Items.Clear()                                                                            'RTSコンボボックス
        cmbRts.Items.Add("無効")
        cmbRts.Items.Add("有効")
        cmbRts.SelectedIndex = Integer.Parse(IniFileIO.GetINIValue(INI_KEY_RTS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE, "0"))                   '無効デフォルト選択

        '画面操作モードのよる設定(ポートクローズモード)
        AllBtnComCloseMode()

    End Sub

    ''' <summary>
    ''' While the port is open, close mode has not run and BtnStart is disabled, so a user close is
    ''' cancelled until Stop or End returns the form to close mode.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If Not BtnStart.Enabled Then
                e.Cancel = True
            End If
        End If
    End Sub
    '設定されているシリアルポートをコンボボックスにセットする
    Private Sub SetPortList()
        ' Rebuilds the port list from WMI Plug and Play devices whose display name contains
        ' "(COM", keeping only the COM name.
        cmbPortNum.Items.Clear()

        '使用可能ポートのセット
        Dim wmiService As Object = GetObject("winmgmts:\\.\root\cimv2")
        Dim serialDevices As Object = wmiService.ExecQuery("Select * from Win32_PNPEntity Where (Name like '%(COM%)')")
        Dim serial_name As String
        For Each p As Object In serialDevices
            serial_name = p.Name                                                    ' シリアルポートの名前を取得
            ' For a device named "USB Serial Device (COM3)" the steps give "(COM3)", then "COM3)",
            ' then "COM3".
            serial_name = serial_name.Substring(serial_name.IndexOf("(COM"))       ' 見たいポートのみを抽出
            serial_name = serial_name.Replace("(", "")                             ' ↓余分な文字列を抹消
            serial_name = serial_name.Substring(0, serial_name.IndexOf(")"))       ' ↑
            cmbPortNum.Items.Add(serial_name)                                       ' 抽出した文字列をコンボボックスに追加

        Next
    End Sub

    ''' <summary>
    ''' Validates the port, saves all settings, copies them to sptComPort, then opens it; only a
    ''' successful open switches the buttons to open mode.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles BtnStart.Click
        'ポート番号が設定されていない場合はエラー
        If String.IsNullOrEmpty(cmbPortNum.Text) Then
            MessageBox.Show(lblPortNum.Text & "を設定してください", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Settings are written before the open is tried, so a failed open still saves them; combo
        ' settings are saved as indexes, while the port is saved as text.
        IniFileIO.SetINIValue(cmbPortNum.Text, INI_KEY_PORTNUM, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)                             'ポート番号をiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbBaudRate.SelectedIndex), INI_KEY_BAUD, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)           'ボーレートをiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbDataBits.SelectedIndex), INI_KEY_DATABITS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)       'データビットをiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbParity.SelectedIndex), INI_KEY_PARITY, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)           'パリティをiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbStopBits.SelectedIndex), INI_KEY_STOPBITS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)       'ストップビットをiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbHandshake.SelectedIndex), INI_KEY_HANDSHAKE, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)     'フロー制御をiniファイルに書き込み
        IniFileIO.SetINIValue(CStr(cmbRts.SelectedIndex), INI_KEY_RTS, INI_SECTION_COMSET, Application.StartupPath & "\" & APP_INIFILE)                 'RTSをiniファイルに書き込み
        'ポート名
        sptComPort.PortName = cmbPortNum.Text

        'シリアル通信パラメーターのセット
        'ボーレート
        sptComPort.BaudRate = Integer.Parse(cmbBaudRate.Text)

        'パリティ
        Select Case cmbParity.SelectedIndex
            Case IDX_PARITY_EVEN    '偶数パリティ
                sptComPort.Parity = Parity.Even
            Case IDX_PARITY_ODD     '奇数パリティ
                sptComPort.Parity = Parity.Odd
            Case Else               'パリティなし
                sptComPort.Parity = Parity.None
        End Select

        'データビット
        sptComPort.DataBits = Integer.Parse(cmbDataBits.Text)

        'ストップビット
        Select Case cmbStopBits.SelectedIndex
            Case IDX_STOPBIT_15 '1.5Bit
                sptComPort.StopBits = StopBits.OnePointFive
            Case IDX_STOPBIT_20 '2Bit
                sptComPort.StopBits = StopBits.Two
            Case Else           '1Bit
                sptComPort.StopBits = StopBits.One
        End Select

        'フロー制御
        Select Case cmbHandshake.SelectedIndex
            Case IDX_HANDSHAKE_RTSCTS
                sptComPort.Handshake = Handshake.RequestToSend
            Case IDX_HANDSHAKE_XONXOFF
                sptComPort.Handshake = Handshake.XOnXOff
            Case Else
                sptComPort.Handshake = Handshake.None
        End Select

        'RTS
        If cmbRts.SelectedIndex = IDX_RTS_DISABLE Then
            sptComPort.RtsEnable = False
        Else
            sptComPort.RtsEnable = True
        End If

        'シリアルポートをオープン
        Try
            ' Open throws when the port is busy or missing; the Catch shows the message and stays
            ' in close mode.
            sptComPort.Open()
            '通信バッファクリア　ごみがはいっていたり前回データが残っていることがあるので念のため破棄
            sptComPort.DiscardInBuffer()
            sptComPort.DiscardOutBuffer()

            'オープンに成功している場合のみポートオープン中用ボタン操作
            If sptComPort.IsOpen Then
                '画面操作モードのよる設定(ポートオープンモード)
                AllBtnComOpenMode()
            End If
        Catch ex As Exception
            'エラー時はポップアップ表示
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            '画面操作モードのよる設定(ポートクローズモード)
            AllBtnComCloseMode()
        End Try

    End Sub

    ''' <summary>
    ''' Close mode is applied even when Close throws, so the settings and Start become usable again.
    ''' </summary>
    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles BtnStop.Click
        Try
            'シリアルポートがオープンされている場合クローズする
            If sptComPort.IsOpen = True Then sptComPort.Close()
        Catch ex As Exception
            'エラー時はポップアップ表示
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        '画面操作モードのよる設定(ポートクローズモード)
        AllBtnComCloseMode()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        RecvText.Text = ""
    End Sub

    ''' <summary>
    ''' With the port open, close mode runs before Me.Close so BtnStart is enabled again and
    ''' FormClosing does not cancel this close.
    ''' </summary>
    Private Sub BtnEnd_Click(sender As Object, e As EventArgs) Handles BtnEnd.Click
        Try
            'シリアルポートがオープンされている場合クローズする
            If sptComPort.IsOpen = True Then
                sptComPort.Close()
                '画面操作モードのよる設定(ポートクローズモード)
                AllBtnComCloseMode()
            End If
        Catch ex As Exception
            'エラー時はポップアップ表示
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        '終了
        Me.Close()

    End Sub

    ''' <summary>
    ''' Turns SendText into bytes: &lt;n&gt; is a decimal byte, [hh] a hex byte, {n} flushes what is
    ''' collected and waits n times 10 ms, and any other character becomes its Shift_JIS bytes.
    ''' </summary>
    Private Sub BtnSend_Click(sender As Object, e As EventArgs) Handles BtnSend.Click
        '送信データを"<>"で分解する
        '送信データ　CRLFは置き換えて削除
        Dim strSndDataBase As String = SendText.Text.Replace(vbCrLf, "")
        ' With SendText empty or only CRLFs, nothing is sent; only CRLF pairs are removed, so a
        ' lone CR or LF stays and is encoded like any other character.
        If strSndDataBase <> "" Then
            Try
                Dim bytSndData As Byte() = Nothing
                Dim strFlg As String
                Dim intData As Integer
                Dim intCntAdd As Integer
                Dim cntChg As Integer = 0
                ' bytSndData is resized by one element per byte, so its Length always equals
                ' cntChg and Write can use Length as the count.
                For i As Integer = 0 To strSndDataBase.Length - 1
                    strFlg = strSndDataBase.Substring(i, 1)
                    If strFlg = "<" Then        '文字+10進数
                        ' intCntAdd is the offset of the closing mark after the opening one, i.e.
                        ' the digit count; with no closing mark it is -1, Substring throws, and
                        ' the Catch below reports the error.
                        intCntAdd = strSndDataBase.Substring(i + 1).IndexOf(">")
                        intData = System.Int32.Parse(strSndDataBase.Substring(i + 1, intCntAdd))

                        ReDim Preserve bytSndData(cntChg)
                        bytSndData(cntChg) = CByte(intData)
                        cntChg += 1
                        ' Moves i onto the closing mark so the loop's Next lands on the next
                        ' character; for "<13>" at i, intCntAdd is 2 and i ends on ">".
                        i = i + intCntAdd + 1
                    ElseIf strFlg = "[" Then    '文字+16進数
                        intCntAdd = strSndDataBase.Substring(i + 1).IndexOf("]")
                        intData = Convert.ToInt32(strSndDataBase.Substring(i + 1, intCntAdd), 16)

                        ReDim Preserve bytSndData(cntChg)
                        bytSndData(cntChg) = CByte(intData)
                        cntChg += 1
                        i = i + intCntAdd + 1
                    ElseIf strFlg = "{" Then    '数字の数×10ミリ秒ウエイト（ディレィ）
                        intCntAdd = strSndDataBase.Substring(i + 1).IndexOf("}")
                        intData = System.Int32.Parse(strSndDataBase.Substring(i + 1, intCntAdd))
                        'ここにWaitを入れる
                        If cntChg > 0 Then
                            ' Flushes the bytes collected so far before the wait, so "A{5}B"
                            ' writes 0x41, waits 50 ms, then writes 0x42.
                            sptComPort.Write(bytSndData, 0, bytSndData.Length)
                        End If
                        System.Threading.Thread.Sleep(intData * 10)

                        i = i + intCntAdd + 1
                        ' Resetting the count makes the next ReDim Preserve shrink the array to
                        ' the new chunk, so bytes already written are never sent twice.
                        cntChg = 0

                    Else                        '文字Shift-JIS
                        ' One character can yield two bytes here, which is why the inner loop
                        ' appends each byte separately.
                        Dim b As Byte() = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strFlg)
                        For j As Integer = 0 To b.Length - 1
                            ReDim Preserve bytSndData(cntChg)
                            bytSndData(cntChg) = b(j)

                            cntChg += 1
                        Next

                    End If
                Next

                '送信処理
                If cntChg > 0 Then
                    ' Writes whatever follows the last {n}, or the whole message when there was
                    ' none; when the message ended with {n}, cntChg is 0 and nothing is resent.
                    sptComPort.Write(bytSndData, 0, bytSndData.Length)
                End If

                'フォーカスをセットする
                RecvText.SelectionStart = RecvText.TextLength

            Catch ex As Exception
                ' Parse failures, values over 255 that CByte rejects, and write errors all land
                ' here; chunks flushed by an earlier {n} have already been sent.
                RecvText.Text = RecvText.Text + "Serial Port Write Error -- " + strSndDataBase

            End Try
        End If

    End Sub

    '画面操作モードのよる設定(ポートオープンモード)
    Private Sub AllBtnComOpenMode()
        ' Open mode: BtnStart and BtnEnd are disabled and all settings are locked, so the port
        ' must be stopped before it can be reconfigured or the form closed.
        BtnStop.Enabled = True
        BtnSend.Enabled = True
        BtnClear.Enabled = True

        BtnStart.Enabled = False
        BtnEnd.Enabled = False
        cmbPortNum.Enabled = False
        cmbBaudRate.Enabled = False
        cmbDataBits.Enabled = False
        cmbParity.Enabled = False
        cmbStopBits.Enabled = False
        cmbHandshake.Enabled = False
        cmbRts.Enabled = False

    End Sub

    '画面操作モードのよる設定(ポートクローズモード)
    Private Sub AllBtnComCloseMode()
        ' Close mode re-enables BtnStart, which FormClosing treats as permission to close.
        BtnStop.Enabled = False
        BtnSend.Enabled = False

        BtnStart.Enabled = True
        BtnClear.Enabled = True
        BtnEnd.Enabled = True
        cmbPortNum.Enabled = True
        cmbBaudRate.Enabled = True
        cmbDataBits.Enabled = True
        cmbParity.Enabled = True
        cmbStopBits.Enabled = True
        cmbHandshake.Enabled = True
        cmbRts.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on the serial port's thread, not the UI thread, so the text box is only touched through
    ''' BeginInvoke.
    ''' </summary>
    Private Sub sptComPort_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles sptComPort.DataReceived
        ' Holds indexes 0 to 10240, i.e. 10241 bytes, and grows when more bytes wait.
        Dim buf(10240) As Byte         '受信データ用バッファクリア
        ' The half-second wait lets a burst of incoming bytes gather so one pass reads and shows
        ' them together.
        System.Threading.Thread.Sleep(500)
        If Not sptComPort.IsOpen Then Exit Sub                  '待つ間に切断された

        'Textクリア
        strBuf = ""

        Dim i As Long = 0                                       'バッファーカウンタ
        Dim j As Long                                           '現在の受信数
        While (sptComPort.BytesToRead > 0)                      '受信データがなくなるまでループ　＝　受信バッファがなくなるまで

            j = sptComPort.BytesToRead
            ' Grows the buffer to exactly i + j bytes; with 12000 bytes waiting and i at 0, buf is
            ' resized to indexes 0 to 11999 before the read.
            If i + j > buf.Length Then ReDim Preserve buf(CType(i + j, Integer) - 1)
            ' Read may return fewer bytes than requested, so i advances by the returned count and
            ' the loop asks again until nothing waits.
            j = sptComPort.Read(buf, CType(i, Integer), CType(j, Integer))
            i = i + j

        End While

        Dim tmpBuf As String = ""                               'UI反映用バッファクリア
        'データ受信は受信バッファに入っている分だけ処理する
        Dim j1 As Integer
        Dim j2 As Integer
        ' Only the i bytes read are shown; CR and LF become a marker plus a line break, bytes 0 to
        ' 32 (space included), 127 to 160 and 224 to 255 become markers, and the rest become one
        ' character each.
        For j1 = 0 To i - 1
            j2 = buf(j1)

            ' The markers use the same <decimal> and [hex] forms that BtnSend parses, so 0x0D
            ' shows as "<13>" or "[0D]" and can be sent back unchanged.
            If j2 = 13 Or j2 = 10 Then                    'CRLF
                If RadioButton1.Checked Then
                    tmpBuf += "<" + j2.ToString() + ">" + vbCrLf
                Else
                    tmpBuf += "[" + j2.ToString("X2") + "]" + vbCrLf
                End If
            ElseIf (j2 >= 0 And j2 <= 32) Or (j2 >= 127 And j2 <= 160) Or (j2 >= 224 And j2 <= 255) Then    'その他、制御文字を出力
                If RadioButton1.Checked Then
                    tmpBuf += "<" + j2.ToString() + ">"
                Else
                    tmpBuf += "[" + j2.ToString("X2") + "]"
                End If
            Else
                ' Chr converts one byte at a time, so bytes 33 to 126 and 161 to 223 each become a
                ' single character.
                tmpBuf = tmpBuf + Chr(j2)
            End If
        Next

        ' Set_Text_ runs later on the UI thread with the finished string, so this thread never
        ' touches RecvText.
        Dim dlgt As New Action(Of String)(AddressOf Set_Text_)
        ' BeginInvoke does not wait for the UI thread, which may be closing the port and waiting for
        ' this one.
        BeginInvoke(dlgt, tmpBuf)

    End Sub

    ''' <summary>
    ''' Shows only the name of the serial error type, such as a framing or overrun error.
    ''' </summary>
    Private Sub sptComPort_ErrorReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles sptComPort.ErrorReceived
        MessageBox.Show(e.EventType.ToString())
    End Sub

    ''' <summary>
    ''' Appends received text, then moves the caret to the end and scrolls so the newest data stays
    ''' visible.
    ''' </summary>
    Private Sub Set_Text_(ByVal Message_Str As String)
        RecvText.AppendText(Message_Str)
        RecvText.SelectionStart = RecvText.TextLength
        RecvText.Focus()
        RecvText.ScrollToCaret()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form2.Show()
    End Sub

    ''' <summary>
    ''' Each click on the port box rebuilds its list, so ports attached after start-up appear.
    ''' </summary>
    Private Sub cmbPortNum_MouseClick(sender As Object, e As MouseEventArgs) Handles cmbPortNum.MouseClick
        SetPortList()
    End Sub

    ''' <summary>
    ''' Builds and sends a read frame for the hex address in txtAddress, then logs the frame and a
    ''' 7-byte reply.
    ''' </summary>
    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        If CheckConnection() Then
            Try
                '受信処理停止
                'DataReceived(Byte()) がシリアル ポート用のスレッドで呼び出されるため、受信処理停止
                RemoveHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived

                '　　設定データ：
                'ヘッド	|タイプ	|長さ		|   アドレス	|データ	|CRC
                '0x7e	0x01	0x07	0x----	    0x01	----	3byte

                'データ部作成、アドレスは16進のuint型、フォーマット
                Dim value = Convert.ToInt32(txtAddress.Text, 16)
                ' For address "1234" the value is 0x1234 and b is 07 01 12 34 01; the CRC covers
                ' only these five bytes, not the 7E 00 head.
                Dim b = New List(Of Byte) From
                    {&H7, &H1,
                    CByte((value >> &H8) And &HFF),
                    CByte(value And &HFF), &H1}
                'CRC作成
                Dim crcCode = CRC_CCITT(b.ToArray())
                'ヘッド作成
                Dim sendData = New List(Of Byte) From {&H7E, &H0}
                'データ部追加
                sendData.AddRange(b)
                'CRC追加（追加時は上位バイトと下位バイトを入れ替える）
                Dim crcByte = NetToHostOrder(crcCode)
                ' The full frame is 9 bytes: 7E 00, the five bytes of b, then the CRC high byte
                ' before the low byte.
                sendData.AddRange(crcByte)
                'データを送信
                sptComPort.Write(sendData.ToArray(), 0, sendData.Count)

                ' ログに送信データ表示
                AppendLog("送信: " + ToHex(sendData.ToArray()))

                'レスポンスであ受信、7から8バイトをここで受信
                Dim buf(6) As Byte
                ' The reply is awaited by a fixed delay on the UI thread, which does not respond
                ' for that half second.
                Thread.Sleep(500)
                ' Read returns as soon as any bytes are available and the count it returns is
                ' ignored, so bytes of the 7 that have not arrived stay 00 in the logged reply.
                sptComPort.Read(buf, 0, 7)

                ' ログに応答データ表示
                AppendLog("応答: " + ToHex(buf))

            Catch ex As Exception
                AppendLog("読み取りエラー: " & ex.Message)
            Finally
                '受信処理再開
                AddHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as btnRead_Click, with 08 as the third frame byte and the data byte from
    ''' txtWriteData in place of 01.
    ''' </summary>
    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        If CheckConnection() Then
            Try
                '受信処理停止
                'DataReceived(Byte()) がシリアル ポート用のスレッドで呼び出されるため、受信処理停止
                RemoveHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived

                '　　設定データ：
                'ヘッド	|タイプ	|長さ		|   アドレス	|データ	|CRC
                '0x7e	0x02	0x06	0x----	    ----	    ----	4byte

                'アドレスは16進のuint型、フォーマット
                Dim value = Convert.ToInt32(txtAddress.Text, 16)
                ' Both fields are hex; for address "0010" and data "FF", b is 08 01 00 10 FF. Data
                ' above FF makes CByte throw, which is logged as a write error.
                Dim value1 = Convert.ToInt32(txtWriteData.Text, 16)
                '書き込みデータ部分書き込み
                Dim b = New List(Of Byte) From
                    {&H8, &H1,
                    CByte((value >> &H8) And &HFF),
                    CByte(value And &HFF), CByte(value1)}
                'CRC作成
                Dim crcCode = CRC_CCITT(b.ToArray())
                'ヘッド作成
                Dim sendData = New List(Of Byte) From {&H7E, &H0}
                sendData.AddRange(b)
                'CRC追加（追加時は上位バイトと下位バイトを入れ替える）
                Dim crcByte = NetToHostOrder(crcCode)
                sendData.AddRange(crcByte)
                'データを送信
                sptComPort.Write(sendData.ToArray(), 0, sendData.Count)

                ' ログに送信データ表示
                AppendLog("送信: " + ToHex(sendData.ToArray()))

                'レスポンスであ受信、7から8バイトをここで受信
                Dim buf(6) As Byte
                Thread.Sleep(500)
                sptComPort.Read(buf, 0, 7)

                ' ログに応答データ表示
                AppendLog("応答: " + ToHex(buf))

            Catch ex As Exception
                AppendLog("書き込みエラー: " & ex.Message)
            Finally
                '受信処理再開
                AddHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Guards all four command buttons: logs a message and returns False when the port is missing
    ''' or not open.
    ''' </summary>
    Private Function CheckConnection() As Boolean
        If sptComPort Is Nothing OrElse Not sptComPort.IsOpen Then
            AppendLog("シリアルポートが接続されていません。")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Computes a 16-bit CRC bit by bit, most significant bit first, with polynomial 0x1021,
    ''' starting value 0 and no final XOR.
    ''' </summary>
    Private Function CRC_CCITT(data As Byte()) As UShort
        Dim crc As UShort = &H0
        For Each d As Byte In data
            For i As Integer = 0 To 7
                ' Takes bit 7 - i of d, so each byte is consumed from its most significant bit
                ' down.
                Dim DataBit = CByte(d >> (7 - i) And 1)
                Dim CRCBit = CByte(crc >> 15) And 1
                crc = CUShort(crc << 1)
                ' A 1 is XORed in only when the bit shifted out of crc differs from the data bit;
                ' for the single byte 01 the first seven bits leave crc at 0 and the last gives
                ' 0x1021.
                If (CRCBit Xor DataBit) = 1 Then
                    crc = crc Xor &H1021
                End If
                crc = crc And &HFFFF
            Next
        Next
        Return crc
    End Function

    ''' <summary>
    ''' Formats bytes as two-digit upper-case hex separated by spaces, e.g. 7E 00 07.
    ''' </summary>
    Private Function ToHex(bytes As Byte()) As String
        Return String.Join(" ", bytes.Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>
    ''' ネットワークオーダー（ビッグエンディアン）に変換（上位バイトを下位に入れ替え）
    ''' </summary>
    Private Function NetToHostOrder(val As UShort) As Byte()
        ' BitConverter follows the machine's byte order, so on a little-endian machine 0x1021
        ' gives 21 10 and the reverse yields 10 21, high byte first.
        Dim bytes = BitConverter.GetBytes(val)
        Array.Reverse(bytes)
        Return bytes
    End Function

    ''' <summary>
    ''' Appends a line to txtLog; it is called only from the button handlers, so it runs on the UI
    ''' thread.
    ''' </summary>
    Private Sub AppendLog(text As String)
        txtLog.AppendText(text & Environment.NewLine)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SendText.Text = ""
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        txtLog.Text = ""
    End Sub

    ''' <summary>
    ''' Sends a fixed 9-byte frame exactly as written, with no CRC computed at run time, then logs a
    ''' 7-byte reply like btnRead_Click.
    ''' </summary>
    Private Sub btnFWrite_Click(sender As Object, e As EventArgs) Handles btnFWrite.Click
        If CheckConnection() Then
            Try
                '受信処理停止
                'DataReceived(Byte()) がシリアル ポート用のスレッドで呼び出されるため、受信処理停止
                RemoveHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived

                'どのタイプでも可能、フラッシュ書き込みはヘッドのみのため
                Dim sendData = New List(Of Byte) From
                    {&H7E, &H0, &H9, &H1, &H0, &H0, &H0, &HDE, &HC8}
                ' The frame has the same 7E 00 head and nine-byte length as the frames built by
                ' the other command buttons.
                sptComPort.Write(sendData.ToArray(), 0, sendData.Count)

                ' ログに送信データ表示
                AppendLog("送信: " + ToHex(sendData.ToArray()))

                'レスポンスであ受信、7から8バイトをここで受信
                Dim buf(6) As Byte
                Thread.Sleep(500)
                sptComPort.Read(buf, 0, 7)

                ' ログに応答データ表示
                AppendLog("応答: " + ToHex(buf))

            Catch ex As Exception
                AppendLog("読み取りエラー: " & ex.Message)
            Finally
                '受信処理再開
                AddHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the fixed body 09 01 00 00 FF, appends its CRC high byte first, sends it and logs a
    ''' 7-byte reply; the same bytes give the same frame on every click.
    ''' </summary>
    Private Sub btnDefult_Click(sender As Object, e As EventArgs) Handles btnDefult.Click
        If CheckConnection() Then
            Try
                '受信処理停止
                'DataReceived(Byte()) がシリアル ポート用のスレッドで呼び出されるため、受信処理停止
                RemoveHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived

                'デフォルトリセットの場合はアドレス、データ部は0000FF固定
                'データ部作成。アドレス0000、データFF、フォーマット
                Dim b = New List(Of Byte) From
                    {&H9, &H1, &H0, &H0, &HFF}
                'CRC作成
                Dim crcCode = CRC_CCITT(b.ToArray())
                'ヘッド作成
                Dim sendData = New List(Of Byte) From {&H7E, &H0}
                'データ部追加
                sendData.AddRange(b)
                'CRC追加（追加時は上位バイトと下位バイトを入れ替える）
                Dim crcByte = NetToHostOrder(crcCode)
                ' The CRC bytes follow the head and body exactly as in btnRead_Click, giving a
                ' 9-byte frame.
                sendData.AddRange(crcByte)
                'データを送信
                sptComPort.Write(sendData.ToArray(), 0, sendData.Count)

                ' ログに送信データ表示
                AppendLog("送信: " + ToHex(sendData.ToArray()))

                'レスポンスであ受信、7から8バイトをここで受信
                Dim buf(6) As Byte
                Thread.Sleep(500)
                sptComPort.Read(buf, 0, 7)

                ' ログに応答データ表示
                AppendLog("応答: " + ToHex(buf))

            Catch ex As Exception
                AppendLog("読み取りエラー: " & ex.Message)
            Finally
                '受信処理再開
                AddHandler sptComPort.DataReceived, AddressOf sptComPort_DataReceived
            End Try
        End If
    End Sub

End Class
