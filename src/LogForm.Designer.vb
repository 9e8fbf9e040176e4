Partial Public Class LogForm

Inherits System.Windows.Forms.Form
Private components As System.ComponentModel.IContainer

    ' すべての使用されているリソースをクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

Friend WithEvents ListView_log As System.Windows.Forms.ListView
Friend WithEvents Button_Repeat As System.Windows.Forms.Button
Friend WithEvents Button_AllList As System.Windows.Forms.Button
Friend WithEvents Button_mirror As System.Windows.Forms.Button
Friend WithEvents CheckBox_jimaku As System.Windows.Forms.CheckBox
Friend WithEvents CheckBox_img As System.Windows.Forms.CheckBox
Friend WithEvents Button_nagashi As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LogForm))
        Me.Button_Repeat = New System.Windows.Forms.Button
        Me.ListView_log = New System.Windows.Forms.ListView
        Me.Button_AllList = New System.Windows.Forms.Button
        Me.Button_mirror = New System.Windows.Forms.Button
        Me.CheckBox_jimaku = New System.Windows.Forms.CheckBox
        Me.CheckBox_img = New System.Windows.Forms.CheckBox
        Me.Button_nagashi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button_Repeat
        '
        Me.Button_Repeat.Location = New System.Drawing.Point(8, 8)
        Me.Button_Repeat.Name = "Button_Repeat"
        Me.Button_Repeat.Size = New System.Drawing.Size(56, 24)
        Me.Button_Repeat.TabIndex = 1
        Me.Button_Repeat.Text = "読む"
        '
        'ListView_log
        '
        Me.ListView_log.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_log.FullRowSelect = True
        Me.ListView_log.GridLines = True
        Me.ListView_log.Location = New System.Drawing.Point(0, 40)
        Me.ListView_log.MultiSelect = False
        Me.ListView_log.Name = "ListView_log"
        Me.ListView_log.Size = New System.Drawing.Size(408, 200)
        Me.ListView_log.TabIndex = 4
        '
        'Button_AllList
        '
        Me.Button_AllList.Location = New System.Drawing.Point(144, 8)
        Me.Button_AllList.Name = "Button_AllList"
        Me.Button_AllList.Size = New System.Drawing.Size(56, 24)
        Me.Button_AllList.TabIndex = 3
        Me.Button_AllList.Text = "更新"
        '
        'Button_mirror
        '
        Me.Button_mirror.Location = New System.Drawing.Point(344, 8)
        Me.Button_mirror.Name = "Button_mirror"
        Me.Button_mirror.Size = New System.Drawing.Size(56, 24)
        Me.Button_mirror.TabIndex = 6
        Me.Button_mirror.Text = "鏡抽出"
        '
        'CheckBox_jimaku
        '
        Me.CheckBox_jimaku.Location = New System.Drawing.Point(216, 16)
        Me.CheckBox_jimaku.Name = "CheckBox_jimaku"
        Me.CheckBox_jimaku.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_jimaku.TabIndex = 4
        Me.CheckBox_jimaku.Text = "字幕"
        '
        'CheckBox_img
        '
        Me.CheckBox_img.Location = New System.Drawing.Point(280, 16)
        Me.CheckBox_img.Name = "CheckBox_img"
        Me.CheckBox_img.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_img.TabIndex = 5
        Me.CheckBox_img.Text = "画像"
        '
        'Button_nagashi
        '
        Me.Button_nagashi.Location = New System.Drawing.Point(72, 8)
        Me.Button_nagashi.Name = "Button_nagashi"
        Me.Button_nagashi.Size = New System.Drawing.Size(64, 24)
        Me.Button_nagashi.TabIndex = 2
        Me.Button_nagashi.Text = "連続読上"
        '
        'LogForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(408, 240)
        Me.Controls.Add(Me.Button_nagashi)
        Me.Controls.Add(Me.CheckBox_img)
        Me.Controls.Add(Me.CheckBox_jimaku)
        Me.Controls.Add(Me.Button_mirror)
        Me.Controls.Add(Me.Button_AllList)
        Me.Controls.Add(Me.ListView_log)
        Me.Controls.Add(Me.Button_Repeat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(416, 248)
        Me.Name = "LogForm"
        Me.Text = "履歴"
        Me.ResumeLayout(False)

    End Sub

End Class
