<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.BtnSend = New System.Windows.Forms.Button()
        Me.sptComPort = New System.IO.Ports.SerialPort(Me.components)
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.SendText = New System.Windows.Forms.TextBox()
        Me.RecvText = New System.Windows.Forms.TextBox()
        Me.cmbPortNum = New System.Windows.Forms.ComboBox()
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox()
        Me.cmbDataBits = New System.Windows.Forms.ComboBox()
        Me.cmbParity = New System.Windows.Forms.ComboBox()
        Me.cmbStopBits = New System.Windows.Forms.ComboBox()
        Me.cmbHandshake = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.lblHandshake = New System.Windows.Forms.Label()
        Me.lblStopBits = New System.Windows.Forms.Label()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.lblDataBits = New System.Windows.Forms.Label()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.lblPortNum = New System.Windows.Forms.Label()
        Me.tmrPort = New System.Windows.Forms.Timer(Me.components)
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbRts = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDefult = New System.Windows.Forms.Button()
        Me.btnFWrite = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.txtWriteData = New System.Windows.Forms.TextBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnStart
        '
        Me.BtnStart.BackColor = System.Drawing.SystemColors.Control
        Me.BtnStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnStart.Location = New System.Drawing.Point(15, 10)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnStart.Size = New System.Drawing.Size(91, 57)
        Me.BtnStart.TabIndex = 8
        Me.BtnStart.Text = "接続"
        Me.BtnStart.UseVisualStyleBackColor = False
        '
        'BtnSend
        '
        Me.BtnSend.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnSend.Enabled = False
        Me.BtnSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnSend.Location = New System.Drawing.Point(550, 100)
        Me.BtnSend.Name = "BtnSend"
        Me.BtnSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnSend.Size = New System.Drawing.Size(91, 57)
        Me.BtnSend.TabIndex = 0
        Me.BtnSend.Text = "送信"
        Me.BtnSend.UseVisualStyleBackColor = False
        '
        'sptComPort
        '
        Me.sptComPort.ReadTimeout = 1000
        '
        'BtnClear
        '
        Me.BtnClear.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnClear.Location = New System.Drawing.Point(15, 410)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnClear.Size = New System.Drawing.Size(91, 57)
        Me.BtnClear.TabIndex = 8
        Me.BtnClear.Text = "クリア"
        Me.BtnClear.UseVisualStyleBackColor = False
        '
        'SendText
        '
        Me.SendText.Location = New System.Drawing.Point(10, 30)
        Me.SendText.Multiline = True
        Me.SendText.Name = "SendText"
        Me.SendText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SendText.Size = New System.Drawing.Size(530, 125)
        Me.SendText.TabIndex = 10
        '
        'RecvText
        '
        Me.RecvText.Location = New System.Drawing.Point(125, 385)
        Me.RecvText.Multiline = True
        Me.RecvText.Name = "RecvText"
        Me.RecvText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RecvText.Size = New System.Drawing.Size(655, 155)
        Me.RecvText.TabIndex = 10
        '
        'cmbPortNum
        '
        Me.cmbPortNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPortNum.FormattingEnabled = True
        Me.cmbPortNum.Location = New System.Drawing.Point(196, 14)
        Me.cmbPortNum.Name = "cmbPortNum"
        Me.cmbPortNum.Size = New System.Drawing.Size(159, 20)
        Me.cmbPortNum.Sorted = True
        Me.cmbPortNum.TabIndex = 11
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.FormattingEnabled = True
        Me.cmbBaudRate.Location = New System.Drawing.Point(459, 14)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(159, 20)
        Me.cmbBaudRate.TabIndex = 11
        '
        'cmbDataBits
        '
        Me.cmbDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBits.FormattingEnabled = True
        Me.cmbDataBits.Location = New System.Drawing.Point(196, 44)
        Me.cmbDataBits.Name = "cmbDataBits"
        Me.cmbDataBits.Size = New System.Drawing.Size(159, 20)
        Me.cmbDataBits.TabIndex = 11
        '
        'cmbParity
        '
        Me.cmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParity.FormattingEnabled = True
        Me.cmbParity.Location = New System.Drawing.Point(460, 44)
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(159, 20)
        Me.cmbParity.TabIndex = 11
        '
        'cmbStopBits
        '
        Me.cmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBits.FormattingEnabled = True
        Me.cmbStopBits.Location = New System.Drawing.Point(196, 74)
        Me.cmbStopBits.Name = "cmbStopBits"
        Me.cmbStopBits.Size = New System.Drawing.Size(159, 20)
        Me.cmbStopBits.TabIndex = 11
        '
        'cmbHandshake
        '
        Me.cmbHandshake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandshake.FormattingEnabled = True
        Me.cmbHandshake.Location = New System.Drawing.Point(460, 74)
        Me.cmbHandshake.Name = "cmbHandshake"
        Me.cmbHandshake.Size = New System.Drawing.Size(159, 20)
        Me.cmbHandshake.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(329, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "送信　　　<>は10進、[]は16進、{}は入力数値×10msec毎のディレイ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(125, 365)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(257, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "受信　　　バイナリデータは<>は10進、[]は16進で出力"
        '
        'BtnStop
        '
        Me.BtnStop.BackColor = System.Drawing.SystemColors.Control
        Me.BtnStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnStop.Location = New System.Drawing.Point(15, 70)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnStop.Size = New System.Drawing.Size(91, 57)
        Me.BtnStop.TabIndex = 8
        Me.BtnStop.Text = "切断"
        Me.BtnStop.UseVisualStyleBackColor = False
        '
        'lblHandshake
        '
        Me.lblHandshake.Location = New System.Drawing.Point(389, 75)
        Me.lblHandshake.Name = "lblHandshake"
        Me.lblHandshake.Size = New System.Drawing.Size(64, 16)
        Me.lblHandshake.TabIndex = 19
        Me.lblHandshake.Text = "フロー制御"
        Me.lblHandshake.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStopBits
        '
        Me.lblStopBits.Location = New System.Drawing.Point(126, 75)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.Size = New System.Drawing.Size(64, 16)
        Me.lblStopBits.TabIndex = 18
        Me.lblStopBits.Text = "ストップビット"
        Me.lblStopBits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblParity
        '
        Me.lblParity.Location = New System.Drawing.Point(389, 45)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(64, 16)
        Me.lblParity.TabIndex = 17
        Me.lblParity.Text = "パリティ"
        Me.lblParity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataBits
        '
        Me.lblDataBits.Location = New System.Drawing.Point(126, 45)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.Size = New System.Drawing.Size(64, 16)
        Me.lblDataBits.TabIndex = 16
        Me.lblDataBits.Text = "データビット"
        Me.lblDataBits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBaudRate
        '
        Me.lblBaudRate.Location = New System.Drawing.Point(389, 15)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(64, 16)
        Me.lblBaudRate.TabIndex = 15
        Me.lblBaudRate.Text = "通信速度"
        Me.lblBaudRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPortNum
        '
        Me.lblPortNum.Location = New System.Drawing.Point(126, 15)
        Me.lblPortNum.Name = "lblPortNum"
        Me.lblPortNum.Size = New System.Drawing.Size(64, 16)
        Me.lblPortNum.TabIndex = 14
        Me.lblPortNum.Text = "ポート番号"
        Me.lblPortNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrPort
        '
        Me.tmrPort.Interval = 1000
        '
        'BtnEnd
        '
        Me.BtnEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BtnEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnEnd.Location = New System.Drawing.Point(15, 470)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnEnd.Size = New System.Drawing.Size(91, 57)
        Me.BtnEnd.TabIndex = 8
        Me.BtnEnd.Text = "終了"
        Me.BtnEnd.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(550, 30)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 25)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "文字コード"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(126, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "RTS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRts
        '
        Me.cmbRts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRts.FormattingEnabled = True
        Me.cmbRts.Location = New System.Drawing.Point(196, 104)
        Me.cmbRts.Name = "cmbRts"
        Me.cmbRts.Size = New System.Drawing.Size(159, 20)
        Me.cmbRts.TabIndex = 21
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.DodgerBlue
        Me.Panel1.Controls.Add(Me.BtnStart)
        Me.Panel1.Controls.Add(Me.BtnStop)
        Me.Panel1.Controls.Add(Me.BtnClear)
        Me.Panel1.Controls.Add(Me.BtnEnd)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(119, 539)
        Me.Panel1.TabIndex = 23
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(125, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(655, 190)
        Me.TabControl1.TabIndex = 24
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.BtnSend)
        Me.TabPage1.Controls.Add(Me.SendText)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(647, 164)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "任意データ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(550, 65)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 25)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "クリア"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.txtLog)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.btnDefult)
        Me.TabPage2.Controls.Add(Me.btnFWrite)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.btnWrite)
        Me.TabPage2.Controls.Add(Me.txtWriteData)
        Me.TabPage2.Controls.Add(Me.btnRead)
        Me.TabPage2.Controls.Add(Me.txtAddress)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(647, 164)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MT84Gシリアルコマンド"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Location = New System.Drawing.Point(550, 95)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 25)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "クリア"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(10, 95)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(530, 60)
        Me.txtLog.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(394, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "送信：[ヘッド][タイプ][長さ][アドレス][データ][CRC]のMT84Gのシリアルコマンド送信"
        '
        'btnDefult
        '
        Me.btnDefult.Location = New System.Drawing.Point(491, 35)
        Me.btnDefult.Name = "btnDefult"
        Me.btnDefult.Size = New System.Drawing.Size(121, 23)
        Me.btnDefult.TabIndex = 24
        Me.btnDefult.Text = "デフォルトにリセット"
        Me.btnDefult.UseVisualStyleBackColor = True
        '
        'btnFWrite
        '
        Me.btnFWrite.Location = New System.Drawing.Point(353, 35)
        Me.btnFWrite.Name = "btnFWrite"
        Me.btnFWrite.Size = New System.Drawing.Size(121, 23)
        Me.btnFWrite.TabIndex = 23
        Me.btnFWrite.Text = "フラッシュ書き込み"
        Me.btnFWrite.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "データ（例：F4）"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 12)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "アドレス（例：0000）"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(217, 65)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(121, 23)
        Me.btnWrite.TabIndex = 20
        Me.btnWrite.Text = "レジスタ書き込み"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'txtWriteData
        '
        Me.txtWriteData.Location = New System.Drawing.Point(111, 67)
        Me.txtWriteData.Name = "txtWriteData"
        Me.txtWriteData.Size = New System.Drawing.Size(100, 19)
        Me.txtWriteData.TabIndex = 19
        Me.txtWriteData.Text = "F4"
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(217, 35)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(121, 23)
        Me.btnRead.TabIndex = 18
        Me.btnRead.Text = "レジスタ読み取り"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'txtAddress
        '
        Me.txtAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress.Location = New System.Drawing.Point(111, 37)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(100, 19)
        Me.txtAddress.TabIndex = 17
        Me.txtAddress.Text = "0000"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(391, 363)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 25
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "10進"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(444, 363)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton2.TabIndex = 26
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "16進"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(506, 365)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 12)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "※受信済みデータには反映されません"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(710, 550)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 12)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Version 1.0.0"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbRts)
        Me.Controls.Add(Me.lblHandshake)
        Me.Controls.Add(Me.lblStopBits)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.lblDataBits)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.lblPortNum)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbHandshake)
        Me.Controls.Add(Me.cmbStopBits)
        Me.Controls.Add(Me.cmbParity)
        Me.Controls.Add(Me.cmbDataBits)
        Me.Controls.Add(Me.cmbBaudRate)
        Me.Controls.Add(Me.cmbPortNum)
        Me.Controls.Add(Me.RecvText)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "SerialCommandTester"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents BtnStart As System.Windows.Forms.Button
    Public WithEvents BtnSend As System.Windows.Forms.Button
    Friend WithEvents sptComPort As System.IO.Ports.SerialPort
    Public WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents SendText As System.Windows.Forms.TextBox
    Friend WithEvents RecvText As System.Windows.Forms.TextBox
    Friend WithEvents cmbPortNum As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHandshake As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents lblHandshake As System.Windows.Forms.Label
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents lblPortNum As System.Windows.Forms.Label
    Friend WithEvents tmrPort As System.Windows.Forms.Timer
    Public WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbRts As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnDefult As System.Windows.Forms.Button
    Friend WithEvents btnFWrite As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents txtWriteData As System.Windows.Forms.TextBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
