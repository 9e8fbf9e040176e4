' Fetches a board thread page over HTTP, picks out the posts that are newer than the last saved
' post count, and appends their text to a per-thread log file. It then lists that log in the log
' window and steps through it on a timer for reading aloud and for caption and image display.
' Execute runs these steps in order: DefValue, URLCheck, ServerCheck, GetAllText, ReadRes,
' Get_threData, and then ReadFormLog with RenYomi. Get_threData reads the page line by line and
' hands each line to a parser chosen by the server code; the parser adds to the shared HonbunStr
' field. Timer1 repeats Execute on a countdown, and Timer_douki advances the list selection.
' Settings live in a line-ordered ini file, so Readini and SaveIni must keep the same line
' sequence.
Imports System.IO
Imports System.Text
Imports System.Net

''' <summary>
''' Run state lives in the fields below and is shared by Execute, the parsers and both timers. Apart
''' from the ByRef counters given to the parsers, methods pass data to each other only through these
''' fields.
''' </summary>
Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Log file name for the current thread, set by GetAllText. It also serves as the suffix of the
    ''' post-count file, so "123.txt" pairs with "Res123.txt".
    ''' </summary>
    Dim AllText As String
    Dim ReadText As String
    Dim Ini As String
    Dim DirLog As String
    Dim DirSrc As String

    Dim INI_FormLocation As String
    Dim INI_TimerSet As String
    Dim INI_TimerOnOff As String
    Dim INI_BefRead As String
    Dim INI_AftRead As String
    Dim INI_ShowLogForm As String
    Dim INI_LogFormSize As String

    ''' <summary>
    ''' Server code set by ServerCheck. It is 0 for no match, 1 to 4 for the first list, 10 to 17
    ''' for the second and 20 to 29 for the third. It chooses the parser, the text encoding and the
    ''' label.
    ''' </summary>
    Dim CheckServer As Integer
    Dim CheckServerURL As Integer
    ''' <summary>
    ''' The three arrays are substring tables that ServerCheck searches in order, and the first
    ''' entry found in the URL wins. Short entries such as "img" or "dat" can therefore match many
    ''' URLs, so the order of entries decides the code.
    ''' </summary>
    Dim CheckServerHinan(3) As String
    Dim CheckServerNijiura(7) As String
    Dim CheckServerFutaba(9) As String
    Dim ErrorFlag As Boolean
    ''' <summary>
    ''' Number of posts already logged for this thread, loaded by ReadRes. Parsers emit only the
    ''' posts whose running ResCount is above it.
    ''' </summary>
    Dim NewRes As Integer
    Dim TimerCount As Integer
    Dim TimerInterval As Integer
    Dim FormLocationX As Integer
    Dim FormLocationY As Integer

    ''' <summary>
    ''' Set by a parser as soon as one post newer than NewRes is found; Get_threData and Execute
    ''' branch on it.
    ''' </summary>
    Dim ResRes As Boolean
    Dim Ichijiteishi As Boolean
    ''' <summary>
    ''' Set by GetFutaba on a line containing "delform", which ends the read loop in Get_threData
    ''' before the rest of the page is read.
    ''' </summary>
    Dim KoukokuEnd As Boolean
    Dim MeTitle As String = "ボイロふたば読子さん"
    Dim exeName As String
    ''' <summary>
    ''' Index of the next list row that Timer_douki_Tick will select.
    ''' </summary>
    Dim ListEnd As Integer
    ''' <summary>
    ''' Phase of Timer_douki_Tick. 0 means it is still stepping through rows, and 1 means the end
    ''' was reached or stop was pressed, so only the closing countdown runs.
    ''' </summary>
    Dim TimerSame As Integer
    ''' <summary>
    ''' Ticks counted in phase 1, compared with the caption form's TextBox_BackTime to decide when
    ''' to hide the image or caption.
    ''' </summary>
    Dim TimerSameCT As Integer
    ''' <summary>
    ''' Text of the new posts from one fetch, one text line per row. A row ending in "&lt;img&gt;"
    ''' names a downloaded image, and each post ends with a "&lt;end&gt;" row, which ReadFormLog
    ''' later splits on.
    ''' </summary>
    Dim HonbunStr As String = ""

    ''' <summary>
    ''' Lets GetHinanNEW and Getvillage skip the first "blockquote" line of the page without
    ''' counting it; Get_threData resets it to 0 before each fetch.
    ''' </summary>
    Dim SureSkipFlag As Integer = 0

    Public BefClipStr As String = "" 'クリップボードの比較用
    Public f As New LogForm(Me)
    Public oForm_jimaku As New jimaku()
    ''' <summary>
    ''' Execute sets this to 0, 1 or 2 from the radio choice and the matching wait box; it is public
    ''' for other forms to read.
    ''' </summary>
    Public bunki As Integer
    ''' <summary>
    ''' Passed to f.RepeatEx on each Timer_douki tick; Execute resets it to 0 before reading starts.
    ''' </summary>
    Public ReadTimeFlagM As Integer
    ''' <summary>
    ''' After a fetch this equals ResCount minus NewRes at the last new post, which is the number of
    ''' new posts. For example, with NewRes 5 and posts 6 and 7 new, it ends at 2.
    ''' </summary>
    Public PubRemainRes As Integer   'レス残り数

    ''' <summary>
    ''' Called from FormMain_Load and at the start of every Execute. CheckServer and ErrorFlag
    ''' therefore start from 0 and False on each run, and the file and folder names are set before
    ''' Readini or any file access uses them.
    ''' </summary>
    Sub DefValue()
        CheckServer = 0
        ErrorFlag = False
        ReadText = "Read.txt"
        DirLog = "Log"
        DirSrc = "src"
        Ini = "RalvoDex.ini"
        FormLocationX = Me.Location.X
        FormLocationY = Me.Location.Y

        CheckServerHinan(0) = "/futaba_a/"
        CheckServerHinan(1) = "/a/"
        CheckServerHinan(2) = "/t/"
        CheckServerHinan(3) = "/tv/"

        ' Searched only when the first table matched nothing. Within it, a URL containing both
        ' "img" and "dec" gets code 10, not 15, because the earlier index is checked first.
        CheckServerNijiura(0) = "img"
        CheckServerNijiura(1) = "dat"
        CheckServerNijiura(2) = "may.2chan.net/b/"
        CheckServerNijiura(3) = "jun.2chan.net/b/"
        CheckServerNijiura(4) = "jun.2chan.net/30/"
        CheckServerNijiura(5) = "dec"
        CheckServerNijiura(6) = "nov"
        CheckServerNijiura(7) = "may.2chan.net/id/"

        CheckServerFutaba(0) = "tmp"
        CheckServerFutaba(1) = "dat"
        CheckServerFutaba(2) = "may"
        CheckServerFutaba(3) = "jun"
        CheckServerFutaba(4) = "dec"
        CheckServerFutaba(5) = "nov"
        CheckServerFutaba(6) = "zip"
        CheckServerFutaba(7) = "cgi"
        CheckServerFutaba(8) = "up"
        CheckServerFutaba(9) = "img"

        Ichijiteishi = False

    End Sub

    Sub Execute()
        Cursor.Current = Cursors.WaitCursor

        'クリップボードをクリアにする ------------------------------------
        Clipboard.SetText(".") '.をセットするので少し待ちます
        ' The pause gives the clipboard write time to settle before IngProcess reads the clipboard
        ' back to compare it.
        System.Threading.Thread.Sleep(500)

        'クリップボードの比較。動作中なら実行しない。--------------------------
        Dim Ing As Boolean = True
        ' IngProcess compares the clipboard with BefClipStr and then stores the current text. The
        ' exit below depends on the Ing flag it returns.
        IngProcess(Ing, 0)
        If Ing = False Then
            Exit Sub
        End If


        Me.Text = MeTitle + "   実行します"

        ' Must run before URLCheck and ServerCheck so that an ErrorFlag or CheckServer value left
        ' by the previous run does not carry over.
        DefValue()

        ' Only an empty URL box stops the run here; every other URL goes on to classification.
        URLCheck()
        If ErrorFlag = True Then
            Exit Sub
        End If

        ' Restarting the countdown here means Timer1_Tick's next Execute comes a full interval
        ' after this run, whether this run was started by the timer or by the button.
        TimerCount = 0
        If CheckBox_TimerOnOff.Checked = True Then
            If Timer1.Enabled = False Then
                Timer1.Start()
            End If
        Else
            If Timer1.Enabled = True Then
                Timer1.Stop()
            End If
        End If

        ' Re-reads the interval box on every run, so an edited value takes effect on the next
        ' countdown without a restart.
        TimerInt()

        ' The relative Log and src folders must exist before ReadRes, kakikomi or any image
        ' download writes into them.
        ExistDir()

        ' With no match CheckServer stays 0, and Get_threData then treats the page through its
        ' GetFutaba branch with code page 932.
        ServerCheck()
        If ErrorFlag = True Then
            Exit Sub
        End If

        ' Must come before ReadRes, because the count file name is "Res" plus AllText.
        GetAllText()

        ' NewRes has to be loaded before Get_threData, since every parser compares ResCount with
        ' it.
        ReadRes()


        ' The text boxes never stay empty because their TextChanged handlers put "0" back, so an
        ' untouched box reads as 0 here and leaves bunki at 0.
        bunki = 0
        If Radio_Byte.Checked = True Then
            If CInt(TextBox_ResWaitB.Text) > 0 Then
                bunki = 2
            End If
        Else
            If CInt(Textbox_ResWaitA.Text) > 0 Then
                bunki = 1

            End If
        End If


        ' Fetches, parses, appends the new posts to the log and saves the new count; a connection
        ' failure sets ErrorFlag and stops the run.
        Get_threData()
        If ErrorFlag = True Then
            Exit Sub
        End If


        ' With new posts, ReadFormLog rebuilds the list from the whole log and RenYomi(1) starts
        ' reading at row NewRes, the first post not logged before. For example, if 5 posts were
        ' logged earlier and 2 were just added, the list has 7 rows and reading starts at row 5.
        ReadTimeFlagM = 0
        If ResRes = True Then
            ReadFormLog()
            RenYomi(1)

            'レス読みが無事終わってもフォームログから読まれます
            Me.Text = MeTitle + "   実行しました"
        Else
            ' With no new posts, f.NoResRead gets 2 or 1 when the no-post text box has text,
            ' depending on whether the spoken time is on. It gets 0 when that box is empty but the
            ' time is on; otherwise nothing is read.
            If TextBox_ResRes.Text <> "" Then
                If CBTime_onoff.Checked = True Then
                    f.NoResRead(2)
                Else
                    f.NoResRead(1)
                End If
                Me.Text = MeTitle + "   実行しました"
            Else
                If CBTime_onoff.Checked = True Then
                    f.NoResRead(0)
                    Me.Text = MeTitle + "   実行しました"
                Else
                    Me.Text = MeTitle + "   レスなしなので実行しませんでした"
                End If
            End If

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Sub URLCheck()
        'URLチェック空白
        If TextBox_URL.Text = "" Then
            ' Replacing the box text with a prompt sets ErrorFlag, and Execute then stops before
            ' the timer, folders or network are touched.
            Me.Text = MeTitle + "   URLが空白です"
            TextBox_URL.Text = "スレのURLをコピペしてね"
            ErrorFlag = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Searches the three tables in turn and stops at the first table with a hit. The added offsets
    ''' 1, 10 and 20 keep the groups apart, so the third entry of the second table becomes 12, and
    ''' the Select maps each code to its label.
    ''' </summary>
    Sub ServerCheck()
        '各サーバーチェック

        Dim i As Integer

        ' A match in this first table sets a code of 1 to 4, and the later tables are then not
        ' searched.
        For i = 0 To 3
            If TextBox_URL.Text.IndexOf(CheckServerHinan(i)) <> -1 Then
                CheckServer = i + 1
                Exit For
            End If
        Next i

        ' Reached only if the first table had no hit; the index plus 10 gives codes 10 to 17.
        If CheckServer = 0 Then
            For i = 0 To 7
                If TextBox_URL.Text.IndexOf(CheckServerNijiura(i)) <> -1 Then
                    CheckServer = i + 10
                    Exit For
                End If
            Next i
        End If

        ' Reached only if neither earlier table matched; the index plus 20 gives codes 20 to 29.
        If CheckServer = 0 Then
            For i = 0 To 9
                If TextBox_URL.Text.IndexOf(CheckServerFutaba(i)) <> -1 Then
                    CheckServer = i + 20
                    Exit For
                End If
            Next i
        End If

        ' Each code shown here has its own label, and any other value, including 0, shows the
        ' unknown label.
        Select Case CheckServer
            Case 1
                Label_server.Text = "避難所：新"
            Case 2
                Label_server.Text = "避難所：旧"
            Case 3
                Label_server.Text = "避難所：SQL"
            Case 4
                Label_server.Text = "ＴＶ：村"
            Case 10
                Label_server.Text = "二次裏：img"
            Case 11
                Label_server.Text = "二次裏：dat"
            Case 12
                Label_server.Text = "二次裏：may"
            Case 13
                Label_server.Text = "二次裏：jun"
            Case 14
                Label_server.Text = "二次裏：testJun"
            Case 15
                Label_server.Text = "二次裏：dec"
            Case 16
                Label_server.Text = "二次裏：nov"
            Case 17
                Label_server.Text = "二次裏：id"
            Case 20
                Label_server.Text = "双葉：tmp"
            Case 21
                Label_server.Text = "双葉：dat"
            Case 22
                Label_server.Text = "双葉：may"
            Case 23
                Label_server.Text = "双葉：jun"
            Case 24
                Label_server.Text = "双葉：dec"
            Case 25
                Label_server.Text = "双葉：nov"
            Case 26
                Label_server.Text = "双葉：zip"
            Case 27
                Label_server.Text = "双葉：cgi"
            Case 28
                Label_server.Text = "双葉：up"
            Case 29
                Label_server.Text = "双葉：img"
            Case Else
                Label_server.Text = "不明"
        End Select

        ' Only the title reports a URL with no match; ErrorFlag is left as it was, so Execute goes
        ' on.
        If CheckServer = 0 Then
            Me.Text = "指定URLがJUN避難所に対応していません。"
        End If

    End Sub

    ''' <summary>
    ''' Derives the log file name from the URL. Code 1 takes the text after the first "=", so
    ''' "...?res=123" gives "123.txt", and code 4 puts "sum" in front of the same piece. All other
    ''' codes take the last "/" segment up to its first ".", so ".../res/456.htm" gives "456.txt".
    ''' </summary>
    Sub GetAllText()
        Try
            If CheckServer = 1 Then
                Dim UrlSpl() As String
                UrlSpl = Split(TextBox_URL.Text, "=")
                AllText = UrlSpl(1) + ".txt"

            ElseIf CheckServer = 4 Then
                Dim UrlSpl() As String
                UrlSpl = Split(TextBox_URL.Text, "=")
                AllText = "sum" + UrlSpl(1) + ".txt"
            Else
                ' Split always returns at least one element, so this branch finds a last segment
                ' even for a URL without "/".
                Dim UrlSpl() As String
                UrlSpl = Split(TextBox_URL.Text, "/")
                Dim NameSpl() As String
                NameSpl = Split(UrlSpl(UrlSpl.Length - 1), ".")
                AllText = NameSpl(0) + ".txt"

            End If

        Catch ex As Exception
            ' Reached when codes 1 or 4 see a URL with no "=", where index 1 is out of range.
            ' Every such thread then shares this single log file and count file.
            AllText = "AllText.txt"
        End Try

    End Sub

    ''' <summary>
    ''' Reads the settings in the exact line order that SaveIni writes, as Shift_JIS (code page
    ''' 932). Any conversion error, such as CInt on a non-numeric line, ends the reading at that
    ''' point. The controls after that line keep their designer or previous values, and the Finally
    ''' block still closes the reader.
    ''' </summary>
    Sub Readini()
        If System.IO.File.Exists(Ini) = True Then
            Dim sr As New System.IO.StreamReader(Ini, System.Text.Encoding.GetEncoding(932))
            Dim line As String
            line = sr.ReadLine()
            Try
                FormLocationX = CInt(line)
                line = sr.ReadLine()
                FormLocationY = CInt(line)
                line = sr.ReadLine()
                Me.Location = New Point(FormLocationX, FormLocationY)
                TextBox_TimerSet.Text = line
                line = sr.ReadLine()
                TextBox_BefRead.Text = line
                line = sr.ReadLine()
                TextBox_AftRead.Text = line
                'ログ表示
                line = sr.ReadLine()
                ' The line read just before this one holds the log window's visibility as SaveIni
                ' wrote it, and it is read past without being used.
                line = sr.ReadLine()
                TextBox_ImgRead.Text = line
                line = sr.ReadLine()
                TextBox_DainariRead.Text = line
                line = sr.ReadLine()
                TextBox_ResRes.Text = line
                '空白不使用。一応残しておく。
                line = sr.ReadLine()
                ' The line before this one is a fixed placeholder from SaveIni. Only the exact
                ' text "False" selects Radio_Absolute; any other text, including a missing line,
                ' selects Radio_Byte.
                line = sr.ReadLine()
                If line = "False" Then
                    Radio_Absolute.Checked = True
                Else
                    Radio_Byte.Checked = True
                End If
                line = sr.ReadLine()
                Textbox_ResWaitA.Text = line
                line = sr.ReadLine()
                TextBox_ResWaitB.Text = line
                '空白不使用。一応残しておく。
                line = sr.ReadLine()
                ' The four checks skip SaveIni's four placeholder lines, and the fifth read is the
                ' first time checkbox. A file that ends early stops reading here and leaves the
                ' later controls untouched.
                If line Is Nothing Then
                    Exit Try
                End If
                line = sr.ReadLine()
                If line Is Nothing Then
                    Exit Try
                End If
                line = sr.ReadLine()
                If line Is Nothing Then
                    Exit Try
                End If
                line = sr.ReadLine()
                If line Is Nothing Then
                    Exit Try
                End If
                line = sr.ReadLine()
                If line Is Nothing Then
                    Exit Try
                End If
                ' Each time flag is assigned from its "True" or "False" text through VB
                ' string-to-Boolean conversion, in the same order SaveIni wrote them.
                CBTime_day.Checked = line
                line = sr.ReadLine()
                CBTime_hour.Checked = line
                line = sr.ReadLine()
                CBTime_min.Checked = line
                line = sr.ReadLine()
                CBTime_mon.Checked = line
                line = sr.ReadLine()
                CBTime_onoff.Checked = line
                line = sr.ReadLine()
                CBTime_sec.Checked = line
                line = sr.ReadLine()
                CBTime_yyyy.Checked = line
                changetime_onoff()
                '空白不使用。一応残しておく。
                line = sr.ReadLine()
                'ここからはjimaku.vbの項目
                line = sr.ReadLine()
                ' The read before this one passed the placeholder line. When the file has no
                ' caption settings at all, the caption form gets the same defaults that a missing
                ' ini file gives.
                If line Is Nothing Then
                    '字幕用の値がない場合、初期値をセットする
                    oForm_jimaku.FontSet = New Font("MS UI Gothic", 18, FontStyle.Regular)
                    oForm_jimaku.Label_font.Text = "MS UI Gothic 18px"
                    oForm_jimaku.ColorBox_mojiiro.BackColor = Color.White
                    oForm_jimaku.ColorBox_fuchi.BackColor = Color.Black

                    Exit Try
                End If

                ' Name, size and style are three lines. CInt rounds a fractional saved size, and
                ' the style number is cast to FontStyle, so the label shows the whole-number size.
                Dim font1 As String = line
                line = sr.ReadLine()
                Dim font2 As String = line
                line = sr.ReadLine()
                Dim font3 As String = line
                oForm_jimaku.FontSet = New Font(font1, CInt(font2), CType(CInt(font3), FontStyle))
                oForm_jimaku.Label_font.Text = oForm_jimaku.FontSet.Name + " " + CStr(CInt(oForm_jimaku.FontSet.Size)) + "px"

                line = sr.ReadLine()
                oForm_jimaku.TextBox_fuchi.Text = line

                'ColorBox
                line = sr.ReadLine()
                ' Six lines of 0 to 255 components, red, green and blue for the text colour and
                ' then for the edge colour, matching SaveIni's R, G and B writes.
                Dim ColorBox_mojiiro1 As Integer = CInt(line)
                line = sr.ReadLine()
                Dim ColorBox_mojiiro2 As Integer = CInt(line)
                line = sr.ReadLine()
                Dim ColorBox_mojiiro3 As Integer = CInt(line)
                line = sr.ReadLine()
                Dim ColorBox_fuchi1 As Integer = CInt(line)
                line = sr.ReadLine()
                Dim ColorBox_fuchi2 As Integer = CInt(line)
                line = sr.ReadLine()
                Dim ColorBox_fuchi3 As Integer = CInt(line)
                oForm_jimaku.ColorBox_mojiiro.BackColor = Color.FromArgb(ColorBox_mojiiro1, ColorBox_mojiiro2, ColorBox_mojiiro3)
                oForm_jimaku.ColorBox_fuchi.BackColor = Color.FromArgb(ColorBox_fuchi1, ColorBox_fuchi2, ColorBox_fuchi3)

                'jimakuパネル2行(16)
                line = sr.ReadLine()
                oForm_jimaku.TextBox_left.Text = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_Top.Text = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_imgLeft.Text = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_imgTop.Text = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_imgSize.Text = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_imgOpen.Text = line
                line = sr.ReadLine()
                ' Only the exact text "True" selects the original-size radio; anything else
                ' selects the other one, so the two stay mutually exclusive.
                If line = "True" Then
                    oForm_jimaku.RadioButton_original.Checked = True
                    oForm_jimaku.RadioButton_SQ.Checked = False
                Else
                    oForm_jimaku.RadioButton_original.Checked = False
                    oForm_jimaku.RadioButton_SQ.Checked = True
                End If
                '空白不使用。一応残しておく。
                line = sr.ReadLine()
                ' The read before this one passes the placeholder line that SaveIni writes between
                ' the radio value and the checkboxes.
                line = sr.ReadLine()
                oForm_jimaku.CheckBox_AddImg.Checked = line

                line = sr.ReadLine()
                oForm_jimaku.CheckBox_AddJimaku.Checked = line

                line = sr.ReadLine()
                oForm_jimaku.CheckBox_BackImg.Checked = line
                line = sr.ReadLine()
                oForm_jimaku.CheckBox_BackJimaku.Checked = line
                'read
                line = sr.ReadLine()
                oForm_jimaku.CheckBox_NotYomiko.Checked = line
                line = sr.ReadLine()
                oForm_jimaku.TextBox_BackTime.Text = line
                ''ここからはLogFormの項目ログフォーム
                line = sr.ReadLine()
                ' The two log window checkboxes follow the caption settings; LogJimaku and LogImg
                ' test them for Flag 0.
                f.CheckBox_img.Checked = line
                line = sr.ReadLine()
                f.CheckBox_jimaku.Checked = line
                line = sr.ReadLine()
                ' Files that end before the quote setting leave quote reading on and stop here.
                If line Is Nothing Then
                    CheckBox_InyouReadOnOff.Checked = True
                    Exit Try
                End If
                CheckBox_InyouReadOnOff.Checked = line
                line = sr.ReadLine()
                Textbox_ResLesBit.Text = line
                line = sr.ReadLine()
                TextBox_ResLesRead.Text = line
                line = sr.ReadLine()
                ' The second lead-in text is the last line; a file written before it existed keeps
                ' that box's current value.
                If line Is Nothing Then
                    Exit Try
                End If
                TextBox_BefRead2.Text = line
            Catch ex As Exception
                ' Any parse error lands here, with the message box as its only report; the values
                ' read before the failure stay applied.
                MsgBox(":設定ファイル読み込みエラー：特に問題なし")
            Finally
                sr.Close()
            End Try
        Else
            'iniファイルがなかった場合の初期値をいれます。
            TextBox_TimerSet.Text = "180"
            ' Defaults used when no ini file exists, including a 180 second interval. TimerInt
            ' still raises any interval under 60 to 60.
            TextBox_BefRead.Text = "次のレス　"
            TextBox_BefRead2.Text = "新着&R　"
            TextBox_ImgRead.Text = "画像レス　"
            TextBox_DainariRead.Text = "いんよう　"
            Radio_Absolute.Checked = True
            CheckBox_InyouReadOnOff.Checked = True
            oForm_jimaku.FontSet = New Font("MS UI Gothic", 18, FontStyle.Regular)
            oForm_jimaku.Label_font.Text = "MS UI Gothic 18px"
            oForm_jimaku.ColorBox_mojiiro.BackColor = Color.White
            oForm_jimaku.ColorBox_fuchi.BackColor = Color.Black

        End If

    End Sub

    ''' <summary>
    ''' Runs from FormMain_Closing and overwrites the file in the exact order Readini expects. The
    ''' fixed strings written below are placeholders that keep later values on their lines.
    ''' </summary>
    Sub SaveIni()
        Try
            FormLocationX = Me.Location.X
            FormLocationY = Me.Location.Y

            ' Append is False, so the whole file is rewritten on every close, in code page 932 to
            ' match Readini.
            Dim sw As New System.IO.StreamWriter(Ini, False, Encoding.GetEncoding(932))
            sw.WriteLine(FormLocationX)
            sw.WriteLine(FormLocationY)
            sw.WriteLine(TextBox_TimerSet.Text)
            sw.WriteLine(TextBox_BefRead.Text)
            sw.WriteLine(TextBox_AftRead.Text)
            ' Written only to keep later lines in place; Readini reads this line and ignores it.
            sw.WriteLine(f.Visible)
            sw.WriteLine(TextBox_ImgRead.Text)
            sw.WriteLine(TextBox_DainariRead.Text)
            sw.WriteLine(TextBox_ResRes.Text)
            'ここは残っているけど、不要。でも一応残しておく
            sw.WriteLine("Radio_XP.Checked not use")
            'ここまで
            sw.WriteLine(Radio_Byte.Checked)
            sw.WriteLine(Textbox_ResWaitA.Text)
            sw.WriteLine(TextBox_ResWaitB.Text)
            '空白不使用。一応残しておく。
            sw.WriteLine("Txt_SofX.Text")
            sw.WriteLine("Txt_SofY.Text")
            sw.WriteLine("Txt_SofW.Text")
            sw.WriteLine("Txt_SofH.Text")
            sw.WriteLine(CBTime_day.Checked)
            sw.WriteLine(CBTime_hour.Checked)
            sw.WriteLine(CBTime_min.Checked)
            sw.WriteLine(CBTime_mon.Checked)
            sw.WriteLine(CBTime_onoff.Checked)
            sw.WriteLine(CBTime_sec.Checked)
            sw.WriteLine(CBTime_yyyy.Checked)
            '空白不使用。一応残しておく。
            sw.WriteLine("exe")
            'ここからはjimaku.vbの項目
            sw.WriteLine(oForm_jimaku.FontSet.Name)
            ' The size is written as FontSet.Size, which may be fractional; Readini rounds it back
            ' with CInt.
            sw.WriteLine(oForm_jimaku.FontSet.Size)
            sw.WriteLine(oForm_jimaku.FontSet.Style)
            sw.WriteLine(oForm_jimaku.TextBox_fuchi.Text)
            'colorBox
            Dim ColorBox_mojiiro As Color = oForm_jimaku.ColorBox_mojiiro.BackColor
            Dim ColorBox_fuchi As Color = oForm_jimaku.ColorBox_fuchi.BackColor
            ' Colours are stored as separate R, G and B lines with no alpha, so Readini rebuilds
            ' them as opaque.
            sw.WriteLine(ColorBox_mojiiro.R)
            sw.WriteLine(ColorBox_mojiiro.G)
            sw.WriteLine(ColorBox_mojiiro.B)
            sw.WriteLine(ColorBox_fuchi.R)
            sw.WriteLine(ColorBox_fuchi.G)
            sw.WriteLine(ColorBox_fuchi.B)

            sw.WriteLine(oForm_jimaku.TextBox_left.Text)
            sw.WriteLine(oForm_jimaku.TextBox_Top.Text)
            sw.WriteLine(oForm_jimaku.TextBox_imgLeft.Text)
            sw.WriteLine(oForm_jimaku.TextBox_imgTop.Text)
            sw.WriteLine(oForm_jimaku.TextBox_imgSize.Text)
            sw.WriteLine(oForm_jimaku.TextBox_imgOpen.Text)
            sw.WriteLine(oForm_jimaku.RadioButton_original.Checked)
            '空白不使用。一応残しておく。
            sw.WriteLine("SamePeriod")
            '空白不使用。一応残しておく。
            sw.WriteLine(oForm_jimaku.CheckBox_AddImg.Checked)
            sw.WriteLine(oForm_jimaku.CheckBox_AddJimaku.Checked)
            sw.WriteLine(oForm_jimaku.CheckBox_BackImg.Checked)
            sw.WriteLine(oForm_jimaku.CheckBox_BackJimaku.Checked)
            sw.WriteLine(oForm_jimaku.CheckBox_NotYomiko.Checked)
            sw.WriteLine(oForm_jimaku.TextBox_BackTime.Text)

            'ここからはLogFormの項目
            sw.WriteLine(f.CheckBox_img.Checked)
            sw.WriteLine(f.CheckBox_jimaku.Checked)

            '最後にレス省略関連
            sw.WriteLine(CheckBox_InyouReadOnOff.Checked)
            sw.WriteLine(Textbox_ResLesBit.Text)
            sw.WriteLine(TextBox_ResLesRead.Text)
            sw.WriteLine(TextBox_BefRead2.Text)
            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '読み込んだレス数の呼出
    Sub ReadRes()
        ' The count file holds one number on its first line, for example "Log\Res123.txt"
        ' containing "5".
        Try
            If System.IO.File.Exists(DirLog + Path.DirectorySeparatorChar + "Res" + AllText) = True Then
                Dim srr As New System.IO.StreamReader(DirLog + Path.DirectorySeparatorChar + "Res" + AllText, System.Text.Encoding.GetEncoding(932))

                Dim line As String
                line = srr.ReadLine()
                ' CInt throws on a blank or non-numeric first line; the Catch then only shows a
                ' message, and NewRes keeps its value from the previous run.
                NewRes = CInt(line)

                srr.Close()
            Else
                ' With no count file, every post on the page counts as new, so the first fetch of
                ' a thread logs all of it.
                NewRes = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '新しく読んだレス数を記録
    Sub SaveRes(ByVal count As Integer)

        Try
            Dim swr As New System.IO.StreamWriter(DirLog + Path.DirectorySeparatorChar + "Res" + AllText, False, Encoding.GetEncoding(932))
            ' ResCount is one past the last counted post because it starts at 1. For example, 7
            ' counted posts leave ResCount at 8, and 7 is written, which the next ReadRes loads as
            ' NewRes.
            swr.WriteLine(count - 1)
            swr.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the page, decodes it and passes each line with its zero-based line number to the
    ''' parser for CheckServer. Afterwards it either appends HonbunStr to the log and saves the
    ''' count, or appends the no-post text to Read.txt.
    ''' </summary>
    Sub Get_threData()
        'スレの分析
        HonbunStr = ""
        ' The per-fetch accumulators reset here, so a run's output holds only what this fetch
        ' finds.
        PubRemainRes = 0
        SureSkipFlag = 0

        Try

            Dim request As HttpWebRequest
            Dim response As HttpWebResponse
            Try
                request = CType(WebRequest.Create(TextBox_URL.Text), HttpWebRequest)
                response = CType(request.GetResponse(), HttpWebResponse)
            Catch ex As Exception
                ' A failed connection also unchecks the auto timer, which stops Timer1 from
                ' retrying the same URL every interval.
                Timer1.Stop()
                CheckBox_TimerOnOff.Checked = False
                Me.Text = "指定URLに接続出来ません。処理とタイマーを停止しました。"
                ErrorFlag = True
                Exit Sub
            End Try

            Dim CheckServerEncodeChange As Integer
            ' Code page 51932 (EUC-JP) is used for codes 2 and 3, and 932 (Shift_JIS) for all
            ' others.
            If CheckServer = 1 Then
                ' The encoding is chosen once per fetch from CheckServer; code 0 for an unmatched
                ' URL also uses 932.
                CheckServerEncodeChange = 932
            ElseIf CheckServer = 2 Or CheckServer = 3 Then
                CheckServerEncodeChange = 51932
            Else
                CheckServerEncodeChange = 932
            End If

            Dim resStream As Stream = response.GetResponseStream()

            Dim enc As Encoding = Encoding.GetEncoding(CheckServerEncodeChange)
            Dim sr As StreamReader = New StreamReader(resStream, enc)
            Dim AllLine As String
            ' The line number starts at 0 and the parsers ignore lines at or below their
            ' thresholds (100, 120 or 40) as page header. ResCount starts at 1, so the first
            ' counted post is number 1.
            Dim LineCount As Integer = 0
            Dim ResCount As Integer = 1
            KoukokuEnd = False '長い広告対応
            ' Local to this call and passed ByRef to GetFutaba, so its skip-the-first-blockquote
            ' state starts fresh on every fetch.
            Dim ResMasflag As Integer = 0  'あぼーんじゃないレス
            ResRes = False

            AllLine = sr.ReadLine()

            Do
                ' Stops at the end of the stream or after GetFutaba sees "delform". KoukokuEnd is
                ' reset above, so an earlier fetch cannot end this one early.
                If AllLine Is Nothing Or KoukokuEnd = True Then
                    Exit Do
                End If
                ' Codes 1, 2 and 3, and 4 have their own parsers; every other code, including 0
                ' and the whole second and third tables, goes to GetFutaba.
                If CheckServer = 1 Then
                    GetHinanNEW(LineCount, AllLine, ResCount)

                ElseIf CheckServer = 2 Or CheckServer = 3 Then
                    GetHinanOLDSQL(LineCount, AllLine, ResCount)
                ElseIf CheckServer = 4 Then
                    Getvillage(LineCount, AllLine, ResCount)
                Else
                    GetFutaba(LineCount, AllLine, ResCount, ResMasflag)
                End If

                AllLine = sr.ReadLine()
                ' The counter advances after each line is passed, so a parser sees 0 for the first
                ' line.
                LineCount = LineCount + 1
            Loop

            sr.Close()
            ' With no new posts, Read.txt in the log folder gets the no-post text appended, and
            ' the post count file is left unchanged.
            If ResRes = False Then
                Dim sw As New System.IO.StreamWriter(DirLog + Path.DirectorySeparatorChar + ReadText, True, Encoding.GetEncoding(932))
                sw.WriteLine(TextBox_ResRes.Text)
                sw.Close()
            Else
                ' kakikomi runs before SaveRes, so the count is saved only after the log write has
                ' returned.
                kakikomi()
                SaveRes(ResCount)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Treats each line containing "blockquote" as one post and skips the first such line once per
    ''' fetch through SureSkipFlag. Every later post line advances ResCount, but only those above
    ''' NewRes add text to HonbunStr.
    ''' </summary>
    Sub GetHinanNEW(ByVal count As Integer, ByVal AllLine As String, ByRef ResCount As Integer)
        Try
            If count > 100 Then

                ' InStr returns the position, and any non-zero position counts as True in VB.
                If InStr(AllLine, "blockquote") Then
                    If SureSkipFlag = 0 Then
                        SureSkipFlag = 1
                        Exit Sub
                    End If

                    ' ResCount starts at 1 and only grows, so this test always passes; the NewRes
                    ' test below is the one that filters.
                    If ResCount > 0 Then
                        If ResCount > NewRes Then
                            ' Overwritten on each new post, so it ends as the number of new posts
                            ' in this fetch.
                            PubRemainRes = ResCount - NewRes

                            ResRes = True

                            ' Lines with "&nbsp" carry an image link before "<blockquote>". The
                            ' third ">" piece, without "</a", is the file name, fetched from the
                            ' URL part before "futaba.php" plus "src/". A failed download only
                            ' changes the title; the text is still logged.
                            If InStr(AllLine, "&nbsp") Then
                                Dim LineSpl() As String
                                LineSpl = Split(AllLine, "<blockquote>")
                                AllLine = ">" + LineSpl(1)
                                '画像の処理
                                If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                    Try
                                        Dim ImgSpl() As String
                                        Dim UrlSpl() As String
                                        Dim imgName As String
                                        ImgSpl = Split(LineSpl(0), ">")
                                        imgName = ImgSpl(2).Replace("</a", "")
                                        UrlSpl = Split(TextBox_URL.Text, "futaba.php")

                                        Dim wc As New System.Net.WebClient
                                        wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                        wc.Dispose()
                                        HonbunStr += imgName + "<img>" + ControlChars.CrLf
                                    Catch ex As Exception
                                        Me.Text = "画像ダウンロードエラー"
                                    End Try
                                End If
                            End If
                            '削除漢字
                            AllLine = AllLine.Replace("<font color=""#789922"">", "")
                            AllLine = AllLine.Replace("</font>", "")

                            Dim strArray() As String
                            Dim strArray2() As String
                            Dim DainariFlag As Integer

                            ' Splitting on ">" and keeping each piece up to "<" leaves the text
                            ' between tags. For example, "<blockquote>abc<br>&gt;def</blockquote>"
                            ' gives an empty row, "abc", then the quote text plus "def", and stops
                            ' at the piece with the closing tag.
                            strArray = Split(AllLine, ">")
                            For i As Integer = 0 To strArray.Length - 1
                                strArray2 = Split(strArray(i), "<")

                                Dim Rep_A As String
                                ' "&gt;" becomes the TextBox_DainariRead text; ReadFormLog and
                                ' SameJimaku turn that text back into ">".
                                Rep_A = strArray2(0).Replace("&gt;", TextBox_DainariRead.Text)
                                Rep_A = Rep_A.Replace("&#45;", "-")
                                HonbunStr += Rep_A + ControlChars.CrLf
                                ' The piece holding "</blockquote" is still emitted before the
                                ' loop ends, so the last line of the post is kept.
                                DainariFlag = strArray(i).IndexOf("</blockquote")
                                If DainariFlag <> -1 Then
                                    Exit For
                                End If
                            Next
                            ' One "<end>" row closes each post, and ReadFormLog makes one list row
                            ' per "<end>".
                            HonbunStr += "<end>" + ControlChars.CrLf
                        End If
                    End If
                    ' Counting every post line, new or not, keeps ResCount in step with the post
                    ' positions on the page.
                    ResCount = ResCount + 1
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as GetHinanNEW with a threshold of 120 lines. It splits image lines on
    ''' "blockquote" without brackets and takes the image base URL from the part before "juntv.php".
    ''' </summary>
    Sub Getvillage(ByVal count As Integer, ByVal AllLine As String, ByRef ResCount As Integer)
        Try
            If count > 120 Then
                If InStr(AllLine, "blockquote") Then
                    If SureSkipFlag = 0 Then
                        SureSkipFlag = 1
                        Exit Sub
                    End If
                    If ResCount > 0 Then
                        If ResCount > NewRes Then
                            PubRemainRes = ResCount - NewRes

                            ResRes = True

                            If InStr(AllLine, "&nbsp") Then
                                Dim LineSpl() As String
                                ' Without the angle brackets, LineSpl(1) starts with the ">" of
                                ' the opening tag, and the ">" added in front only adds an empty
                                ' piece to the text split.
                                LineSpl = Split(AllLine, "blockquote")
                                AllLine = ">" + LineSpl(1)
                                '画像の処理
                                If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                    Try
                                        Dim ImgSpl() As String
                                        Dim UrlSpl() As String
                                        Dim imgName As String
                                        ImgSpl = Split(LineSpl(0), ">")
                                        imgName = ImgSpl(2).Replace("</a", "")
                                        ' The image URL is the page URL up to "juntv.php", then
                                        ' "src/" and the file name; SrcFilePath gives the local
                                        ' target.
                                        UrlSpl = Split(TextBox_URL.Text, "juntv.php")

                                        Dim wc As New System.Net.WebClient
                                        wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                        wc.Dispose()
                                        HonbunStr += imgName + "<img>" + ControlChars.CrLf
                                    Catch ex As Exception
                                        Me.Text = "画像ダウンロードエラー"
                                    End Try
                                End If
                            End If
                            '削除漢字
                            AllLine = AllLine.Replace("<font color=""#789922"">", "")
                            AllLine = AllLine.Replace("</font>", "")

                            Dim strArray() As String
                            Dim strArray2() As String
                            Dim DainariFlag As Integer

                            strArray = Split(AllLine, ">")
                            For i As Integer = 0 To strArray.Length - 1
                                strArray2 = Split(strArray(i), "<")

                                Dim Rep_A As String
                                Rep_A = strArray2(0).Replace("&gt;", TextBox_DainariRead.Text)
                                Rep_A = Rep_A.Replace("&#45;", "-")

                                HonbunStr += Rep_A + ControlChars.CrLf
                                DainariFlag = strArray(i).IndexOf("</blockquote")
                                If DainariFlag <> -1 Then
                                    Exit For
                                End If
                            Next
                            HonbunStr += "<end>" + ControlChars.CrLf
                        End If
                    End If
                    ResCount = ResCount + 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Sub GetTVsummerOLD(ByVal count As Integer, ByVal AllLine As String, ByRef ResCount As Integer)
        Try
            If count > 30 Then
                '追加20080814
                If InStr(AllLine, "<table><tr><td nowrap") Then
                    If ResCount > 0 Then
                        If ResCount > NewRes Then

                            PubRemainRes = ResCount - NewRes

                            ResRes = True

                            ' Any line containing "src" is cut down to the part from
                            ' "<blockquote>" on, so the text loop below sees only the post body.
                            If InStr(AllLine, "src") Then
                                Dim LineSpl() As String
                                LineSpl = Split(AllLine, "<blockquote>")
                                AllLine = "<blockquote>" + LineSpl(1)
                                '画像の処理
                                If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                    Try
                                        Dim ImgSpl() As String
                                        Dim UrlSpl() As String
                                        Dim imgName As String
                                        ' For a piece such as '<a href="src/123.jpg"', splitting
                                        ' on "src/" and then on the quote gives "123.jpg".
                                        ImgSpl = Split(LineSpl(0), "src/")

                                        ImgSpl = Split(ImgSpl(1), """")
                                        imgName = ImgSpl(0)

                                        UrlSpl = Split(TextBox_URL.Text, "siokara.php")

                                        Dim wc As New System.Net.WebClient
                                        wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                        wc.Dispose()
                                        HonbunStr += imgName + "<img>" + ControlChars.CrLf
                                    Catch ex As Exception
                                        Me.Text = "画像ダウンロードエラー"
                                    End Try
                                End If
                            End If
                            '削除漢字

                            Dim Honbun() As String
                            ' Honbun(1) needs a "<blockquote>" in the line; without one the index
                            ' fails and the outer Catch shows a message box.
                            Honbun = Split(AllLine, "<blockquote>")

                            Honbun(1) = Honbun(1).Replace("<font color=""#789922"">", "")
                            Honbun(1) = Honbun(1).Replace("</font>", "")

                            Dim strArray() As String
                            Dim strArray2() As String
                            Dim DainariFlag As Integer

                            strArray = Split(Honbun(1), ">")
                            For i As Integer = 0 To strArray.Length - 1
                                strArray2 = Split(strArray(i), "<")

                                Dim Rep_A As String
                                Rep_A = strArray2(0).Replace("&gt;", TextBox_DainariRead.Text)
                                Rep_A = Rep_A.Replace("&#45;", "-")

                                HonbunStr += Rep_A + ControlChars.CrLf
                                DainariFlag = strArray(i).IndexOf("</blockquote")
                                If DainariFlag <> -1 Then
                                    Exit For
                                End If
                            Next


                            HonbunStr += "<end>" + ControlChars.CrLf
                        End If
                    End If
                    ResCount = ResCount + 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Sub GetHinanOLDSQL(ByVal count As Integer, ByVal AllLine As String, ByRef ResCount As Integer)
        Try
            If count > 40 Then


                If InStr(AllLine, "<table><tr><th>") Then
                    Dim strArray() As String
                    Dim pos As Integer
                    Dim Dainari_Flag As Boolean = False
                    strArray = Split(AllLine, ">")
                    ' The count test wraps the whole scan, so older posts are neither printed nor
                    ' searched for images.
                    If ResCount > NewRes Then

                        PubRemainRes = ResCount - NewRes

                        ResRes = True

                        ' The last two pieces are not scanned, which leaves the trailing markup
                        ' after the post out of the search.
                        For i As Integer = 0 To strArray.Length - 3
                            ' Once inside the body, each piece's text before "<" is emitted only
                            ' when non-empty, so line breaks do not add blank rows.
                            If Dainari_Flag Then
                                '長広告のbrの検出
                                Dim Dainari_strArray() As String
                                Dim Dainari_Rep_A As String

                                Dainari_strArray = Split(strArray(i), "<")
                                Dainari_Rep_A = Dainari_strArray(0).Replace("&gt;", TextBox_DainariRead.Text)
                                Dainari_Rep_A = Dainari_Rep_A.Replace("&#45;", "-")
                                If Dainari_Rep_A <> "" Then
                                    HonbunStr += Dainari_Rep_A + ControlChars.CrLf
                                End If

                            End If
                            ' Before the body, the piece that contains "<blockquote" only switches
                            ' the state; its own text is not emitted in that pass.
                            If Not Dainari_Flag Then
                                '大雑把本文検出
                                pos = strArray(i).IndexOf("<blockquote")
                                If pos <> -1 Then
                                    Dainari_Flag = True
                                End If
                                ' The piece after the one with this marker is the image link text,
                                ' and its name is read there.
                                pos = strArray(i).IndexOf("画像")
                                If pos <> -1 Then
                                    '画像名を表示
                                    '画像の処理
                                    If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                        Try
                                            Dim imgName As String
                                            Dim UrlSpl() As String
                                            imgName = strArray(i + 1).Replace("</a", "")

                                            'v.15.06.25追加            
                                            'gifの場合
                                            If imgName.IndexOf("gif") <> -1 Then
                                                ' GIF names are changed from ".gif" to ".ani.gif"
                                                ' before download, so the saved file and the logged
                                                ' name both carry the ".ani.gif" form.
                                                imgName = imgName.Replace(".gif", ".ani.gif")
                                            End If


                                            ' The base URL is everything before the first "res" in
                                            ' the page URL, and "src/" is appended to it.
                                            UrlSpl = Split(TextBox_URL.Text, "res")

                                            Dim wc As New System.Net.WebClient
                                            wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                            wc.Dispose()
                                            HonbunStr += imgName + "<img>" + ControlChars.CrLf
                                        Catch ex As Exception
                                            Me.Text = "画像ダウンロードエラー"
                                        End Try
                                    End If
                                End If
                            Else
                                '終了文検出
                                pos = strArray(i).IndexOf("</blockquote")
                                ' The piece holding the closing tag was already emitted above in
                                ' this same pass, because the emit check runs before this test.
                                If pos <> -1 Then
                                    Dainari_Flag = False
                                    Exit For
                                End If
                            End If
                        Next
                        HonbunStr += "<end>" + ControlChars.CrLf
                    End If
                    ResCount = ResCount + 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Used for every code not handled by the other parsers. It stops the fetch at "delform", skips
    ''' the first "blockquote" line through the caller's ResMasflag, and for new posts cuts the line
    ''' down to the body. Text is collected only from the "&lt;blockquote" piece onward.
    ''' </summary>
    Sub GetFutaba(ByVal count As Integer, ByVal AllLine As String, ByRef ResCount As Integer, ByRef ResMasflag As Integer)
        Try
            ' Lines up to 40 are ignored, which includes any "delform" or "blockquote" in the page
            ' header.
            If count > 40 Then

                '長文広告対策
                If InStr(AllLine, "delform") Then
                    ' KoukokuEnd makes Get_threData leave its read loop before the next line, so
                    ' no later post is counted.
                    KoukokuEnd = True
                    Exit Sub
                End If

                If InStr(AllLine, "blockquote") Then
                    'ここから本番

                    If ResMasflag = 0 Then
                        ' The skipped first post does not advance ResCount, so numbering starts at
                        ' the first reply, matching what SaveRes stores.
                        ResMasflag = 1
                        Exit Sub
                    End If

                    If ResCount > NewRes Then
                        ' Same running count as the other parsers, so after the loop it holds the
                        ' number of new posts.
                        PubRemainRes = ResCount - NewRes
                        ResRes = True

                        '実況ス対応
                        If CheckServer = 12 Then
                            ' Code 12 is the third entry of the second table. Its lines with
                            ' "small" keep the fourth "</a>" piece as the body, and the other
                            ' lines only lose "&nbsp;&nbsp;".
                            If InStr(AllLine, "small") Then
                                Dim LineSpl() As String
                                ' The image name is the third ">" piece of the second "</a>"
                                ' segment, used without removing "</a".
                                LineSpl = Split(AllLine, "</a>")
                                AllLine = "<blockquote>" + ">" + LineSpl(3)

                                '画像の処理
                                If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                    Try
                                        Dim ImgSpl() As String
                                        Dim UrlSpl() As String
                                        Dim imgName As String
                                        ImgSpl = Split(LineSpl(1), ">")
                                        imgName = ImgSpl(2)

                                        UrlSpl = Split(TextBox_URL.Text, "res")

                                        Dim wc As New System.Net.WebClient
                                        wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                        wc.Dispose()
                                        HonbunStr += imgName + "<img>" + ControlChars.CrLf
                                    Catch ex As Exception
                                        Me.Text = "画像ダウンロードエラー"
                                    End Try
                                End If

                            Else
                                ' Lines without "small" keep their markup apart from the double
                                ' spaces, and the blockquote scan below finds the body.
                                AllLine = AllLine.Replace("&nbsp;&nbsp;", "")

                            End If
                            ' The jump skips the general "&nbsp" handling below, so code 12 lines
                            ' are never cut twice.
                            GoTo jimaku_tuika
                        End If

                        ' Other image posts keep the third "</a>" piece as the body and take the
                        ' image name from the first piece.
                        If InStr(AllLine, "&nbsp") Then
                            Dim LineSpl() As String
                            '複数行にわたってのつながり。2008.05.02

                            LineSpl = Split(AllLine, "</a>")
                            ' Prefixing "<blockquote>" makes sure the scan below finds a start
                            ' piece in the cut-down line, at the cost of one empty leading row.
                            AllLine = "<blockquote>" + ">" + LineSpl(2)

                            '画像の処理
                            If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                                Try
                                    Dim ImgSpl() As String
                                    Dim UrlSpl() As String
                                    Dim imgName As String
                                    ImgSpl = Split(LineSpl(0), ">")
                                    imgName = ImgSpl(2).Replace("</a", "")
                                    UrlSpl = Split(TextBox_URL.Text, "res")

                                    Dim wc As New System.Net.WebClient
                                    wc.DownloadFile(UrlSpl(0) + "src/" + imgName, SrcFilePath(imgName))
                                    wc.Dispose()
                                    HonbunStr = HonbunStr + imgName + "<img>" + ControlChars.CrLf
                                Catch ex As Exception
                                    Me.Text = "画像ダウンロードエラー"
                                End Try
                            End If
                        End If
