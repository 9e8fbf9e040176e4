Partial Public Class jimaku
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button_font As System.Windows.Forms.Button
    Friend WithEvents ColorBox_mojiiro As System.Windows.Forms.TextBox
    Friend WithEvents ColorBox_fuchi As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox_sample As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textbox_jimaku As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_left As System.Windows.Forms.TextBox
    Friend WithEvents Label_font As System.Windows.Forms.Label
    Friend WithEvents TextBox_Top As System.Windows.Forms.TextBox
    Friend WithEvents Button_hyouji As System.Windows.Forms.Button
    Friend WithEvents Button_hihyouji As System.Windows.Forms.Button
    Friend WithEvents TextBox_fuchi As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_AddImg As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_AddJimaku As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_imgSize As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_SQ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_original As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_imgOpen As System.Windows.Forms.TextBox
    Friend WithEvents Button_imgOpen As System.Windows.Forms.Button
    Friend WithEvents Button_imghyouji As System.Windows.Forms.Button
    Friend WithEvents Button_imghihyouji As System.Windows.Forms.Button
    Friend WithEvents TextBox_imgTop As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_imgLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_BackJimaku As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_BackImg As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_NotYomiko As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_BackTime As System.Windows.Forms.TextBox
#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(jimaku))
        Me.Button_hyouji = New System.Windows.Forms.Button
        Me.Button_font = New System.Windows.Forms.Button
        Me.textbox_jimaku = New System.Windows.Forms.TextBox
        Me.TextBox_left = New System.Windows.Forms.TextBox
        Me.TextBox_Top = New System.Windows.Forms.TextBox
        Me.ColorBox_mojiiro = New System.Windows.Forms.TextBox
        Me.ColorBox_fuchi = New System.Windows.Forms.TextBox
        Me.PictureBox_sample = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_font = New System.Windows.Forms.Label
        Me.Button_hihyouji = New System.Windows.Forms.Button
        Me.TextBox_fuchi = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox_BackImg = New System.Windows.Forms.CheckBox
        Me.CheckBox_BackJimaku = New System.Windows.Forms.CheckBox
        Me.CheckBox_AddImg = New System.Windows.Forms.CheckBox
        Me.CheckBox_AddJimaku = New System.Windows.Forms.CheckBox
        Me.CheckBox_NotYomiko = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox_BackTime = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox_imgSize = New System.Windows.Forms.TextBox
        Me.RadioButton_SQ = New System.Windows.Forms.RadioButton
        Me.RadioButton_original = New System.Windows.Forms.RadioButton
        Me.TextBox_imgOpen = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button_imgOpen = New System.Windows.Forms.Button
        Me.Button_imghyouji = New System.Windows.Forms.Button
        Me.Button_imghihyouji = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_imgTop = New System.Windows.Forms.TextBox
        Me.TextBox_imgLeft = New System.Windows.Forms.TextBox
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_hyouji
        '
        Me.Button_hyouji.Location = New System.Drawing.Point(376, 96)
        Me.Button_hyouji.Name = "Button_hyouji"
        Me.Button_hyouji.Size = New System.Drawing.Size(72, 32)
        Me.Button_hyouji.TabIndex = 7
        Me.Button_hyouji.Text = "字幕表示"
        '
        'Button_font
        '
        Me.Button_font.Location = New System.Drawing.Point(136, 144)
        Me.Button_font.Name = "Button_font"
        Me.Button_font.Size = New System.Drawing.Size(72, 24)
        Me.Button_font.TabIndex = 8
        Me.Button_font.Text = "Font変更"
        '
        'textbox_jimaku
        '
        Me.textbox_jimaku.Anchor = ((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.textbox_jimaku.Location = New System.Drawing.Point(88, 0)
        Me.textbox_jimaku.Multiline = True
        Me.textbox_jimaku.Name = "textbox_jimaku"
        Me.textbox_jimaku.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textbox_jimaku.Size = New System.Drawing.Size(392, 80)
        Me.textbox_jimaku.TabIndex = 0
        Me.textbox_jimaku.Text = ""
        '
        'TextBox_left
        '
        Me.TextBox_left.Location = New System.Drawing.Point(48, 96)
        Me.TextBox_left.MaxLength = 5
        Me.TextBox_left.Name = "TextBox_left"
        Me.TextBox_left.Size = New System.Drawing.Size(56, 19)
        Me.TextBox_left.TabIndex = 1
        Me.TextBox_left.Text = "0"
        Me.TextBox_left.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_Top
        '
        Me.TextBox_Top.Location = New System.Drawing.Point(48, 121)
        Me.TextBox_Top.MaxLength = 5
        Me.TextBox_Top.Name = "TextBox_Top"
        Me.TextBox_Top.Size = New System.Drawing.Size(56, 19)
        Me.TextBox_Top.TabIndex = 2
        Me.TextBox_Top.Text = "0"
        Me.TextBox_Top.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColorBox_mojiiro
        '
        Me.ColorBox_mojiiro.BackColor = System.Drawing.SystemColors.HighlightText
        Me.ColorBox_mojiiro.Location = New System.Drawing.Point(176, 96)
        Me.ColorBox_mojiiro.Name = "ColorBox_mojiiro"
        Me.ColorBox_mojiiro.ReadOnly = True
        Me.ColorBox_mojiiro.Size = New System.Drawing.Size(48, 19)
        Me.ColorBox_mojiiro.TabIndex = 3
        Me.ColorBox_mojiiro.Text = ""
        '
        'ColorBox_fuchi
        '
        Me.ColorBox_fuchi.BackColor = System.Drawing.SystemColors.WindowText
        Me.ColorBox_fuchi.Location = New System.Drawing.Point(176, 120)
        Me.ColorBox_fuchi.Name = "ColorBox_fuchi"
        Me.ColorBox_fuchi.ReadOnly = True
        Me.ColorBox_fuchi.Size = New System.Drawing.Size(48, 19)
        Me.ColorBox_fuchi.TabIndex = 4
        Me.ColorBox_fuchi.Text = ""
        '
        'PictureBox_sample
        '
        Me.PictureBox_sample.Location = New System.Drawing.Point(8, 0)
        Me.PictureBox_sample.Name = "PictureBox_sample"
        Me.PictureBox_sample.Size = New System.Drawing.Size(72, 80)
        Me.PictureBox_sample.TabIndex = 11
        Me.PictureBox_sample.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Left"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Top"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "文字色"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(128, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "縁取り"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label_font
        '
        Me.Label_font.Location = New System.Drawing.Point(224, 152)
        Me.Label_font.Name = "Label_font"
        Me.Label_font.Size = New System.Drawing.Size(240, 16)
        Me.Label_font.TabIndex = 18
        Me.Label_font.Text = "Left"
        Me.Label_font.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button_hihyouji
        '
        Me.Button_hihyouji.Location = New System.Drawing.Point(288, 96)
        Me.Button_hihyouji.Name = "Button_hihyouji"
        Me.Button_hihyouji.Size = New System.Drawing.Size(72, 32)
        Me.Button_hihyouji.TabIndex = 6
        Me.Button_hihyouji.Text = "非表示"
        '
        'TextBox_fuchi
        '
        Me.TextBox_fuchi.Location = New System.Drawing.Point(232, 120)
        Me.TextBox_fuchi.MaxLength = 1
        Me.TextBox_fuchi.Name = "TextBox_fuchi"
        Me.TextBox_fuchi.Size = New System.Drawing.Size(24, 19)
        Me.TextBox_fuchi.TabIndex = 5
        Me.TextBox_fuchi.Text = "2"
        Me.TextBox_fuchi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox_BackImg)
        Me.GroupBox4.Controls.Add(Me.CheckBox_BackJimaku)
        Me.GroupBox4.Controls.Add(Me.CheckBox_AddImg)
        Me.GroupBox4.Controls.Add(Me.CheckBox_AddJimaku)
        Me.GroupBox4.Controls.Add(Me.CheckBox_NotYomiko)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.TextBox_BackTime)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 304)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(320, 112)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "レス読上げ時の追加設定"
        '
        'CheckBox_BackImg
        '
        Me.CheckBox_BackImg.Location = New System.Drawing.Point(104, 80)
        Me.CheckBox_BackImg.Name = "CheckBox_BackImg"
        Me.CheckBox_BackImg.Size = New System.Drawing.Size(56, 16)
        Me.CheckBox_BackImg.TabIndex = 23
        Me.CheckBox_BackImg.Text = "画像"
        '
        'CheckBox_BackJimaku
        '
        Me.CheckBox_BackJimaku.Location = New System.Drawing.Point(16, 80)
        Me.CheckBox_BackJimaku.Name = "CheckBox_BackJimaku"
        Me.CheckBox_BackJimaku.Size = New System.Drawing.Size(56, 16)
        Me.CheckBox_BackJimaku.TabIndex = 22
        Me.CheckBox_BackJimaku.Text = "字幕"
        '
        'CheckBox_AddImg
        '
        Me.CheckBox_AddImg.Location = New System.Drawing.Point(104, 24)
        Me.CheckBox_AddImg.Name = "CheckBox_AddImg"
        Me.CheckBox_AddImg.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox_AddImg.TabIndex = 20
        Me.CheckBox_AddImg.Text = "画像表示"
        '
        'CheckBox_AddJimaku
        '
        Me.CheckBox_AddJimaku.Location = New System.Drawing.Point(16, 24)
        Me.CheckBox_AddJimaku.Name = "CheckBox_AddJimaku"
        Me.CheckBox_AddJimaku.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox_AddJimaku.TabIndex = 19
        Me.CheckBox_AddJimaku.Text = "字幕表示"
        '
        'CheckBox_NotYomiko
        '
        Me.CheckBox_NotYomiko.Location = New System.Drawing.Point(192, 24)
        Me.CheckBox_NotYomiko.Name = "CheckBox_NotYomiko"
        Me.CheckBox_NotYomiko.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox_NotYomiko.TabIndex = 21
        Me.CheckBox_NotYomiko.Text = "読上げは行わない"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(296, 16)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "一定時間経過で字幕・画像を非表示にする（秒）"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextBox_BackTime
        '
        Me.TextBox_BackTime.Location = New System.Drawing.Point(192, 80)
        Me.TextBox_BackTime.MaxLength = 2
        Me.TextBox_BackTime.Name = "TextBox_BackTime"
        Me.TextBox_BackTime.Size = New System.Drawing.Size(40, 19)
        Me.TextBox_BackTime.TabIndex = 24
        Me.TextBox_BackTime.Text = "3"
        Me.TextBox_BackTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "sample"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox_imgSize)
        Me.GroupBox1.Controls.Add(Me.RadioButton_SQ)
        Me.GroupBox1.Controls.Add(Me.RadioButton_original)
        Me.GroupBox1.Location = New System.Drawing.Point(120, 240)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 48)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "画像サイズ"
        '
        'TextBox_imgSize
        '
        Me.TextBox_imgSize.Location = New System.Drawing.Point(232, 16)
        Me.TextBox_imgSize.MaxLength = 4
        Me.TextBox_imgSize.Name = "TextBox_imgSize"
        Me.TextBox_imgSize.Size = New System.Drawing.Size(48, 19)
        Me.TextBox_imgSize.TabIndex = 2
        Me.TextBox_imgSize.Text = "300"
        Me.TextBox_imgSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButton_SQ
        '
        Me.RadioButton_SQ.Location = New System.Drawing.Point(96, 16)
        Me.RadioButton_SQ.Name = "RadioButton_SQ"
        Me.RadioButton_SQ.Size = New System.Drawing.Size(136, 16)
        Me.RadioButton_SQ.TabIndex = 1
        Me.RadioButton_SQ.Text = "次の正方形に収める"
        '
        'RadioButton_original
        '
        Me.RadioButton_original.Checked = True
        Me.RadioButton_original.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton_original.Name = "RadioButton_original"
        Me.RadioButton_original.Size = New System.Drawing.Size(72, 16)
        Me.RadioButton_original.TabIndex = 0
        Me.RadioButton_original.TabStop = True
        Me.RadioButton_original.Text = "オリジナル"
        '
        'TextBox_imgOpen
        '
        Me.TextBox_imgOpen.Location = New System.Drawing.Point(8, 200)
        Me.TextBox_imgOpen.Name = "TextBox_imgOpen"
        Me.TextBox_imgOpen.Size = New System.Drawing.Size(208, 19)
        Me.TextBox_imgOpen.TabIndex = 9
        Me.TextBox_imgOpen.TabStop = False
        Me.TextBox_imgOpen.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "画像指定"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Button_imgOpen
        '
        Me.Button_imgOpen.Location = New System.Drawing.Point(224, 200)
        Me.Button_imgOpen.Name = "Button_imgOpen"
        Me.Button_imgOpen.Size = New System.Drawing.Size(40, 24)
        Me.Button_imgOpen.TabIndex = 10
        Me.Button_imgOpen.Text = "参照"
        '
        'Button_imghyouji
        '
        Me.Button_imghyouji.Location = New System.Drawing.Point(376, 192)
        Me.Button_imghyouji.Name = "Button_imghyouji"
        Me.Button_imghyouji.Size = New System.Drawing.Size(72, 32)
        Me.Button_imghyouji.TabIndex = 12
        Me.Button_imghyouji.Text = "画像表示"
        '
        'Button_imghihyouji
        '
        Me.Button_imghihyouji.Location = New System.Drawing.Point(288, 192)
        Me.Button_imghihyouji.Name = "Button_imghihyouji"
        Me.Button_imghihyouji.Size = New System.Drawing.Size(72, 32)
        Me.Button_imghihyouji.TabIndex = 11
        Me.Button_imghihyouji.Text = "非表示"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 264)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Top"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Left"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextBox_imgTop
        '
        Me.TextBox_imgTop.Location = New System.Drawing.Point(48, 264)
        Me.TextBox_imgTop.MaxLength = 5
        Me.TextBox_imgTop.Name = "TextBox_imgTop"
        Me.TextBox_imgTop.Size = New System.Drawing.Size(56, 19)
        Me.TextBox_imgTop.TabIndex = 14
        Me.TextBox_imgTop.Text = "0"
        Me.TextBox_imgTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_imgLeft
        '
        Me.TextBox_imgLeft.Location = New System.Drawing.Point(48, 240)
        Me.TextBox_imgLeft.MaxLength = 5
        Me.TextBox_imgLeft.Name = "TextBox_imgLeft"
        Me.TextBox_imgLeft.Size = New System.Drawing.Size(56, 19)
        Me.TextBox_imgLeft.TabIndex = 13
        Me.TextBox_imgLeft.Text = "0"
        Me.TextBox_imgLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'jimaku
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(488, 429)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox_imgTop)
        Me.Controls.Add(Me.TextBox_imgLeft)
        Me.Controls.Add(Me.Button_imghihyouji)
        Me.Controls.Add(Me.Button_imghyouji)
        Me.Controls.Add(Me.Button_imgOpen)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_imgOpen)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.TextBox_fuchi)
        Me.Controls.Add(Me.Button_hihyouji)
        Me.Controls.Add(Me.Label_font)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox_sample)
        Me.Controls.Add(Me.ColorBox_fuchi)
        Me.Controls.Add(Me.ColorBox_mojiiro)
        Me.Controls.Add(Me.TextBox_Top)
        Me.Controls.Add(Me.TextBox_left)
        Me.Controls.Add(Me.textbox_jimaku)
        Me.Controls.Add(Me.Button_font)
        Me.Controls.Add(Me.Button_hyouji)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "jimaku"
        Me.Text = "字幕・画像の表示とレス読みの追加設定"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
