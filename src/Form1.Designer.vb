<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CloseBtn As System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Disconnect = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.AddressConnect = New System.Windows.Forms.Button
        Me.textAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Connect = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.textNumber = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.textFreq = New System.Windows.Forms.TextBox
        Me.trackFreq = New System.Windows.Forms.TrackBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.textNum = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.textCur = New System.Windows.Forms.TextBox
        Me.chkEnableNum = New System.Windows.Forms.CheckBox
        Me.SpinStop = New System.Windows.Forms.Button
        Me.SpinStart = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.CURRENT_OFF = New System.Windows.Forms.RadioButton
        Me.CURRENT_ON = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RESOLVE10 = New System.Windows.Forms.RadioButton
        Me.RESOLVE1 = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.CCW_SPIN = New System.Windows.Forms.RadioButton
        Me.CW_SPIN = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.AlarmReset = New System.Windows.Forms.Button
        Me.ALARM_OFF = New System.Windows.Forms.RadioButton
        Me.ALARM_ON = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.ClearCnt = New System.Windows.Forms.Button
        Me.textPhase = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.MOTOR_OFF = New System.Windows.Forms.RadioButton
        Me.MOTOR_ON = New System.Windows.Forms.RadioButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CloseBtn = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.trackFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseBtn
        '
        CloseBtn.Location = New System.Drawing.Point(375, 18)
        CloseBtn.Name = "CloseBtn"
        CloseBtn.Size = New System.Drawing.Size(50, 23)
        CloseBtn.TabIndex = 3
        CloseBtn.Text = "終了"
        CloseBtn.UseVisualStyleBackColor = True
        AddHandler CloseBtn.Click, AddressOf Me.CloseBtn_Click
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Disconnect)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(CloseBtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 131)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "装置への接続と切断"
        '
        'Disconnect
        '
        Me.Disconnect.Enabled = False
        Me.Disconnect.Location = New System.Drawing.Point(375, 93)
        Me.Disconnect.Name = "Disconnect"
        Me.Disconnect.Size = New System.Drawing.Size(50, 23)
        Me.Disconnect.TabIndex = 2
        Me.Disconnect.Text = "切断"
        Me.Disconnect.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.AddressConnect)
        Me.GroupBox3.Controls.Add(Me.textAddress)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(349, 50)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "アドレスを指定して接続"
        '
        'AddressConnect
        '
        Me.AddressConnect.Location = New System.Drawing.Point(284, 17)
        Me.AddressConnect.Name = "AddressConnect"
        Me.AddressConnect.Size = New System.Drawing.Size(55, 23)
        Me.AddressConnect.TabIndex = 2
        Me.AddressConnect.Text = "接続"
        Me.AddressConnect.UseVisualStyleBackColor = True
        '
        'textAddress
        '
        Me.textAddress.Location = New System.Drawing.Point(65, 19)
        Me.textAddress.MaxLength = 255
        Me.textAddress.Name = "textAddress"
        Me.textAddress.Size = New System.Drawing.Size(213, 19)
        Me.textAddress.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "アドレス"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Connect)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.textNumber)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(349, 50)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "装置番号を指定して接続"
        '
        'Connect
        '
        Me.Connect.Location = New System.Drawing.Point(284, 18)
        Me.Connect.Name = "Connect"
        Me.Connect.Size = New System.Drawing.Size(55, 23)
        Me.Connect.TabIndex = 2
        Me.Connect.Text = "接続"
        Me.Connect.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(143, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "(指定が無い場合0とします)"
        '
        'textNumber
        '
        Me.textNumber.Location = New System.Drawing.Point(65, 21)
        Me.textNumber.MaxLength = 5
        Me.textNumber.Name = "textNumber"
        Me.textNumber.Size = New System.Drawing.Size(72, 19)
        Me.textNumber.TabIndex = 1
        Me.textNumber.Text = "0"
        Me.textNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "装置番号"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.textFreq)
        Me.GroupBox4.Controls.Add(Me.trackFreq)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.textNum)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.textCur)
        Me.GroupBox4.Controls.Add(Me.chkEnableNum)
        Me.GroupBox4.Controls.Add(Me.SpinStop)
        Me.GroupBox4.Controls.Add(Me.SpinStart)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 149)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(434, 152)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ドライバ制御"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(411, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Hz"
        '
        'textFreq
        '
        Me.textFreq.Enabled = False
        Me.textFreq.Location = New System.Drawing.Point(336, 122)
        Me.textFreq.Name = "textFreq"
        Me.textFreq.Size = New System.Drawing.Size(69, 19)
        Me.textFreq.TabIndex = 9
        Me.textFreq.Text = "10000.0"
        Me.textFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trackFreq
        '
        Me.trackFreq.AutoSize = False
        Me.trackFreq.Enabled = False
        Me.trackFreq.Location = New System.Drawing.Point(53, 125)
        Me.trackFreq.Maximum = 100000
        Me.trackFreq.Minimum = 50
        Me.trackFreq.Name = "trackFreq"
        Me.trackFreq.Size = New System.Drawing.Size(277, 20)
        Me.trackFreq.TabIndex = 8
        Me.trackFreq.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trackFreq.Value = 10000
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "周波数"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(411, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "回"
        '
        'textNum
        '
        Me.textNum.Enabled = False
        Me.textNum.Location = New System.Drawing.Point(336, 101)
        Me.textNum.Name = "textNum"
        Me.textNum.Size = New System.Drawing.Size(69, 19)
        Me.textNum.TabIndex = 7
        Me.textNum.Text = "1"
        Me.textNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(319, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "/"
        '
        'textCur
        '
        Me.textCur.Enabled = False
        Me.textCur.Location = New System.Drawing.Point(244, 101)
        Me.textCur.Name = "textCur"
        Me.textCur.ReadOnly = True
        Me.textCur.Size = New System.Drawing.Size(69, 19)
        Me.textCur.TabIndex = 6
        Me.textCur.Text = "0"
        Me.textCur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEnableNum
        '
        Me.chkEnableNum.AutoSize = True
        Me.chkEnableNum.Enabled = False
        Me.chkEnableNum.Location = New System.Drawing.Point(121, 103)
        Me.chkEnableNum.Name = "chkEnableNum"
        Me.chkEnableNum.Size = New System.Drawing.Size(117, 16)
        Me.chkEnableNum.TabIndex = 5
        Me.chkEnableNum.Text = "パルス数を指定する"
        Me.chkEnableNum.UseVisualStyleBackColor = True
        '
        'SpinStop
        '
        Me.SpinStop.Enabled = False
        Me.SpinStop.Location = New System.Drawing.Point(353, 72)
        Me.SpinStop.Name = "SpinStop"
        Me.SpinStop.Size = New System.Drawing.Size(75, 23)
        Me.SpinStop.TabIndex = 4
        Me.SpinStop.Text = "回転停止"
        Me.SpinStop.UseVisualStyleBackColor = True
        '
        'SpinStart
        '
        Me.SpinStart.Enabled = False
        Me.SpinStart.Location = New System.Drawing.Point(272, 72)
        Me.SpinStart.Name = "SpinStart"
        Me.SpinStart.Size = New System.Drawing.Size(75, 23)
        Me.SpinStart.TabIndex = 3
        Me.SpinStart.Text = "回転開始"
        Me.SpinStart.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.CURRENT_OFF)
        Me.GroupBox7.Controls.Add(Me.CURRENT_ON)
        Me.GroupBox7.Location = New System.Drawing.Point(290, 18)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(135, 48)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "モーターへの電流供給"
        '
        'CURRENT_OFF
        '
        Me.CURRENT_OFF.AutoSize = True
        Me.CURRENT_OFF.Enabled = False
        Me.CURRENT_OFF.Location = New System.Drawing.Point(70, 19)
        Me.CURRENT_OFF.Name = "CURRENT_OFF"
        Me.CURRENT_OFF.Size = New System.Drawing.Size(45, 16)
        Me.CURRENT_OFF.TabIndex = 1
        Me.CURRENT_OFF.TabStop = True
        Me.CURRENT_OFF.Text = "OFF"
        Me.CURRENT_OFF.UseVisualStyleBackColor = True
        '
        'CURRENT_ON
        '
        Me.CURRENT_ON.AutoSize = True
        Me.CURRENT_ON.Checked = True
        Me.CURRENT_ON.Enabled = False
        Me.CURRENT_ON.Location = New System.Drawing.Point(7, 19)
        Me.CURRENT_ON.Name = "CURRENT_ON"
        Me.CURRENT_ON.Size = New System.Drawing.Size(39, 16)
        Me.CURRENT_ON.TabIndex = 0
        Me.CURRENT_ON.TabStop = True
        Me.CURRENT_ON.Text = "ON"
        Me.CURRENT_ON.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RESOLVE10)
        Me.GroupBox6.Controls.Add(Me.RESOLVE1)
        Me.GroupBox6.Location = New System.Drawing.Point(124, 18)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(111, 48)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "分解能"
        '
        'RESOLVE10
        '
        Me.RESOLVE10.AutoSize = True
        Me.RESOLVE10.Enabled = False
        Me.RESOLVE10.Location = New System.Drawing.Point(53, 19)
        Me.RESOLVE10.Name = "RESOLVE10"
        Me.RESOLVE10.Size = New System.Drawing.Size(47, 16)
        Me.RESOLVE10.TabIndex = 1
        Me.RESOLVE10.TabStop = True
        Me.RESOLVE10.Text = "×10"
        Me.RESOLVE10.UseVisualStyleBackColor = True
        '
        'RESOLVE1
        '
        Me.RESOLVE1.AutoSize = True
        Me.RESOLVE1.Checked = True
        Me.RESOLVE1.Enabled = False
        Me.RESOLVE1.Location = New System.Drawing.Point(6, 19)
        Me.RESOLVE1.Name = "RESOLVE1"
        Me.RESOLVE1.Size = New System.Drawing.Size(41, 16)
        Me.RESOLVE1.TabIndex = 0
        Me.RESOLVE1.TabStop = True
        Me.RESOLVE1.Text = "×1"
        Me.RESOLVE1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CCW_SPIN)
        Me.GroupBox5.Controls.Add(Me.CW_SPIN)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(112, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "回転方向"
        '
        'CCW_SPIN
        '
        Me.CCW_SPIN.AutoSize = True
        Me.CCW_SPIN.Enabled = False
        Me.CCW_SPIN.Location = New System.Drawing.Point(53, 19)
        Me.CCW_SPIN.Name = "CCW_SPIN"
        Me.CCW_SPIN.Size = New System.Drawing.Size(48, 16)
        Me.CCW_SPIN.TabIndex = 1
        Me.CCW_SPIN.TabStop = True
        Me.CCW_SPIN.Text = "CCW"
        Me.CCW_SPIN.UseVisualStyleBackColor = True
        '
        'CW_SPIN
        '
        Me.CW_SPIN.AutoSize = True
        Me.CW_SPIN.Checked = True
        Me.CW_SPIN.Enabled = False
        Me.CW_SPIN.Location = New System.Drawing.Point(7, 19)
        Me.CW_SPIN.Name = "CW_SPIN"
        Me.CW_SPIN.Size = New System.Drawing.Size(40, 16)
        Me.CW_SPIN.TabIndex = 0
        Me.CW_SPIN.TabStop = True
        Me.CW_SPIN.Text = "CW"
        Me.CW_SPIN.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 307)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(434, 130)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "ドライバからの情報"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.AlarmReset)
        Me.GroupBox11.Controls.Add(Me.ALARM_OFF)
        Me.GroupBox11.Controls.Add(Me.ALARM_ON)
        Me.GroupBox11.Location = New System.Drawing.Point(158, 72)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(267, 48)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "アラーム"
        '
        'AlarmReset
        '
        Me.AlarmReset.Enabled = False
        Me.AlarmReset.Location = New System.Drawing.Point(202, 15)
        Me.AlarmReset.Name = "AlarmReset"
        Me.AlarmReset.Size = New System.Drawing.Size(59, 23)
        Me.AlarmReset.TabIndex = 2
        Me.AlarmReset.Text = "解除"
        Me.AlarmReset.UseVisualStyleBackColor = True
        '
        'ALARM_OFF
        '
        Me.ALARM_OFF.AutoSize = True
        Me.ALARM_OFF.Checked = True
        Me.ALARM_OFF.Enabled = False
        Me.ALARM_OFF.Location = New System.Drawing.Point(51, 18)
        Me.ALARM_OFF.Name = "ALARM_OFF"
        Me.ALARM_OFF.Size = New System.Drawing.Size(45, 16)
        Me.ALARM_OFF.TabIndex = 1
        Me.ALARM_OFF.TabStop = True
        Me.ALARM_OFF.Text = "OFF"
        Me.ALARM_OFF.UseVisualStyleBackColor = True
        '
        'ALARM_ON
        '
        Me.ALARM_ON.AutoSize = True
        Me.ALARM_ON.Enabled = False
        Me.ALARM_ON.Location = New System.Drawing.Point(6, 18)
        Me.ALARM_ON.Name = "ALARM_ON"
        Me.ALARM_ON.Size = New System.Drawing.Size(39, 16)
        Me.ALARM_ON.TabIndex = 0
        Me.ALARM_ON.Text = "ON"
        Me.ALARM_ON.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ClearCnt)
        Me.GroupBox10.Controls.Add(Me.textPhase)
        Me.GroupBox10.Location = New System.Drawing.Point(158, 18)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(267, 48)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "入力パルスカウント値"
        '
        'ClearCnt
        '
        Me.ClearCnt.Enabled = False
        Me.ClearCnt.Location = New System.Drawing.Point(162, 16)
        Me.ClearCnt.Name = "ClearCnt"
        Me.ClearCnt.Size = New System.Drawing.Size(99, 23)
        Me.ClearCnt.TabIndex = 1
        Me.ClearCnt.Text = "カウント値クリア"
        Me.ClearCnt.UseVisualStyleBackColor = True
        '
        'textPhase
        '
        Me.textPhase.Enabled = False
        Me.textPhase.Location = New System.Drawing.Point(6, 18)
        Me.textPhase.Name = "textPhase"
        Me.textPhase.ReadOnly = True
        Me.textPhase.Size = New System.Drawing.Size(116, 19)
        Me.textPhase.TabIndex = 0
        Me.textPhase.Text = "0"
        Me.textPhase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.MOTOR_OFF)
        Me.GroupBox9.Controls.Add(Me.MOTOR_ON)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(146, 48)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "モーター情報"
        '
        'MOTOR_OFF
        '
        Me.MOTOR_OFF.AutoSize = True
        Me.MOTOR_OFF.Checked = True
        Me.MOTOR_OFF.Enabled = False
        Me.MOTOR_OFF.Location = New System.Drawing.Point(72, 19)
        Me.MOTOR_OFF.Name = "MOTOR_OFF"
        Me.MOTOR_OFF.Size = New System.Drawing.Size(59, 16)
        Me.MOTOR_OFF.TabIndex = 1
        Me.MOTOR_OFF.TabStop = True
        Me.MOTOR_OFF.Text = "停止中"
        Me.MOTOR_OFF.UseVisualStyleBackColor = True
        '
        'MOTOR_ON
        '
        Me.MOTOR_ON.AutoSize = True
        Me.MOTOR_ON.Enabled = False
        Me.MOTOR_ON.Location = New System.Drawing.Point(7, 19)
        Me.MOTOR_ON.Name = "MOTOR_ON"
        Me.MOTOR_ON.Size = New System.Drawing.Size(59, 16)
        Me.MOTOR_ON.TabIndex = 0
        Me.MOTOR_ON.Text = "回転中"
        Me.MOTOR_ON.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 50
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 450)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "MotorSample"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.trackFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents textNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Connect As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents textAddress As System.Windows.Forms.TextBox
    Friend WithEvents Disconnect As System.Windows.Forms.Button
    Friend WithEvents AddressConnect As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents CCW_SPIN As System.Windows.Forms.RadioButton
    Friend WithEvents CW_SPIN As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RESOLVE10 As System.Windows.Forms.RadioButton
    Friend WithEvents RESOLVE1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents CURRENT_ON As System.Windows.Forms.RadioButton
    Friend WithEvents CURRENT_OFF As System.Windows.Forms.RadioButton
    Friend WithEvents SpinStart As System.Windows.Forms.Button
    Friend WithEvents SpinStop As System.Windows.Forms.Button
    Friend WithEvents chkEnableNum As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textNum As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents textCur As System.Windows.Forms.TextBox
    Friend WithEvents trackFreq As System.Windows.Forms.TrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents textFreq As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents MOTOR_OFF As System.Windows.Forms.RadioButton
    Friend WithEvents MOTOR_ON As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents textPhase As System.Windows.Forms.TextBox
    Friend WithEvents ClearCnt As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents ALARM_ON As System.Windows.Forms.RadioButton
    Friend WithEvents AlarmReset As System.Windows.Forms.Button
    Friend WithEvents ALARM_OFF As System.Windows.Forms.RadioButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
