Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports RalvoDex
Imports Xunit

''' <summary>
''' Drives FormMain through Ui.Run against a local Board server. Each test clicks 実行
''' (Button_Execute) or calls the form's timer and time methods directly, then checks the Log files,
''' the window title, the log window list and the clipboard the program leaves behind.
''' </summary>
Public Class FetchTests
    ''' <summary>
    ''' Each row gives a page path on the Board, the log file the program writes for it, the text
    ''' Label_server must show, and the image file expected under Ui.ImageDir; the juntv row logs to
    ''' "sum105.txt", so its count file is "Ressum105.txt".
    ''' </summary>
    <Theory>
    <InlineData("img/res/101.htm", "101.txt", "二次裏：img", "101.png")>
    <InlineData("may.2chan.net/b/res/102.htm", "102.txt", "二次裏：may", "102.png")>
    <InlineData("futaba_a/futaba.php?res=103", "103.txt", "避難所：新", "103.png")>
    <InlineData("a/res/104.htm", "104.txt", "避難所：旧", "104.png")>
    <InlineData("tv/juntv.php?res=105", "sum105.txt", "ＴＶ：村", "105.png")>
    Public Sub ExecuteLogsTheRepliesAndReadsThemOneByOne(page As String, name As String, label As String, image As String)
        ' Ui.Run joins the UI thread before returning, so the server stays up for the whole body
        ' and is closed only afterwards.
        Using board As New Board()
            Ui.Run(Sub()
                       ' ImageDir sits under Application.StartupPath, not the fresh working
                       ' folder, so the image is deleted first; the later File.Exists check then
                       ' proves this run saved it.
                       File.Delete(Path.Combine(Ui.ImageDir(), image))
                       Dim m = Ui.Start()
                       m.oForm_jimaku.CheckBox_AddImg.Checked = True
                       m.TextBox_URL.Text = board.Url & page
                       m.Button_Execute.PerformClick()
                       Assert.Equal(label, m.Label_server.Text)
                       ' Replies end with "<end>"; four replies give four markers, and Split with
                       ' None always yields one more piece than markers, hence 5.
                       Dim replies = Ui.Log(name).Split({"<end>"}, StringSplitOptions.None)
                       Assert.Equal(5, replies.Length)
                       Assert.Contains("一つめのレス", replies(0))
                       Assert.Contains(image & "<img>", replies(1))
                       Assert.Contains("画像のレス", replies(1))
                       Assert.Contains("いんよう　一つめのレス" & vbCrLf & "そうだね-1", replies(2))
                       Assert.Contains("http://example.org:8080/live", replies(3))
                       ' The "Res"-prefixed file holds the reply count as text, 4 for this page.
                       Assert.Equal("4", Ui.Log("Res" & name).Trim())
                       Assert.True(File.Exists(Path.Combine(Ui.ImageDir(), image)))

                       Assert.Equal(4, m.f.ListView_log.Items.Count)
                       ' Execute also started continuous reading; ReadOn lets Timer_douki run out,
                       ' after which the log window button is back to "連続読上".
                       Ui.ReadOn(m)
                       Assert.Equal("連続読上", m.f.Button_nagashi.Text)
                       ' Read.txt holds the last text read, which starts with the default
                       ' TextBox_BefRead prefix and contains the last reply's address; the
                       ' clipboard gets the same text.
                       Dim read = Ui.Log("Read.txt")
                       Assert.StartsWith("次のレス　", read)
                       Assert.Contains("http://example.org:8080/live", read)
                       Assert.Equal(read, Clipboard.GetText())
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TheNextExecuteReadsOnlyTheAddedReply()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       ' Ui.Fetch stops Timer_douki right after the click, so continuous reading
                       ' does not run between the fetches.
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       Dim first = Ui.Log("101.txt")
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       ' A fetch that finds no new reply leaves the log exactly as it was.
                       Assert.Equal(first, Ui.Log("101.txt"))
                       ' The page is Shift-JIS, so the added line is written with Ui.Sjis;
                       ' AddReply puts it before the delform line, inside the thread.
                       board.AddReply("img/res/101.htm", "<td>No.6 <a class=del>del</a><blockquote>新しいレス</blockquote></td>", Ui.Sjis)
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       ' The log only grows, so everything past the earlier length is what this
                       ' fetch appended.
                       Dim added = Ui.Log("101.txt").Substring(first.Length)
                       Assert.Contains("新しいレス", added)
                       ' Exactly one non-blank piece between the markers means exactly one reply
                       ' was appended; the count file goes from 4 to 5.
                       Assert.Single(added.Split({"<end>"}, StringSplitOptions.RemoveEmptyEntries), Function(r) r.Trim() <> "")
                       Assert.Equal("5", Ui.Log("Res101.txt").Trim())
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ExecuteStopsOnAnEmptyOrUnreachableUrl()
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   Ui.Fetch(m, "")
                   Assert.EndsWith("URLが空白です", m.Text)
                   ' Each Ui.Run starts in a new empty folder, so a missing Log folder shows the
                   ' empty URL stopped before anything was written.
                   Assert.False(Directory.Exists("Log"))

                   ' The timer box is turned on first, so the test can see a connection failure
                   ' switch it back off and leave Timer1 stopped.
                   m.CheckBox_TimerOnOff.Checked = True
                   ' Port 1 on loopback serves as an address with no server.
                   Ui.Fetch(m, "http://127.0.0.1:1/img/res/1.htm")
                   Assert.Contains("接続出来ません", m.Text)
                   Assert.False(m.Timer1.Enabled)
                   Assert.False(m.CheckBox_TimerOnOff.Checked)
                   Assert.False(File.Exists(Path.Combine("Log", "1.txt")))
               End Sub)
    End Sub

    <Fact>
    Public Sub TimerRunsExecuteWhenTheCountReachesTheInterval()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       ' TimerInterval and TimerCount are private, so they are read and written
                       ' through reflection.
                       Dim interval = Ui.Field(m, "TimerInterval")
                       Dim count = Ui.Field(m, "TimerCount")
                       ' Starting from the default 180, a setting of 30 ends up as an interval of
                       ' 60, and the text "abc" also leaves 60.
                       m.TextBox_TimerSet.Text = "30"
                       m.TimerInt()
                       Assert.Equal(60, interval.GetValue(m))
                       m.TextBox_TimerSet.Text = "abc"
                       m.TimerInt()
                       Assert.Equal(60, interval.GetValue(m))

                       m.TextBox_TimerSet.Text = "90"
                       m.CheckBox_TimerOnOff.Checked = True
                       m.TextBox_URL.Text = board.Url & "img/res/101.htm"
                       ' With the timer box on, Execute does not enable Timer1 while continuous
                       ' reading runs; Timer1 is enabled only once ReadOn lets the reading finish.
                       m.Button_Execute.PerformClick()
                       Assert.False(m.Timer1.Enabled)
                       Ui.ReadOn(m)
                       Assert.True(m.Timer1.Enabled)
                       ' Timer1 is stopped so ticks are driven by hand, and Log is deleted so a
                       ' later Log file can only come from a tick.
                       m.Timer1.Stop()
                       Directory.Delete("Log", True)
                       Dim tick = GetType(FormMain).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       ' With an interval of 90, a count of 89 makes this tick only show "[89]" in
                       ' the title without fetching; the next tick reaches the interval and runs
                       ' Execute.
                       count.SetValue(m, 89)
                       tick.Invoke(m, {m.Timer1, EventArgs.Empty})
                       Assert.EndsWith("[89]", m.Text)
                       Assert.False(Directory.Exists("Log"))
                       ' These two settings are made before the tick that fetches; after it the
                       ' log exists and Timer_douki is running.
                       m.oForm_jimaku.CheckBox_NotYomiko.Checked = True
                       m.oForm_jimaku.TextBox_BackTime.Text = "0"
                       tick.Invoke(m, {m.Timer1, EventArgs.Empty})
                       Assert.True(File.Exists(Path.Combine("Log", "101.txt")))
                       Assert.True(m.Timer_douki.Enabled)
                       Ui.ReadOn(m)
                       Assert.True(m.Timer1.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NoNewReplyReadsTheNoReplyTextAndTheTime()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       ' The first fetch logs every reply, so each later fetch of the unchanged
                       ' page finds none.
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       ' With TextBox_ResRes set, a fetch with no new reply reads exactly that
                       ' text and copies it to the clipboard.
                       m.TextBox_ResRes.Text = "なし"
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       Assert.Equal("なし", Ui.Log("Read.txt").Trim())
                       Assert.Equal(Ui.Log("Read.txt"), Clipboard.GetText())

                       ' With the time reading on and only the hour box checked, "<n>じ" comes
                       ' before the no-reply text; with TextBox_ResRes empty, only the time is
                       ' read.
                       m.CBTime_onoff.Checked = True
                       m.CBTime_hour.Checked = True
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       Assert.Matches("^\d+じなし$", Ui.Log("Read.txt").Trim())
                       m.TextBox_ResRes.Text = ""
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       Assert.Matches("^\d+じ$", Ui.Log("Read.txt").Trim())

                       ' With the time off and TextBox_ResRes empty there is nothing to read, and
                       ' the title says the fetch was not run.
                       m.CBTime_onoff.Checked = False
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       Assert.EndsWith("レスなしなので実行しませんでした", m.Text)

                       m.CBTime_onoff.Checked = True
                       For Each box In {m.CBTime_yyyy, m.CBTime_mon, m.CBTime_day, m.CBTime_min, m.CBTime_sec}
                           box.Checked = True
                       Next
                       ' ReadTimeCheck takes the text by reference: with every part checked it is
                       ' replaced by year, month, day, hour, minute and second readings in that
                       ' order, and with CBTime_onoff off it is left untouched.
                       Dim text = "unchanged"
                       m.ReadTimeCheck(text)
                       Assert.Matches("^" & Now.Year & "ねん\d+がつ\d+にち\d+じ\d+ふん\d+びょう$", text)
                       m.CBTime_onoff.Checked = False
                       text = "unchanged"
                       m.ReadTimeCheck(text)
                       Assert.Equal("unchanged", text)
                   End Sub)
        End Using
    End Sub
End Class