' Both paths meet here for the tag stripping and the text split that every new post goes through.
jimaku_tuika:
                        '削除漢字
                        AllLine = AllLine.Replace("<font color=""#789922"">", "")
                        AllLine = AllLine.Replace("</font>", "")

                        Dim strArray() As String
                        Dim strArray2() As String
                        Dim DainariFlag As Integer
                        ' Nothing before the piece containing "<blockquote" is emitted, which
                        ' keeps names and dates ahead of the body out of the log.
                        Dim bakuhatsuFlag As Boolean = False

                        strArray = Split(AllLine, ">")
                        For i As Integer = 0 To strArray.Length - 1
                            '爆発レス
                            If strArray(i).IndexOf("<blockquote") <> -1 Then
                                bakuhatsuFlag = True
                            End If


                            ' From the start piece on, each piece's text before "<" is emitted,
                            ' empty rows included. The loop still ends at the piece containing
                            ' "</blockquote".
                            If bakuhatsuFlag Then
                                strArray2 = Split(strArray(i), "<")

                                Dim Rep_A As String
                                Rep_A = strArray2(0).Replace("&gt;", TextBox_DainariRead.Text)
                                Rep_A = Rep_A.Replace("&#45;", "-")

                                HonbunStr += Rep_A + ControlChars.CrLf
                            End If
                            DainariFlag = strArray(i).IndexOf("</blockquote")
                            If DainariFlag <> -1 Then
                                Exit For
                            End If
                        Next


                        HonbunStr += "<end>" + ControlChars.CrLf
                    End If
                    ' Counted for every post line after the first, new or old, so positions stay
                    ' aligned with NewRes.
                    ResCount = ResCount + 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message + "Futaba エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Appends this fetch's HonbunStr to the thread log. WriteLine adds one more CrLf, so the next
    ''' fetch's first post begins with a blank row in the file. If the file cannot be opened, the
    ''' error reaches Get_threData's Catch.
    ''' </summary>
    Sub kakikomi()

        Dim sw As New System.IO.StreamWriter(DirLog + Path.DirectorySeparatorChar + AllText, True, Encoding.GetEncoding(932))
        Try
            ' Appending means the log keeps every earlier post, and ReadFormLog rebuilds the full
            ' list from it after each fetch.
            sw.WriteLine(HonbunStr)

        Catch ex As Exception
            Me.Text = ex.ToString

        Finally
            sw.Close()

        End Try
    End Sub


    ''' <summary>
    ''' Resolves an image name to a full path under the startup folder's src directory, so "123.jpg"
    ''' becomes that folder plus "123.jpg". A name that resolves outside it, such as "..\x.jpg", or
    ''' to the folder itself makes it throw, and the caller's Catch only sets the download error
    ''' title.
    ''' </summary>
    Private Function SrcFilePath(ByVal imgName As String) As String
        ' Adding one trailing separator makes the prefix check below match whole folder names, not
        ' a sibling folder whose name starts the same way.
        Dim baseDir As String = Path.GetFullPath(Path.Combine(Application.StartupPath, DirSrc)).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        Dim target As String = Path.GetFullPath(Path.Combine(baseDir, imgName))
        ' The length test rejects an empty or separator-only name that would resolve to the folder
        ' itself.
        If Not target.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) OrElse target.Length = baseDir.Length Then
            Throw New IOException("画像ファイル名が不正です")
        End If
        Return target
    End Function

    Sub ExistDir()
        Try
            ' Both folders are relative to the current directory. Each is created only when
            ' missing, and any failure only shows a message.
            If System.IO.Directory.Exists(DirLog) = False Then
                System.IO.Directory.CreateDirectory(DirLog)
            End If
            If System.IO.Directory.Exists(DirSrc) = False Then
                System.IO.Directory.CreateDirectory(DirSrc)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Fires every second, because FormMain_Load sets the interval to 1000. The title shows the
    ''' count, and Execute runs when it reaches TimerInterval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Text = MeTitle + "   [" + CStr(TimerCount) + "]"
        ' Execute resets TimerCount to 0 and the increment below makes it 1. With an interval of
        ' 180, the title then counts 1 to 180 before the next run, about 180 seconds.
        If TimerCount >= TimerInterval Then
            Execute()
        End If
        ' Executed after Execute as well, so the count restarts at 1 rather than 0.
        TimerCount += 1

    End Sub

    ''' <summary>
    ''' Converts the interval box to seconds with a floor of 60, so "30" gives 60 and "180" stays
    ''' 180. Non-numeric text also gives 60.
    ''' </summary>
    Sub TimerInt()
        Try
            TimerInterval = CInt(TextBox_TimerSet.Text)
            If TimerInterval < 60 Then
                TimerInterval = 60
            End If
        Catch ex As Exception
            TimerInterval = 60
        End Try

    End Sub

    ''' <summary>
    ''' Copies the whole of Read.txt in the log folder to the clipboard; with no file, the clipboard
    ''' is left as it was.
    ''' </summary>
    Sub CommandPrompt()

        Try
            If System.IO.File.Exists(DirLog + Path.DirectorySeparatorChar + ReadText) = True Then
                Dim srr As New System.IO.StreamReader(DirLog + Path.DirectorySeparatorChar + ReadText, System.Text.Encoding.GetEncoding(932))


                Dim line As String
                ' ReadToEnd takes the full file, so every no-post text appended by Get_threData
                ' goes onto the clipboard together.
                line = srr.ReadToEnd()
                Clipboard.SetText(line)

                srr.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message + "：読み上げファイル読み込みエラー")
        End Try

    End Sub

    'ボイロ連続処理
    Sub wariCommandPrompt(ByVal onoff As Boolean)
        ' Starts the program at the startup path named by exeName with a pause or resume argument,
        ' without a shell or console window.
        Try

            'ComSpec(cmd.exe)のパスを取得
            Dim psi As New System.Diagnostics.ProcessStartInfo()
            psi.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
            psi.UseShellExecute = False 'シェルを使用しない
            psi.CreateNoWindow = True 'コンソールを開かない

            ' This assignment replaces the ComSpec path set above, so the program at the startup
            ' path is what gets started.
            psi.FileName = Application.StartupPath + "\" + exeName
            ' True passes "/pause_now" and False passes "/resume_now"; in both cases the program's
            ' own path is the first argument.
            If onoff = True Then
                psi.Arguments = """" + Application.StartupPath + "\" + exeName + """" + "  /pause_now"
            Else
                psi.Arguments = Application.StartupPath + "\" + exeName + " /resume_now"
            End If

            'アプリケーションの起動
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
            ' Close frees this process object only; it neither waits for nor stops the started
            ' program.
            p.Close()

        Catch ex As Exception
            MsgBox(ex.Message + "：コマンドプロンプト実行時エラー")
        End Try

        ' Looks up the first process with the name below, and returns early when none is running.
        Try
            Dim speechProcName As String = "SofTalkw"
            Dim processes As Process() = Process.GetProcessesByName(speechProcName)
            If processes.Length = 0 Then
                Exit Sub
            End If
            Dim prc As Process = Process.GetProcessById(processes(0).Id)

        Catch ex As Exception
            MsgBox(ex.Message + ":EndProcess")
        End Try

    End Sub

    ''' <summary>
    ''' Kills the first running process named by speechProcName and shows com in the title. With
    ''' none running, it returns and the title stays as it was.
    ''' </summary>
    Sub EndProcess(ByVal com As String)
        Try

            Dim speechProcName As String = "SofTalkw"
            Dim processes As Process() = Process.GetProcessesByName(speechProcName)
            If processes.Length = 0 Then
                Exit Sub
            End If
            Dim prc As Process = Process.GetProcessById(processes(0).Id)

            'プロセスの強制終了
            prc.Kill()
            Me.Text = com

        Catch ex As Exception
            MsgBox(ex.Message + ":EndProcess")
        End Try
    End Sub

    ''' <summary>
    ''' Compares the clipboard with BefClipStr and then stores the current clipboard text. Each call
    ''' therefore compares against the text seen on the previous call, and an unchanged text changes
    ''' only the title.
    ''' </summary>
    Sub IngProcess(ByRef Ing As Boolean, ByVal Flag As Integer)
        Try
            If BefClipStr = Clipboard.GetText Then
                Me.Text = MeTitle + "  実行中なので実行しません"
            End If
            ' Saved after the compare, so the next call compares against this call's clipboard
            ' text.
            BefClipStr = Clipboard.GetText

        Catch ex As Exception
            MsgBox(ex.Message + ":EndProcess")
        End Try
    End Sub

    Private Sub Button_Execute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Execute.Click
        Execute()
    End Sub

    Private Sub Button_ESC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ESC.Click
        EndProcess("読み飛ばし")
    End Sub

    Private Sub Button_AllStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AllStop.Click
        '複数レス読みの停止

        '読み上げフォームの制御
        EndProcess("レス読みを終了しました")
        ' Moves Timer_douki_Tick to its closing phase, so the next tick stops stepping rows and
        ' runs the hide and restart steps instead.
        TimerSame = 1

    End Sub

    Private Sub Btn_damaru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FormMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, so settings changed during the session are written even if the
        ' window is closed during a run.
        SaveIni()
    End Sub

    Private Sub Button_Log_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Log.Click
        ShowLog()
    End Sub

    ''' <summary>
    ''' Settings are pushed to the log window only when it is being shown; the list and the log
    ''' file name are also pushed by ReadFormLog after each run.
    ''' </summary>
    Sub ShowLog()
        If f.Visible = False Then
            f.Visible = True
            f.BefRead = TextBox_BefRead.Text
            f.AftRead = TextBox_AftRead.Text
            f.DainariRead = TextBox_DainariRead.Text
            f.AllText = AllText
            f.DirLog = DirLog
            ReadFormLog()
        Else
            f.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the log window list from the whole thread log. Each text before an "&lt;end&gt;"
    ''' becomes one row, holding its number, its text, and the image name if the row contains
    ''' "&lt;img&gt;".
    ''' </summary>
    Sub ReadFormLog()
        Try
            ' With no log file yet, the list is left as it was.
            If System.IO.File.Exists(DirLog + Path.DirectorySeparatorChar + AllText) Then
                Dim sr As New System.IO.StreamReader(DirLog + Path.DirectorySeparatorChar + AllText, System.Text.Encoding.GetEncoding(932))
                Dim AllLine As String

                AllLine = sr.ReadToEnd()
                ' Skipped when the quote text is empty, because Replace throws on an empty search
                ' string.
                If TextBox_DainariRead.Text <> "" Then
                    AllLine = AllLine.Replace(TextBox_DainariRead.Text, ">")
                End If


                Dim strArray() As String
                Dim strArray2() As String
                ' The text after the last "<end>" is only the trailing line breaks, and the loop
                ' below stops one short to leave it out.
                strArray = Split(AllLine, "<end>")

                f.AllText = AllText
                ' Clear removes the columns as well as the rows, so the three columns are added
                ' again on every rebuild.
                f.ListView_log.Clear()
                f.ListView_log.View = View.Details

                f.ListView_log.Columns.Add("No", 30, HorizontalAlignment.Right)
                f.ListView_log.Columns.Add("レス", 350, HorizontalAlignment.Left)
                f.ListView_log.Columns.Add("img", 100, HorizontalAlignment.Left)

                ' For example, "a" CrLf "<end>" CrLf "x.jpg<img>" CrLf "b" CrLf "<end>" CrLf gives
                ' two rows. Row 1 has text "a" and no image. Row 2 has text CrLf "b" and image
                ' CrLf "x.jpg"; LogImg later removes those line breaks.
                For i As Integer = 0 To strArray.Length - 2

                    strArray2 = Split(strArray(i), "<img>")
                    ' Rows are added in order after Clear, so Items(i) below is the row just
                    ' added; i is also passed as its image index.
                    f.ListView_log.Items.Add(CStr(i + 1), i)

                    ' The part before "<img>" is the image name and the part after it is the text,
                    ' so they go into the image and text columns in that order.
                    If strArray(i).IndexOf("<img>") <> -1 Then
                        f.ListView_log.Items(i).SubItems.Add(strArray2(1))
                        f.ListView_log.Items(i).SubItems.Add(strArray2(0))
                    Else
                        f.ListView_log.Items(i).SubItems.Add(strArray(i))
                        f.ListView_log.Items(i).SubItems.Add("")
                    End If

                Next i
                sr.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '最初にタイマーの時間を決めておく
        Timer1.Interval = 1000
        ' DefValue has to come first, because it sets the ini file name and folder names that
        ' Readini and ShowLog use.
        DefValue()
        ' Readini sets the window position, the texts and the checkbox states before the log
        ' window is loaded or the time controls are updated.
        Readini()
        ' The first call shows the log window and pushes the settings and the list into it, and
        ' the second hides it again. The window starts hidden but already filled.
        ShowLog()
        ShowLog()
        changetime_onoff()
    End Sub

    Private Sub CheckBox_TimerOnOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_TimerOnOff.CheckedChanged
        ' Unchecking stops the countdown and shows [0]. Checking only starts Timer1, so the count
        ' resumes from its current value.
        If CheckBox_TimerOnOff.Checked = False Then
            If Timer1.Enabled = True Then
                Timer1.Stop()
            End If
            Me.Text = MeTitle + "   [0]"
        Else
            Timer1.Start()
        End If
    End Sub

    Private Sub TextBox_TimerSet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_TimerSet.KeyPress
        ' Only digits and backspace are accepted from the keyboard.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter as the timer box. KeyPress does not see pasted text, so a paste can still
    ''' put other characters in.
    ''' </summary>
    Private Sub Textbox_ResWaitA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textbox_ResWaitA.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_ResWaitB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_ResWaitB.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_TimerSet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_TimerSet.TextChanged
        ' Replacing empty text with "0" keeps the CInt calls in TimerInt and Execute from failing
        ' on a cleared box. Setting the text raises this handler once more, with "0", which ends
        ' it.
        If TextBox_TimerSet.Text = "" Then
            TextBox_TimerSet.Text = "0"
        End If
    End Sub

    Private Sub Textbox_ResWaitA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textbox_ResWaitA.TextChanged
        If Textbox_ResWaitA.Text = "" Then
            Textbox_ResWaitA.Text = "0"
        End If
    End Sub

    Private Sub TextBox_ResWaitB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ResWaitB.TextChanged
        If TextBox_ResWaitB.Text = "" Then
            TextBox_ResWaitB.Text = "0"
        End If
    End Sub

    Private Sub Textbox_ResLesBit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textbox_ResLesBit.TextChanged
        If Textbox_ResLesBit.Text = "" Then
            Textbox_ResLesBit.Text = "0"
        End If
    End Sub

    Private Sub CBTime_onoff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTime_onoff.CheckedChanged
        changetime_onoff()
    End Sub

    ''' <summary>
    ''' Enables the six part checkboxes only while the time option is on. Their checked values are
    ''' kept either way, so SaveIni stores them unchanged.
    ''' </summary>
    Sub changetime_onoff()
        If CBTime_onoff.Checked = True Then
            CBTime_day.Enabled = True
            CBTime_hour.Enabled = True
            CBTime_min.Enabled = True
            CBTime_mon.Enabled = True
            CBTime_sec.Enabled = True
            CBTime_yyyy.Enabled = True
        Else
            CBTime_day.Enabled = False
            CBTime_hour.Enabled = False
            CBTime_min.Enabled = False
            CBTime_mon.Enabled = False
            CBTime_sec.Enabled = False
            CBTime_yyyy.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the spoken timestamp from the checked parts, always in the order year, month, day,
    ''' hour, minute, second, each number followed by its kana unit. With hour and minute checked at
    ''' 14:05, the result is "14じ5ふん", with no zero padding.
    ''' </summary>
    Sub ReadTimeCheck(ByRef ReadTimeText As String)
        If CBTime_onoff.Checked = True Then
            ' Cleared only when the time option is on; otherwise the caller's string is returned
            ' unchanged.
            ReadTimeText = ""
            Try
                Dim dt As DateTime = DateTime.Now

                If CBTime_yyyy.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Year) + "ねん"
                End If
                If CBTime_mon.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Month) + "がつ"
                End If
                If CBTime_day.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Day) + "にち"
                End If
                If CBTime_hour.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Hour) + "じ"
                End If
                If CBTime_min.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Minute) + "ふん"
                End If
                If CBTime_sec.Checked = True Then
                    ReadTimeText = ReadTimeText + CStr(dt.Second) + "びょう"
                End If
            Catch ex As Exception
                MsgBox("時間読み：" + ex.Message)
            End Try
        End If

    End Sub

    Private Sub Button_jimaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_jimaku.Click
        ' FirstWake is set before the toggle on every button press, including presses that hide
        ' the caption form.
        oForm_jimaku.FirstWake = 1
        ShowJimaku()
    End Sub

    Sub ShowJimaku()
        If oForm_jimaku.Visible = False Then
            oForm_jimaku.Visible = True
        Else
            oForm_jimaku.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Puts the whole thread log into the caption form. It turns the quote text back into "&gt;",
    ''' removes the lead-in and trailing read texts, and removes each blank line followed by
    ''' "&lt;end&gt;".
    ''' </summary>
    Sub SameJimaku()
        Try
            If System.IO.File.Exists(DirLog + "\" + AllText) = True Then
                Dim srr As New System.IO.StreamReader(DirLog + "\" + AllText, System.Text.Encoding.GetEncoding(932))
                Dim line As String
                line = srr.ReadToEnd()
                srr.Close()

                ' Each Replace is skipped when its text box is empty, because Replace throws on an
                ' empty search string.
                If Me.TextBox_DainariRead.Text <> "" Then
                    line = line.Replace(Me.TextBox_DainariRead.Text, ">")
                End If

                If Me.TextBox_BefRead.Text <> "" Then
                    line = line.Replace(Me.TextBox_BefRead.Text, "")
                End If

                If Me.TextBox_AftRead.Text <> "" Then
                    line = line.Replace(Me.TextBox_AftRead.Text, "")
                End If

                ' Only an "<end>" that directly follows an empty row is removed together with the
                ' two line breaks before it.
                line = line.Replace(ControlChars.CrLf + ControlChars.CrLf + "<end>", "")

                oForm_jimaku.textbox_jimaku.Text = line

                oForm_jimaku.ShowJimaku()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Flag 0 shows the text only when the log window's caption checkbox is on, and Flags 1 and 2
    ''' only when the caption form's add checkbox is on. Any other flag does nothing.
    ''' </summary>
    Public Sub LogJimaku(ByVal movejimaku As String, ByVal Flag As Integer)

        '表示
        If Flag = 0 Then
            If f.CheckBox_jimaku.Checked Then
                ' Removing the doubled line breaks drops the empty rows that the parsers and
                ' kakikomi leave in the logged text.
                movejimaku = movejimaku.Replace(ControlChars.CrLf + ControlChars.CrLf, "")
                oForm_jimaku.textbox_jimaku.Text = movejimaku
                oForm_jimaku.ShowJimaku()
            End If
        End If
        '単読み
        If Flag = 1 Or Flag = 2 Then
            If oForm_jimaku.CheckBox_AddJimaku.Checked Then
                movejimaku = movejimaku.Replace(ControlChars.CrLf + ControlChars.CrLf, "")
                oForm_jimaku.textbox_jimaku.Text = movejimaku
                oForm_jimaku.ShowJimaku()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Flag 0 depends on the log window's image checkbox, and Flags 1 and 2 on the caption form's
    ''' add image checkbox. The name is resolved under the startup folder's src directory, where the
    ''' parsers save images.
    ''' </summary>
    Public Sub LogImg(ByVal moveimg As String, ByVal Flag As Integer)
        '表示
        If Flag = 0 Then
            If f.CheckBox_img.Checked = True Then
                ' The image column of a list row carries a leading line break from the log layout,
                ' which has to be removed before the name is joined into a path.
                moveimg = moveimg.Replace(ControlChars.CrLf, "")
                oForm_jimaku.TextBox_imgOpen.Text = Path.Combine(Application.StartupPath, DirSrc, moveimg)
                oForm_jimaku.ShowImg()
            End If
        End If

        '連続読上
        If Flag = 1 Or Flag = 2 Then
            If oForm_jimaku.CheckBox_AddImg.Checked = True Then
                moveimg = moveimg.Replace(ControlChars.CrLf, "")
                oForm_jimaku.TextBox_imgOpen.Text = Path.Combine(Application.StartupPath, DirSrc, moveimg)
                oForm_jimaku.ShowImg()
            End If
        End If

    End Sub

    'Flag 1:最新レス　0:選択レスから
    Sub RenYomi(ByVal Flag As Integer)
        ' Flag 0 starts from the row selected in the log window, and Flag 1 from row NewRes, the
        ' first post added by this fetch. Calling it while Timer_douki is running stops reading
        ' instead, which lets one button both start and stop.
        Try
            ' With Flag 0 and nothing selected, neither starting nor stopping happens.
            If Flag = 0 Then
                If f.ListView_log.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
            End If

            ' Rows are zero-based and the first NewRes rows hold posts logged earlier, so
            ' Items(NewRes) is the first new post.
            If Flag = 1 Then
                'レス選択
                f.ListView_log.Items(NewRes).Selected = True
                'レストップへ
                f.ListView_log.Select()
            End If


            '複数レス読み上げ
            If Timer_douki.Enabled = True Then
                ' Stopping here leaves Timer1 stopped even when the auto timer is on; only DTEnd
                ' and the tick's error path start it again.
                EndProcess("停止")
                Timer_douki.Stop()
                f.Button_nagashi.Text = "連続読上"
            Else
                f.Button_nagashi.Text = "停止"
                ' Timer1 is paused while reading, so Execute cannot refetch and rebuild the list
                ' during the read.
                If CheckBox_TimerOnOff.Checked = True Then
                    Timer1.Stop()
                End If
                If Flag = 0 Then
                    ' ListEnd points one row past the start row, so the first tick reads the start
                    ' row and then selects the next.
                    ListEnd = f.ListView_log.SelectedItems(0).Index + 1
                End If

                If Flag = 1 Then
                    ' For example, with NewRes 5, row 5 is selected above and the first tick moves
                    ' on to row 6.
                    ListEnd = NewRes + 1
                End If

                If oForm_jimaku.CheckBox_NotYomiko.Checked = True Then
                    ' With CheckBox_NotYomiko checked, each tick waits TextBox_BackTime seconds
                    ' ("5" gives 5000 ms, "0" one second); otherwise ticks come every second.
                    Timer_douki.Interval = Math.Max(CInt(oForm_jimaku.TextBox_BackTime.Text), 1) * 1000
                Else
                    Timer_douki.Interval = 1000
                End If

                ' Both counters reset here, so a new read starts in the stepping phase with an
                ' empty closing countdown.
                TimerSame = 0
                TimerSameCT = 0
                Timer_douki.Start()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer_douki_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_douki.Tick
        'スレの表示
        If TimerSame = 0 Then
            ' Each stepping tick asks the log window to read the selected row, then selects the
            ' next row. With 7 rows starting at row 5, tick 1 reads row 5 and selects row 6, and
            ' tick 2 reads row 6 and finds ListEnd equal to 7, which ends stepping.
            Try

                '読んだかどうかの判断
                Dim Ing As Boolean = True
                IngProcess(Ing, 1)
                If Ing = False Then
                    Exit Try
                End If

                ' The first argument is 1 when CheckBox_NotYomiko is off and 2 when it is on, with
                ' ReadTimeFlagM passed as the second.
                If oForm_jimaku.CheckBox_NotYomiko.Checked = False Then '青天井連続読み
                    f.RepeatEx(1, ReadTimeFlagM) 'MainReadContinue
                Else
                    f.RepeatEx(2, ReadTimeFlagM) 'MainReadfirst
                End If

                'スレが無事に開くと新着レスがあるとみなす。っていうかそれしかない
                If ListEnd = f.ListView_log.Items.Count Then
                    ' After the switch to phase 1, the block below runs in the same tick with
                    ' TimerSameCT at 0.
                    TimerSame = 1
                    Exit Try
                End If

                'レス選択
                f.ListView_log.Items(ListEnd).Selected = True
                ' Selection moves forward one row per tick, and the last selected row is read on
                ' the following tick.
                ListEnd += 1

                'レストップへ
                f.ListView_log.Select()

            Catch ex As Exception
                '読み上げフォームの制御
                If CheckBox_TimerOnOff.Checked = True Then
                    ' Any error while stepping, such as a row index out of range, ends the reading
                    ' the same way DTEnd does.
                    Timer1.Start()
                End If
                f.Button_nagashi.Text = "連続読上"
                Timer_douki.Stop()
            End Try

        End If

        Try
            ' Closing phase. With neither hide option on, reading ends at once. Otherwise it ends
            ' on the first tick where TimerSameCT has reached TextBox_BackTime: with "3" and
            ' one-second ticks, the hide happens on the fourth phase-1 tick, when TimerSameCT is
            ' 3.
            If TimerSame = 1 Then

                '読んだかどうかの判断
                Dim Ing As Boolean = True
                IngProcess(Ing, 1)
                If Ing = False Then
                    Exit Sub
                End If

                ' Both options unchecked means nothing needs to be hidden, so this tick finishes.
                If oForm_jimaku.CheckBox_BackImg.Checked = False And oForm_jimaku.CheckBox_BackJimaku.Checked = False Then
                    DTEnd()

                Else
                    If oForm_jimaku.CheckBox_BackImg.Checked = True Then
                        ' CInt of the box text is compared with the number of phase-1 ticks
                        ' already counted, so "0" hides on the first phase-1 tick.
                        If CInt(oForm_jimaku.TextBox_BackTime.Text) <= TimerSameCT Then
                            oForm_jimaku.notshowimg()
                            DTEnd()
                        End If
                    End If

                    If oForm_jimaku.CheckBox_BackJimaku.Checked = True Then
                        If CInt(oForm_jimaku.TextBox_BackTime.Text) <= TimerSameCT Then
                            oForm_jimaku.NotShowJimaku()
                            DTEnd()
                        End If
                    End If

                End If
                ' Counted only while Timer_douki is still running. DTEnd stops the timer, so a
                ' finished read never counts on.
                TimerSameCT += 1
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Ends continuous reading: it restores the button text, stops Timer_douki, and restarts the
    ''' countdown timer when the auto timer is on, undoing the pause made in RenYomi.
    ''' </summary>
    Sub DTEnd()
        f.Button_nagashi.Text = "連続読上"
        Timer_douki.Stop()
        'タイマー連続　最後に止めたけど、タイマー実行を再スタート
        If CheckBox_TimerOnOff.Checked = True Then
            ' Timer1 restarts with TimerCount unchanged, so the countdown continues from where it
            ' was paused.
            Timer1.Start()
        End If

    End Sub

End Class
