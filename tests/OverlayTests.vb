Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports RalvoDex
Imports Xunit

''' <summary>
''' Checks the two overlay forms owned by jimaku: the subtitle form f_NoVisFm and the picture form
''' f_NoVisFmimg. They are shown by jimaku's buttons and by reading replies from the log window.
''' </summary>
Public Class OverlayTests
    ''' <summary>
    ''' The overlay forms are private fields of jimaku, so they are read through reflection.
    ''' </summary>
    Private Shared Function Overlay(j As jimaku, name As String) As Form
        Return CType(Ui.Field(j, name).GetValue(j), Form)
    End Function

    <Fact>
    Public Sub SubtitleIsSizedToItsTextAndKeyedOffTheOutline()
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   m.Button_jimaku.PerformClick()
                   Dim j = m.oForm_jimaku
                   Dim subtitle = Overlay(j, "f_NoVisFm")
                   j.textbox_jimaku.Text = "字幕のテスト"
                   ' For an outline of (255, 0, 128) the subtitle form uses (254, 1, 129) as
                   ' transparency key and back color: 255 drops by one, while 0 and 128 rise by
                   ' one.
                   j.ColorBox_fuchi.BackColor = Color.FromArgb(255, 0, 128)
                   j.Button_hyouji.PerformClick()
                   Assert.True(subtitle.Visible)
                   ' The expected size uses the same font, a 2000 width limit and a default
                   ' StringFormat, with CInt rounding each side.
                   Dim size = subtitle.CreateGraphics().MeasureString(j.textbox_jimaku.Text, j.FontSet, 2000, New StringFormat())
                   Assert.Equal(New Size(CInt(size.Width), CInt(size.Height)), subtitle.Size)
                   Assert.Equal(Color.FromArgb(254, 1, 129).ToArgb(), subtitle.TransparencyKey.ToArgb())
                   Assert.Equal(subtitle.TransparencyKey, subtitle.BackColor)

                   ' With empty text the shown form keeps its last size instead of shrinking.
                   j.textbox_jimaku.Text = ""
                   j.Button_hyouji.PerformClick()
                   Assert.True(subtitle.Visible)
                   Assert.Equal(New Size(CInt(size.Width), CInt(size.Height)), subtitle.Size)
                   ' Once hidden, the empty text does not show the form again.
                   j.Button_hihyouji.PerformClick()
                   Assert.False(subtitle.Visible)
                   j.Button_hyouji.PerformClick()
                   Assert.False(subtitle.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadingShowsTheReplyAsASubtitleAndHidesItAfterTheSetTime()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       Dim j = m.oForm_jimaku
                       Dim subtitle = Overlay(j, "f_NoVisFm")
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       m.Button_Log.PerformClick()
                       m.f.CheckBox_jimaku.Checked = True
                       m.f.ListView_log.Items(0).Selected = True
                       m.f.Button_Repeat.PerformClick()
                       Assert.True(subtitle.Visible)
                       ' The subtitle text is the reply body as the log list holds it, with its
                       ' surrounding line breaks.
                       Assert.Equal(vbCrLf & "一つめのレス" & vbCrLf, j.textbox_jimaku.Text)

                       ' With the log window box off but CheckBox_AddJimaku on, reading on still
                       ' shows the subtitle, ending on the reply with the address.
                       j.NotShowJimaku()
                       m.f.CheckBox_jimaku.Checked = False
                       j.CheckBox_AddJimaku.Checked = True
                       m.f.ListView_log.Items(2).Selected = True
                       m.f.Button_nagashi.PerformClick()
                       Ui.ReadOn(m)
                       Assert.True(subtitle.Visible)
                       Assert.Contains("鏡はこちら", j.textbox_jimaku.Text)

                       ' Read.txt is deleted so that its absence later shows nothing was written.
                       ' With these three settings, reading on ends with the subtitle hidden but
                       ' its text kept.
                       File.Delete(Path.Combine("Log", "Read.txt"))
                       j.CheckBox_NotYomiko.Checked = True
                       j.CheckBox_BackJimaku.Checked = True
                       j.TextBox_BackTime.Text = "1"
                       m.f.ListView_log.Items(1).Selected = True
                       m.f.Button_nagashi.PerformClick()
                       Ui.ReadOn(m)
                       Assert.False(subtitle.Visible)
                       Assert.Contains("鏡はこちら", j.textbox_jimaku.Text)
                       Assert.False(File.Exists(Path.Combine("Log", "Read.txt")))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ImageIsShownAtItsOwnOrFittedSize()
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   Dim j = m.oForm_jimaku
                   Dim picture = Overlay(j, "f_NoVisFmimg")
                   m.Button_jimaku.PerformClick()
                   ' Two blank bitmaps are saved in the working folder, named by their width.
                   For Each s In {New Size(800, 600), New Size(400, 1000)}
                       Using b As New Bitmap(s.Width, s.Height)
                           b.Save(s.Width & ".png", ImageFormat.Png)
                       End Using
                   Next
                   j.TextBox_imgOpen.Text = Path.GetFullPath("800.png")
                   j.Button_imghyouji.PerformClick()
                   Assert.True(picture.Visible)
                   Assert.Equal(New Size(800, 600), picture.Size)
                   ' With RadioButton_SQ, images are scaled to fit 300 by 300 keeping their ratio:
                   ' 800x600 uses 300/800 = 0.375, giving 300x225; 400x1000 uses 300/1000 = 0.3,
                   ' giving 120x300.
                   j.RadioButton_SQ.Checked = True
                   j.Button_imghyouji.PerformClick()
                   Assert.Equal(New Size(300, 225), picture.Size)
                   j.TextBox_imgOpen.Text = Path.GetFullPath("400.png")
                   j.Button_imghyouji.PerformClick()
                   Assert.Equal(New Size(120, 300), picture.Size)
                   j.Button_imghihyouji.PerformClick()
                   Assert.False(picture.Visible)

                   ' An unreadable file sets an error title, clears the path box and leaves the
                   ' picture hidden.
                   File.WriteAllText("broken.png", "not an image")
                   j.TextBox_imgOpen.Text = Path.GetFullPath("broken.png")
                   j.Button_imghyouji.PerformClick()
                   Assert.Equal("error:画像ファイルを読み込めませんでした", j.Text)
                   Assert.Equal("", j.TextBox_imgOpen.Text)
                   Assert.False(picture.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadingShowsTheRepliesSavedImage()
        Using board As New Board()
            Ui.Run(Sub()
                       Dim m = Ui.Start()
                       Dim j = m.oForm_jimaku
                       Dim picture = Overlay(j, "f_NoVisFmimg")
                       Dim saved = Path.Combine(Ui.ImageDir(), "101.png")
                       ' CheckBox_AddImg makes the fetch save 101.png under ImageDir; reading
                       ' reply 2 with the log window's image box on puts that path in the box and
                       ' shows the picture at its own size.
                       j.CheckBox_AddImg.Checked = True
                       Ui.Fetch(m, board.Url & "img/res/101.htm")
                       m.Button_Log.PerformClick()
                       m.f.CheckBox_img.Checked = True
                       m.f.ListView_log.Items(1).Selected = True
                       m.f.Button_Repeat.PerformClick()
                       Assert.Equal(saved, j.TextBox_imgOpen.Text)
                       Assert.True(picture.Visible)
                       Assert.Equal(New Size(64, 48), picture.Size)

                       ' With the log window's image box off but CheckBox_AddImg still on, reading
                       ' on also shows the saved image.
                       j.notshowimg()
                       j.TextBox_imgOpen.Text = ""
                       m.f.CheckBox_img.Checked = False
                       m.f.ListView_log.Items(1).Selected = True
                       m.f.Button_nagashi.PerformClick()
                       Ui.ReadOn(m)
                       Assert.Equal(saved, j.TextBox_imgOpen.Text)
                       Assert.True(picture.Visible)
                   End Sub)
        End Using
    End Sub
End Class
