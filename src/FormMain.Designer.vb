Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button_Execute As System.Windows.Forms.Button
    Friend WithEvents TextBox_URL As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_BefRead As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_AftRead As System.Windows.Forms.TextBox
    Friend WithEvents Button_Log As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox_ImgRead As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_DainariRead As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ResRes As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button_ESC As System.Windows.Forms.Button
    Friend WithEvents Textbox_ResWaitA As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio_Absolute As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_ResWaitB As System.Windows.Forms.TextBox
    Friend WithEvents Radio_Byte As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTipDef As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_TimerOnOff As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_TimerSet As System.Windows.Forms.TextBox
    Friend WithEvents Label_server As System.Windows.Forms.Label
    Friend WithEvents Button_jimaku As System.Windows.Forms.Button
    Friend WithEvents CBTime_onoff As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents CBTime_sec As System.Windows.Forms.CheckBox
    Friend WithEvents CBTime_min As System.Windows.Forms.CheckBox
    Friend WithEvents CBTime_hour As System.Windows.Forms.CheckBox
    Friend WithEvents CBTime_day As System.Windows.Forms.CheckBox
    Friend WithEvents CBTime_mon As System.Windows.Forms.CheckBox
    Friend WithEvents CBTime_yyyy As System.Windows.Forms.CheckBox
    Friend WithEvents Timer_douki As System.Windows.Forms.Timer
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Textbox_ResLesBit As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ResLesRead As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_InyouReadOnOff As System.Windows.Forms.CheckBox
    Friend WithEvents Button_AllStop As System.Windows.Forms.Button
    Friend WithEvents TextBox_BefRead2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.Button_Execute = New System.Windows.Forms.Button()
        Me.TextBox_URL = New System.Windows.Forms.TextBox()
        Me.TextBox_BefRead = New System.Windows.Forms.TextBox()
        Me.TextBox_AftRead = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button_Log = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox_ImgRead = New System.Windows.Forms.TextBox()
        Me.TextBox_DainariRead = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_ResRes = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button_ESC = New System.Windows.Forms.Button()
        Me.Textbox_ResWaitA = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Radio_Absolute = New System.Windows.Forms.RadioButton()
        Me.Radio_Byte = New System.Windows.Forms.RadioButton()
        Me.TextBox_ResWaitB = New System.Windows.Forms.TextBox()
        Me.ToolTipDef = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_TimerOnOff = New System.Windows.Forms.CheckBox()
        Me.TextBox_TimerSet = New System.Windows.Forms.TextBox()
        Me.Button_jimaku = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button_AllStop = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label_server = New System.Windows.Forms.Label()
        Me.CBTime_onoff = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CBTime_sec = New System.Windows.Forms.CheckBox()
        Me.CBTime_min = New System.Windows.Forms.CheckBox()
        Me.CBTime_hour = New System.Windows.Forms.CheckBox()
        Me.CBTime_day = New System.Windows.Forms.CheckBox()
        Me.CBTime_mon = New System.Windows.Forms.CheckBox()
        Me.CBTime_yyyy = New System.Windows.Forms.CheckBox()
        Me.Timer_douki = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ResLesRead = New System.Windows.Forms.TextBox()
        Me.Textbox_ResLesBit = New System.Windows.Forms.TextBox()
        Me.CheckBox_InyouReadOnOff = New System.Windows.Forms.CheckBox()
        Me.TextBox_BefRead2 = New System.Windows.Forms.TextBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Execute
        '
        Me.Button_Execute.Location = New System.Drawing.Point(328, 24)
        Me.Button_Execute.Name = "Button_Execute"
        Me.Button_Execute.Size = New System.Drawing.Size(64, 24)
        Me.Button_Execute.TabIndex = 1
        Me.Button_Execute.Text = "実行"
        '
        'TextBox_URL
        '
        Me.TextBox_URL.Location = New System.Drawing.Point(16, 24)
        Me.TextBox_URL.MaxLength = 1000
        Me.TextBox_URL.Name = "TextBox_URL"
        Me.TextBox_URL.Size = New System.Drawing.Size(296, 19)
        Me.TextBox_URL.TabIndex = 0
        '
        'TextBox_BefRead
        '
        Me.TextBox_BefRead.Location = New System.Drawing.Point(144, 200)
        Me.TextBox_BefRead.MaxLength = 1000
        Me.TextBox_BefRead.Name = "TextBox_BefRead"
        Me.TextBox_BefRead.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_BefRead.TabIndex = 16
        '
        'TextBox_AftRead
        '
        Me.TextBox_AftRead.Location = New System.Drawing.Point(272, 200)
        Me.TextBox_AftRead.MaxLength = 1000
        Me.TextBox_AftRead.Name = "TextBox_AftRead"
        Me.TextBox_AftRead.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_AftRead.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "スレのURL"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(152, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "前読み"
        Me.ToolTipDef.SetToolTip(Me.Label3, "半角＆Ｎと入力するとレス番号を読上げます")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "後読み"
        '
        'Button_Log
        '
        Me.Button_Log.Location = New System.Drawing.Point(328, 103)
        Me.Button_Log.Name = "Button_Log"
        Me.Button_Log.Size = New System.Drawing.Size(64, 24)
        Me.Button_Log.TabIndex = 3
        Me.Button_Log.Text = "履歴表示"
        Me.ToolTipDef.SetToolTip(Me.Button_Log, "レス履歴を別ウインドウで表示します")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'TextBox_ImgRead
        '
        Me.TextBox_ImgRead.Location = New System.Drawing.Point(16, 240)
        Me.TextBox_ImgRead.MaxLength = 1000
        Me.TextBox_ImgRead.Name = "TextBox_ImgRead"
        Me.TextBox_ImgRead.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_ImgRead.TabIndex = 19
        '
        'TextBox_DainariRead
        '
        Me.TextBox_DainariRead.Location = New System.Drawing.Point(144, 240)
        Me.TextBox_DainariRead.MaxLength = 1000
        Me.TextBox_DainariRead.Name = "TextBox_DainariRead"
        Me.TextBox_DainariRead.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_DainariRead.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "画像の読み"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(152, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = ">の読み"
        '
        'TextBox_ResRes
        '
        Me.TextBox_ResRes.Location = New System.Drawing.Point(272, 240)
        Me.TextBox_ResRes.MaxLength = 1000
        Me.TextBox_ResRes.Name = "TextBox_ResRes"
        Me.TextBox_ResRes.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_ResRes.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(280, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "レスなしの読み"
        '
        'Button_ESC
        '
        Me.Button_ESC.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_ESC.Location = New System.Drawing.Point(248, 56)
        Me.Button_ESC.Name = "Button_ESC"
        Me.Button_ESC.Size = New System.Drawing.Size(64, 24)
        Me.Button_ESC.TabIndex = 2
        Me.Button_ESC.Text = "読み飛ばし"
        Me.ToolTipDef.SetToolTip(Me.Button_ESC, "現在読んでいるレスを飛ばします")
        '
        'Textbox_ResWaitA
        '
        Me.Textbox_ResWaitA.Location = New System.Drawing.Point(72, 16)
        Me.Textbox_ResWaitA.MaxLength = 5
        Me.Textbox_ResWaitA.Name = "Textbox_ResWaitA"
        Me.Textbox_ResWaitA.Size = New System.Drawing.Size(48, 19)
        Me.Textbox_ResWaitA.TabIndex = 13
        Me.Textbox_ResWaitA.Text = "0"
        Me.Textbox_ResWaitA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Radio_Absolute)
        Me.GroupBox2.Controls.Add(Me.Radio_Byte)
        Me.GroupBox2.Controls.Add(Me.TextBox_ResWaitB)
        Me.GroupBox2.Controls.Add(Me.Textbox_ResWaitA)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(296, 48)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "レス読みインターバル指定( 1000=約1秒)"
        Me.ToolTipDef.SetToolTip(Me.GroupBox2, "SofTalkの再生速度設定によって異なるので、環境にあわせて調節して下さい。")
        '
        'Radio_Absolute
        '
        Me.Radio_Absolute.Checked = True
        Me.Radio_Absolute.Location = New System.Drawing.Point(8, 16)
        Me.Radio_Absolute.Name = "Radio_Absolute"
        Me.Radio_Absolute.Size = New System.Drawing.Size(56, 24)
        Me.Radio_Absolute.TabIndex = 12
        Me.Radio_Absolute.TabStop = True
        Me.Radio_Absolute.Text = "絶対"
        Me.ToolTipDef.SetToolTip(Me.Radio_Absolute, "レス読みに指定の時間Waitを入れます")
        '
        'Radio_Byte
        '
        Me.Radio_Byte.Location = New System.Drawing.Point(160, 16)
        Me.Radio_Byte.Name = "Radio_Byte"
        Me.Radio_Byte.Size = New System.Drawing.Size(64, 24)
        Me.Radio_Byte.TabIndex = 14
        Me.Radio_Byte.Text = "文字数"
        Me.ToolTipDef.SetToolTip(Me.Radio_Byte, "レス文字数に指定時間を掛けてWaitします")
        '
        'TextBox_ResWaitB
        '
        Me.TextBox_ResWaitB.Location = New System.Drawing.Point(224, 16)
        Me.TextBox_ResWaitB.MaxLength = 3
        Me.TextBox_ResWaitB.Name = "TextBox_ResWaitB"
        Me.TextBox_ResWaitB.Size = New System.Drawing.Size(48, 19)
        Me.TextBox_ResWaitB.TabIndex = 15
        Me.TextBox_ResWaitB.Text = "0"
        Me.TextBox_ResWaitB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox_TimerOnOff)
        Me.GroupBox3.Controls.Add(Me.TextBox_TimerSet)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 48)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "タイマー指定(秒)"
        Me.ToolTipDef.SetToolTip(Me.GroupBox3, "一定時間ごとに実行を繰り返します")
        '
        'CheckBox_TimerOnOff
        '
        Me.CheckBox_TimerOnOff.Location = New System.Drawing.Point(80, 16)
        Me.CheckBox_TimerOnOff.Name = "CheckBox_TimerOnOff"
        Me.CheckBox_TimerOnOff.Size = New System.Drawing.Size(80, 24)
        Me.CheckBox_TimerOnOff.TabIndex = 7
        Me.CheckBox_TimerOnOff.Text = "有効/無効"
        Me.ToolTipDef.SetToolTip(Me.CheckBox_TimerOnOff, "チェックが入った時点でタイマーが起動します")
        '
        'TextBox_TimerSet
        '
        Me.TextBox_TimerSet.Location = New System.Drawing.Point(16, 16)
        Me.TextBox_TimerSet.MaxLength = 3
        Me.TextBox_TimerSet.Name = "TextBox_TimerSet"
        Me.TextBox_TimerSet.Size = New System.Drawing.Size(48, 19)
        Me.TextBox_TimerSet.TabIndex = 6
        Me.TextBox_TimerSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_jimaku
        '
        Me.Button_jimaku.Location = New System.Drawing.Point(328, 131)
        Me.Button_jimaku.Name = "Button_jimaku"
        Me.Button_jimaku.Size = New System.Drawing.Size(64, 24)
        Me.Button_jimaku.TabIndex = 4
        Me.Button_jimaku.Text = "字幕設定"
        Me.ToolTipDef.SetToolTip(Me.Button_jimaku, "レス履歴を別ウインドウで表示します")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(168, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "読上げ"
        Me.ToolTipDef.SetToolTip(Me.Label12, "後読みの前に読みます")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(64, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "文字以上"
        Me.ToolTipDef.SetToolTip(Me.Label11, "全角文字は2文字分として扱う")
        '
        'Button_AllStop
        '
        Me.Button_AllStop.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_AllStop.Location = New System.Drawing.Point(328, 56)
        Me.Button_AllStop.Name = "Button_AllStop"
        Me.Button_AllStop.Size = New System.Drawing.Size(64, 24)
        Me.Button_AllStop.TabIndex = 42
        Me.Button_AllStop.Text = "全停止"
        Me.ToolTipDef.SetToolTip(Me.Button_AllStop, "レス読みを強制中断します")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "新着レス数"
        Me.ToolTipDef.SetToolTip(Me.Label13, "半角＆Ｒと入力すると新着レス数を読上げます")
        '
        'Label_server
        '
        Me.Label_server.Location = New System.Drawing.Point(80, 8)
        Me.Label_server.Name = "Label_server"
        Me.Label_server.Size = New System.Drawing.Size(112, 16)
        Me.Label_server.TabIndex = 26
        Me.Label_server.Text = "server"
        '
        'CBTime_onoff
        '
        Me.CBTime_onoff.Location = New System.Drawing.Point(8, 16)
        Me.CBTime_onoff.Name = "CBTime_onoff"
        Me.CBTime_onoff.Size = New System.Drawing.Size(80, 16)
        Me.CBTime_onoff.TabIndex = 21
        Me.CBTime_onoff.Text = "有効/無効"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CBTime_sec)
        Me.GroupBox5.Controls.Add(Me.CBTime_min)
        Me.GroupBox5.Controls.Add(Me.CBTime_hour)
        Me.GroupBox5.Controls.Add(Me.CBTime_day)
        Me.GroupBox5.Controls.Add(Me.CBTime_mon)
        Me.GroupBox5.Controls.Add(Me.CBTime_yyyy)
        Me.GroupBox5.Controls.Add(Me.CBTime_onoff)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 472)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 48)
        Me.GroupBox5.TabIndex = 24
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "時刻読み上げ"
        '
        'CBTime_sec
        '
        Me.CBTime_sec.Location = New System.Drawing.Point(328, 16)
        Me.CBTime_sec.Name = "CBTime_sec"
        Me.CBTime_sec.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_sec.TabIndex = 5
        Me.CBTime_sec.Text = "秒"
        '
        'CBTime_min
        '
        Me.CBTime_min.Location = New System.Drawing.Point(288, 16)
        Me.CBTime_min.Name = "CBTime_min"
        Me.CBTime_min.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_min.TabIndex = 4
        Me.CBTime_min.Text = "分"
        '
        'CBTime_hour
        '
        Me.CBTime_hour.Location = New System.Drawing.Point(248, 16)
        Me.CBTime_hour.Name = "CBTime_hour"
        Me.CBTime_hour.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_hour.TabIndex = 3
        Me.CBTime_hour.Text = "時"
        '
        'CBTime_day
        '
        Me.CBTime_day.Location = New System.Drawing.Point(208, 16)
        Me.CBTime_day.Name = "CBTime_day"
        Me.CBTime_day.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_day.TabIndex = 2
        Me.CBTime_day.Text = "日"
        '
        'CBTime_mon
        '
        Me.CBTime_mon.Location = New System.Drawing.Point(168, 16)
        Me.CBTime_mon.Name = "CBTime_mon"
        Me.CBTime_mon.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_mon.TabIndex = 1
        Me.CBTime_mon.Text = "月"
        '
        'CBTime_yyyy
        '
        Me.CBTime_yyyy.Location = New System.Drawing.Point(128, 16)
        Me.CBTime_yyyy.Name = "CBTime_yyyy"
        Me.CBTime_yyyy.Size = New System.Drawing.Size(40, 16)
        Me.CBTime_yyyy.TabIndex = 0
        Me.CBTime_yyyy.Text = "年"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.TextBox_ResLesRead)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Textbox_ResLesBit)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 328)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(376, 56)
        Me.GroupBox4.TabIndex = 39
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "レス省略"
        '
        'TextBox_ResLesRead
        '
        Me.TextBox_ResLesRead.Location = New System.Drawing.Point(224, 24)
        Me.TextBox_ResLesRead.MaxLength = 1000
        Me.TextBox_ResLesRead.Name = "TextBox_ResLesRead"
        Me.TextBox_ResLesRead.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_ResLesRead.TabIndex = 28
        '
        'Textbox_ResLesBit
        '
        Me.Textbox_ResLesBit.Location = New System.Drawing.Point(16, 24)
        Me.Textbox_ResLesBit.MaxLength = 3
        Me.Textbox_ResLesBit.Name = "Textbox_ResLesBit"
        Me.Textbox_ResLesBit.Size = New System.Drawing.Size(40, 19)
        Me.Textbox_ResLesBit.TabIndex = 14
        Me.Textbox_ResLesBit.Text = "0"
        Me.Textbox_ResLesBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBox_InyouReadOnOff
        '
        Me.CheckBox_InyouReadOnOff.Location = New System.Drawing.Point(24, 304)
        Me.CheckBox_InyouReadOnOff.Name = "CheckBox_InyouReadOnOff"
        Me.CheckBox_InyouReadOnOff.Size = New System.Drawing.Size(160, 16)
        Me.CheckBox_InyouReadOnOff.TabIndex = 40
        Me.CheckBox_InyouReadOnOff.Text = "引用文の読みOn/Off"
        '
        'TextBox_BefRead2
        '
        Me.TextBox_BefRead2.Location = New System.Drawing.Point(16, 200)
        Me.TextBox_BefRead2.MaxLength = 1000
        Me.TextBox_BefRead2.Name = "TextBox_BefRead2"
        Me.TextBox_BefRead2.Size = New System.Drawing.Size(120, 19)
        Me.TextBox_BefRead2.TabIndex = 43
        '
        'FormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(404, 521)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox_BefRead2)
        Me.Controls.Add(Me.Button_AllStop)
        Me.Controls.Add(Me.CheckBox_InyouReadOnOff)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Button_jimaku)
        Me.Controls.Add(Me.Label_server)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button_ESC)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox_ResRes)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_DainariRead)
        Me.Controls.Add(Me.TextBox_ImgRead)
        Me.Controls.Add(Me.Button_Log)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_AftRead)
        Me.Controls.Add(Me.TextBox_BefRead)
        Me.Controls.Add(Me.TextBox_URL)
        Me.Controls.Add(Me.Button_Execute)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(420, 560)
        Me.MinimumSize = New System.Drawing.Size(420, 328)
        Me.Name = "FormMain"
        Me.Text = "ボイロふたば読子さん (2018/12/31)"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
