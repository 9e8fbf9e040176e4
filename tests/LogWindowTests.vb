Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms
Imports RalvoDex
Imports Xunit

''' <summary>
''' Checks what the log window (m.f) reads aloud: Button_Repeat reads the selected reply,
''' Button_nagashi reads on to the last one, Button_mirror lists addresses, and the main window's
''' skip button ends the speech program.
''' </summary>
Public Class LogWindowTests
    ''' <summary>
    ''' Reads one list item with Button_Repeat, checks that the clipboard matches Read.txt, and
    ''' returns the text without its trailing line breaks.
    ''' </summary>
    Private Shared Function Read(m As FormMain, index As Integer) As String
        m.f.ListView_log.Items(index).Selected = True
        m.f.Button_Repeat.PerformClick()
        Dim text = Ui.Log("Read.txt")
        Assert.Equal(text, Clipboard.GetText())
        Return text.TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Function

    <Fact>
    Public Sub ReadWritesTheReplyWithItsReadings()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       m.TextBox_BefRead.Text = "&N番　"
                       m.TextBox_AftRead.Text = "おわり"
                       m.oForm_jimaku.CheckBox_AddImg.Checked = True
                       ' Makes sure the image folder under the start-up path exists before the
                       ' fetch saves 101.png.
                       Ui.ImageDir()
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       m.Button_Log.PerformClick()
                       Dim items = m.f.ListView_log.Items
                       Assert.Equal(4, items.Count)
                       ' The sub items are the reply number, the body with its leading blank
                       ' lines, and the image file name after a line break.
                       Assert.Equal({"2", vbCrLf & vbCrLf & vbCrLf & vbCrLf & "画像のレス" & vbCrLf, vbCrLf & "101.png"},
                                    items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                       Assert.Equal(vbCrLf & vbCrLf & ">一つめのレス" & vbCrLf & "そうだね-1" & vbCrLf, items(2).SubItems(1).Text)

                       Dim text = Read(m, 1)
                       Assert.StartsWith("新着4　2番　画像レス　", text)
                       Assert.EndsWith("画像のレス" & vbCrLf & "おわり", text)
                       text = Read(m, 2)
                       Assert.StartsWith("新着3　3番　" & vbCrLf & vbCrLf & "いんよう　一つめのレス", text)

                       m.CheckBox_InyouReadOnOff.Checked = False
                       text = Read(m, 2)
                       Assert.Contains("いんよう　" & vbCrLf & "そうだね-1", text)
                       Assert.DoesNotContain("一つめのレス", text)

                       ' With a limit of 4, the body "一つめのレス" is cut to "一つ" and followed by
                       ' "いかりゃく"; the limit is set back to 0 before the next reads.
                       m.Textbox_ResLesBit.Text = "4"
                       m.TextBox_ResLesRead.Text = "いかりゃく"
                       Assert.EndsWith(vbCrLf & "一ついかりゃくおわり", Read(m, 0))
                       m.Textbox_ResLesBit.Text = "0"

                       ' A wait setting of 1000 ends item 0's reading with five commas; switching
                       ' to Radio_Byte with 4 gives two. Each setting is followed by a fetch
                       ' before the read.
                       m.Textbox_ResWaitA.Text = "1000"
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       Assert.EndsWith("おわり,,,,,", Read(m, 0))
                       m.Radio_Byte.Checked = True
                       m.TextBox_ResWaitB.Text = "4"
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       Assert.EndsWith("おわり,,", Read(m, 0))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadOnReadsFromTheSelectionToTheLastReply()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       Ui.Fetch(m, board.Url & "a/res/104.htm")
                       m.Button_Log.PerformClick()
                       ' Reading on from item 1 of four changes the button to "停止" and back to
                       ' "連続読上" when done; PubRemainRes ends at 1, and Read.txt holds the last
                       ' reply, the one with the address.
                       m.f.ListView_log.Items(1).Selected = True
                       m.f.Button_nagashi.PerformClick()
                       Assert.Equal("停止", m.f.Button_nagashi.Text)
                       Ui.ReadOn(m)
                       Assert.Equal("連続読上", m.f.Button_nagashi.Text)
                       Assert.Equal(1, m.PubRemainRes)
                       Dim text = Ui.Log("Read.txt")
                       Assert.StartsWith("次のレス　" & vbCrLf & "鏡はこちら http://example.org:8080/live", text)
                       Assert.Equal(text, Clipboard.GetText())
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub MirrorsListsTheAddressesInTheLog()
        Using board As New Board()
            ' The page is named without its query, since Board ignores the query string and serves
            ' this file for "?res=105".
            board.AddReply("tv/juntv.php", "<blockquote>ポート末尾 http://example.net:8888</blockquote>", Ui.Sjis)
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       ' The log window is opened before the fetch.
                       m.Button_Log.PerformClick()
                       Ui.Fetch(m, board.Url & "tv/juntv.php?res=105")
                       m.f.Button_mirror.PerformClick()
                       ' The Mirrors form is held in the log window's private field MF.
                       Dim mirrors = CType(Ui.Field(m.f, "MF").GetValue(m.f), Mirrors)
                       Assert.True(mirrors.Visible)
                       Assert.Equal("http://example.org:8080/" & vbCrLf & "http://example.net:8888/" & vbCrLf, mirrors.TextBox_mirrors.Text)
                       Assert.Equal({"4", "5"}, m.f.ListView_log.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
                       Assert.Contains("鏡はこちら http://example.org:8080/live", Read(m, 0))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SkipEndsTheSpeechProgram()
        ' A copy of /bin/sleep named SofTalkw is started for 60 seconds, so a process with that
        ' name is running; Button_ESC must end it within 5 seconds and set the title, and
        ' Button_AllStop afterwards leaves that title as it is.
        Dim exe = Path.Combine(Path.GetTempPath(), "softalk-" & Guid.NewGuid().ToString("N"), "SofTalkw")
        Directory.CreateDirectory(Path.GetDirectoryName(exe))
        File.Copy("/bin/sleep", exe)
        Dim speech = Process.Start(New ProcessStartInfo(exe, "60") With {.UseShellExecute = False})
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   m.Button_ESC.PerformClick()
                   Assert.True(speech.WaitForExit(5000))
                   Assert.Equal("読み飛ばし", m.Text)
                   m.Button_AllStop.PerformClick()
                   Assert.Equal("読み飛ばし", m.Text)
               End Sub)
    End Sub
End Class
