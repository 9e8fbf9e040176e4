' Reads a saved log, lists its entries that hold http or mms addresses in a ListView, and collects
' those addresses into a separate Mirrors window. Selecting a row and pressing Repeat or
' double-clicking builds a speech string from the row and many settings on the main form. That
' string overwrites Read.txt in DirLog, and the main form is asked to run its command and show the
' caption and image. The quote, prefix and suffix strings, DirLog and AllText must be set before
' the mirror scan. Closing only hides the window, so the same instance and its list survive.
Imports System.IO

Partial Public Class LogForm

''' <summary>
''' Text that stands for the '&gt;' quote mark: the mirror scan turns it into '&gt;', and RepeatEx
''' turns '&gt;' back into it when quote reading is on.
''' </summary>
Public DainariRead As String
Public BefRead As String
Public AftRead As String
''' <summary>
''' Folder holding both the log file named by AllText and the Read.txt output.
''' </summary>
Public DirLog As String
Public AllText As String
''' <summary>
''' One Mirrors window, reused by every call to mirrorshow.
''' </summary>
Dim MF As New Mirrors
Dim MForm As FormMain
    Public Sub New()
        ' Windows フォーム デザイナ サポートに必須です
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the window keeps this instance, its list and its fields
    ''' alive so the main form can show it again.
    ''' </summary>
    Private Sub LogForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' MForm is set only here, and RepeatEx and the other button handlers reach through it, so the
    ''' form must be built with this constructor.
    ''' </summary>
    Public Sub New(ByVal fr As FormMain)
        ' Windows フォーム デザイナ サポートに必須です

        MForm = fr

        '追加

        InitializeComponent()
    End Sub

    Private Sub Button_AllList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AllList.Click

        MForm.ReadFormLog()

    End Sub

    '改造
    Sub mirrorshow(ByVal list As String)

        ' The list is written only when the window is hidden; while it stays visible, a new list
        ' is ignored.
        If MF.Visible = False Then
            MF.Visible = True
            MF.TextBox_mirrors.Text = list
        Else
            Exit Sub
        End If

    End Sub

    Private Sub Button_mirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_mirror.Click


        Try

            If System.IO.File.Exists(DirLog & Path.DirectorySeparatorChar & AllText) = True Then


                ' Code page 932 is Shift_JIS.
                Dim sreader As New System.IO.StreamReader(DirLog & Path.DirectorySeparatorChar & AllText, System.Text.Encoding.GetEncoding(932))
                Dim ReadLog As String
                ReadLog = sreader.ReadToEnd()

                Dim ResKazu As Integer
                Dim Count As Integer
                Dim http As Integer
                Dim ResB() As String
                Dim ResA() As String
                Dim SplitSTR() As String
                Dim PortChar As String

                Dim MirrorSTR As String = ""

                ' Clear also drops the columns, so they are added again on each scan; two columns
                ' show the number and the response, and the third subitem has no column.
                ListView_log.Clear()
                ListView_log.View = View.Details
                ListView_log.Columns.Add("No", 50, HorizontalAlignment.Right)
                ListView_log.Columns.Add("レス", 330, HorizontalAlignment.Left)

                '引用文字の削除
                If DainariRead <> "" Then
                    ' Quote text becomes '>' first, then the prefix and suffix strings are
                    ' removed, and line breaks are dropped so each '<end>' segment is one line.
                    ReadLog = ReadLog.Replace(DainariRead, ">")
                End If

                If BefRead <> "" Then
                    ReadLog = ReadLog.Replace(BefRead, "")
                End If

                If AftRead <> "" Then
                    ReadLog = ReadLog.Replace(AftRead, "")
                End If

                ReadLog = ReadLog.Replace(vbCrLf, "")

                SplitSTR = Split(ReadLog, "<end>")

                ' ResKazu is the index of the last added row, starting at -1 so the first address
                ' found gives row 0; it is also passed as the image index.
                ResKazu = -1

                ' Stopping at Length - 2 skips the text after the last '<end>'.
                For Count = 0 To SplitSTR.Length - 2
                    ' A segment that throws, such as one with no colon after the scheme, is
                    ' dropped without a message; the outer Catch reports errors from reading the
                    ' file.
                    Try

                        If InStr(SplitSTR(Count), "http") <> 0 Then

                            ');でスプリット
                            ResB = Split(SplitSTR(Count), "http:")

                            ':でスプリット
                            ResA = Split(ResB(1), ":")

                            ' A non-digit ends the port, giving an empty port if the first
                            ' character is not a digit; reaching the end takes the whole
                            ' remainder.
                            For http = 0 To ResA(1).Length - 1

                                PortChar = ResA(1).Substring(http, 1)

                                If IsNumeric(PortChar) = False Then

                                    MirrorSTR = MirrorSTR & "http:" & ResA(0) & ":" & ResA(1).Substring(0, http) & "/" & vbCrLf
                                    'ログ表示
                                    ResKazu = ResKazu + 1
                                    Exit For

                                ElseIf http = ResA(1).Length - 1 Then

                                    MirrorSTR = MirrorSTR & "http:" & ResA(0) & ":" & ResA(1).Substring(0, http + 1) & "/" & vbCrLf
                                    'ログ表示
                                    ResKazu = ResKazu + 1
                                End If

                            Next

                            ' The third subitem is left empty, so RepeatEx treats these rows as
                            ' having no image.
                            ListView_log.Items.Add(CStr(Count + 1), ResKazu)
                            ListView_log.Items(ResKazu).SubItems.Add(SplitSTR(Count))
                            ListView_log.Items(ResKazu).SubItems.Add("")

                        End If

                        ' The same scan for mms addresses; a segment holding both schemes gets two
                        ' rows with the same number.
                        If InStr(SplitSTR(Count), "mms") <> 0 Then

                            ');でスプリット
                            ResB = Split(SplitSTR(Count), "mms:")

                            ':でスプリット
                            ResA = Split(ResB(1), ":")

                            For http = 0 To ResA(1).Length - 1

                                PortChar = ResA(1).Substring(http, 1)

                                If IsNumeric(PortChar) = False Then

                                    MirrorSTR = MirrorSTR & "mms:" & ResA(0) & ":" & ResA(1).Substring(0, http) & "/" & vbCrLf
                                    'ログ表示
                                    ResKazu = ResKazu + 1
                                    Exit For

                                ElseIf http = ResA(1).Length - 1 Then

                                    MirrorSTR = MirrorSTR & "mms:" & ResA(0) & ":" & ResA(1).Substring(0, http + 1) & "/" & vbCrLf
                                    'ログ表示
                                    ResKazu = ResKazu + 1
                                End If

                            Next

                            ListView_log.Items.Add(CStr(Count + 1), ResKazu)
                            ListView_log.Items(ResKazu).SubItems.Add(SplitSTR(Count))
                            ListView_log.Items(ResKazu).SubItems.Add("")

                        End If

                    Catch ex As Exception

                    End Try
                Next

                mirrorshow(MirrorSTR)

                sreader.Close()

            End If

        Catch ex As Exception

            MsgBox(ex.Message)
            Exit Sub

        End Try


    End Sub


    Private Sub Button_Repeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Repeat.Click

        RepeatEx(0, 0)

    End Sub

    Private Sub ListView_log_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_log.DoubleClick

        RepeatEx(0, 0)

    End Sub

    ''' <summary>
    ''' Flag 2 skips writing Read.txt and running the command but still passes the image and caption
    ''' on. ReadTimeFlag is ByRef and is set to 1 once the time and BefRead2 header is added, so a
    ''' caller reusing one variable gets the header only on the first call; both handlers pass 0, so
    ''' every click includes it.
    ''' </summary>
    Sub RepeatEx(ByVal Flag As Integer, ByRef ReadTimeFlag As Integer)

        Dim ReadTime As String = ""

        If ListView_log.SelectedItems.Count = 0 Then Exit Sub

        Dim lvsi As ListViewItem = ListView_log.SelectedItems.Item(0)

        Dim BunyouSuu As Integer = 0
        Dim z() As String
        Dim TENI As Integer

        Dim ResSTR As String = ""
        Dim BefAftReadSTR As String = ""
        '時間
        If ReadTimeFlag = 0 Then

            If MForm.CBTime_onoff.Checked = True Then
                MForm.ReadTimeCheck(ReadTime)

                ResSTR = ReadTime

            End If

            BefAftReadSTR = BefAftReadSTR & MForm.TextBox_BefRead2.Text

            ReadTimeFlag = 1

        End If

        '内容
        If MForm.CheckBox_InyouReadOnOff.Checked = False Then

            ' With quote reading off, each line containing '>' is replaced whole by the
            ' quote-reading text.
            z = Split(lvsi.SubItems.Item(1).Text, vbCrLf)

            For TENI = 0 To z.Length - 1

                If InStr(z(TENI), ">") = 0 Then
                    ResSTR = ResSTR & z(TENI) & vbCrLf
                Else
                    ResSTR = ResSTR & MForm.TextBox_DainariRead.Text & vbCrLf
                End If
            Next

        Else

            ResSTR = ResSTR & lvsi.SubItems.Item(1).Text

        End If

        'レスレス
        If CInt(MForm.Textbox_ResLesBit.Text) > 0 Then

            ' The limit counts ResSTR including any time prefix; for example, limit 10 and 15
            ' characters give the first 10 plus the ResLesRead marker.
            If ResSTR.Length > CInt(MForm.Textbox_ResLesBit.Text) Then

                ResSTR = ResSTR.Substring(0, CInt(MForm.Textbox_ResLesBit.Text))

                'レスレス読み上げ
                ResSTR = ResSTR & MForm.TextBox_ResLesRead.Text

            End If

        End If

        'レス前読み上げ
        BefAftReadSTR = BefAftReadSTR & MForm.TextBox_BefRead.Text

        ' &N becomes the row's number and &R the remaining count, which then drops by one on every
        ' call, even when Flag is 2; the BefRead2 text added earlier is replaced too.
        BefAftReadSTR = BefAftReadSTR.Replace("&N", lvsi.SubItems.Item(0).Text)
        BefAftReadSTR = BefAftReadSTR.Replace("&R", CStr(MForm.PubRemainRes))
        MForm.PubRemainRes -= 1

        '画像ファイルがある場合
        If lvsi.SubItems.Item(2).Text <> "" Then

            BefAftReadSTR = BefAftReadSTR & MForm.TextBox_ImgRead.Text

        End If

        BefAftReadSTR = BefAftReadSTR & ResSTR

        'レスレス
        If CInt(MForm.Textbox_ResLesBit.Text) > 0 Then

            ' Matches when ResSTR is exactly the limit long, such as 10 characters with limit 10,
            ' so the marker is spoken after it; a truncated ResSTR matches here only when the
            ' marker is empty.
            If ResSTR.Length = CInt(MForm.Textbox_ResLesBit.Text) Then

                'レスレス読み上げ
                BefAftReadSTR = BefAftReadSTR & MForm.TextBox_ResLesRead.Text

            End If

        End If

        If MForm.CheckBox_InyouReadOnOff.Checked = True Then
            ' Uses this form's DainariRead and applies to the whole string built so far, not only
            ' the response.
            BefAftReadSTR = BefAftReadSTR.Replace(">", DainariRead)
        End If

        'レス後読み上げ
        BefAftReadSTR = BefAftReadSTR & MForm.TextBox_AftRead.Text

        If MForm.bunki = 1 Then

            Dim KugiriStr1 As String = ""
            Dim Count As Integer

            ' Adds one comma per 200 of ResWaitA to lengthen the pause; for example, 1000 gives 5
            ' commas.
            For Count = 1 To (CInt(MForm.Textbox_ResWaitA.Text) / 200)

                KugiriStr1 = KugiriStr1 & ","

            Next

            BefAftReadSTR = BefAftReadSTR & KugiriStr1

        ElseIf MForm.bunki = 2 Then

            Dim KugiriStr2 As String = ""

            ' Example: a 40-character ResSTR gives 20, and ResWaitB 5 gives 20 * 5 / 10 = 10
            ' commas.
            BunyouSuu = CInt(ResSTR.Length / 2)

            Dim count As Integer

            For count = 1 To (BunyouSuu * CInt(MForm.TextBox_ResWaitB.Text) / 10)

                KugiriStr2 = KugiriStr2 & ","

            Next

            BefAftReadSTR = BefAftReadSTR & KugiriStr2

        End If


        If Flag <> 2 Then

            ' Read.txt is overwritten in Shift_JIS and closed before CommandPrompt runs.
            Dim Sw As New StreamWriter(DirLog & Path.DirectorySeparatorChar & "Read.txt", False, System.Text.Encoding.GetEncoding(932))
            Sw.WriteLine(BefAftReadSTR)
            Sw.Close()

            MForm.CommandPrompt()

        End If

        '画像がある場合
        If lvsi.SubItems.Item(2).Text <> "" Then
            MForm.LogImg(lvsi.SubItems.Item(2).Text, Flag)
        End If

        MForm.LogJimaku(ResSTR, Flag)

    End Sub

    Private Sub Button_nagashi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_nagashi.Click

        MForm.RenYomi(0)

    End Sub

    ''' <summary>
    ''' Flag 0 writes the time, 1 the ResRes text, and 2 both; any other value writes an empty line,
    ''' then the command runs as in RepeatEx.
    ''' </summary>
    Sub NoResRead(ByVal Flag As Integer)

        Dim str As String = ""

        If Flag = 0 Then

            MForm.ReadTimeCheck(str)

        ElseIf Flag = 1 Then

            str = MForm.TextBox_ResRes.Text

        ElseIf Flag = 2 Then

            MForm.ReadTimeCheck(str)
            str = str & MForm.TextBox_ResRes.Text

        End If

        Dim Sw As New StreamWriter(DirLog & Path.DirectorySeparatorChar & "Read.txt", False, System.Text.Encoding.GetEncoding(932))
        Sw.WriteLine(str)
        Sw.Close()

        MForm.CommandPrompt()

    End Sub

End Class
