' Settings form that shows a caption and an image in two separate borderless windows it owns, a
' NoVisFm and a NoVisFmImg, each created with this form passed in. ShowJimaku turns the caption
' into a GraphicsPath, fills it with the text-colour swatch, strokes it with the outline swatch at
' the typed width, and paints it into a bitmap sized to the measured text; it calls
' ChangeBackColor first so the window's background and transparency key sit one step away from the
' outline colour. sample and the Paint handler render the same style on the letter A as a preview
' whenever the font, colours or width change. ShowImg loads the chosen file and draws it into the
' image window, either at its own size or scaled so its longer side equals the typed size. Closing
' the form only hides it, so the settings and both windows persist.
Partial Public Class jimaku

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim MForm As FormMain
    Dim f_NoVisFm As New NoVisFm(Me)
    Dim f_NoVisFmimg As New NoVisFmImg(Me)

    Private Sub jimaku_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close and hiding instead keeps this instance, its field values and its
        ' two display windows alive, so they can be shown again later.
        e.Cancel = True
        Me.Visible = False
    End Sub
    Public FontSet As Font
    ''' <summary>
    ''' While this is 0, edits to the outline width skip the preview redraw in
    ''' TextBox_fuchi_TextChanged.
    ''' </summary>
    Public FirstWake As Integer = 0
    ''' <summary>
    ''' Hold the pixel size last computed by ShowImg for the image window, both when the original
    ''' size is kept and when it is scaled.
    ''' </summary>
    Public imgRsizeW As Integer
    Public imgRsizeH As Integer
    Private Sub Button_hyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_hyouji.Click
        ShowJimaku()
    End Sub
    Private Sub Button_hihyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_hihyouji.Click
        NotShowJimaku()
    End Sub
    Public Sub NotShowJimaku()
        f_NoVisFm.Visible = False
    End Sub
    Public Sub ShowJimaku()
        ' An empty caption returns before the window is made visible, so nothing is shown.
        If textbox_jimaku.Text = "" Then Exit Sub
        Try
            f_NoVisFm.Visible = True

            ' Setting this text raises TextChanged, which may redraw the preview before the
            ' caption is drawn.
            If TextBox_fuchi.Text = "" Then TextBox_fuchi.Text = "2"

            ' The keypress filters allow only digits and backspace, and an emptied box turns back
            ' into "0", so typed positions are non-negative whole numbers; a failed conversion
            ' anywhere in this block is caught and dropped silently.
            f_NoVisFm.Location = New Point(CInt(TextBox_left.Text), CInt(TextBox_Top.Text))

            ' Must run before the bitmap is made transparent, because MakeTransparent reads the
            ' BackColor that this call sets.
            ChangeBackColor()
            f_NoVisFm.FormBorderStyle = FormBorderStyle.None
            If f_NoVisFm.BackgroundImage IsNot Nothing Then f_NoVisFm.BackgroundImage.Dispose()
            f_NoVisFm.BackgroundImage = Nothing
            f_NoVisFm.Refresh()
            Dim g As Graphics
            ' This window Graphics is used only to measure the text and is disposed before
            ' drawing; the caption itself is drawn into the bitmap.
            g = f_NoVisFm.CreateGraphics()
            Dim gs As New Drawing2D.GraphicsPath
            Dim PenC As New Pen(ColorBox_fuchi.BackColor, CInt(TextBox_fuchi.Text))
            Dim BrushC As Brush = New SolidBrush(ColorBox_mojiiro.BackColor)

            Dim sf As New StringFormat
            ' Text is wrapped at a 2000-pixel width, and the window and bitmap both take the
            ' measured size, rounded to whole pixels by CInt.
            Dim size As SizeF = g.MeasureString(textbox_jimaku.Text, FontSet, 2000, sf)
            f_NoVisFm.Size = New Size(CInt(size.Width), CInt(size.Height))
            Dim JimakuBitmap As Bitmap = New Bitmap(CInt(size.Width), CInt(size.Height))
            f_NoVisFm.BackgroundImage = JimakuBitmap
            JimakuBitmap.MakeTransparent(f_NoVisFm.BackColor)

            With f_NoVisFm
                g.Dispose()
                g = Graphics.FromImage(.BackgroundImage)
                .Font = New Font(FontSet.Name, FontSet.Size)
                gs.AddString(textbox_jimaku.Text, New FontFamily(FontSet.Name), _
                CInt(FontSet.Style), FontSet.Size, New Point(0, 0), StringFormat.GenericDefault)
                ' Filling before stroking lets the outline lie over the edge of the fill, so half
                ' the pen width covers the letters.
                g.FillPath(BrushC, gs)

                ' A width of "0" skips the stroke altogether, since a zero-width GDI+ pen would
                ' still draw a hairline.
                If TextBox_fuchi.Text <> "0" Then g.DrawPath(PenC, gs)
                .BackgroundImage = .BackgroundImage
            End With
            PenC.Dispose()
            BrushC.Dispose()
            g.Dispose()
        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' Derives a key colour one step away from the outline colour in each channel, so outline
    ''' pixels never match the key. Example: outline (255, 0, 10) gives 256, 1, 11; red overflows
    ''' and drops by 2 to 254, so the key is (254, 1, 11).
    ''' </summary>
    Public Sub ChangeBackColor()
        Dim c As Color
        c = ColorBox_fuchi.BackColor
        Dim colorR, colorG, colorB As Integer
        colorR = CInt(c.R) + 1
        colorG = CInt(c.G) + 1
        colorB = CInt(c.B) + 1

        '上があまりにオーバーな場合
        If colorR > 255 Then
            colorR = colorR - 2
        End If
        If colorG > 255 Then
            colorG = colorG - 2
        End If
        If colorB > 255 Then
            colorB = colorB - 2
        End If
        f_NoVisFm.BackColor = Color.FromArgb(colorR, colorG, colorB)
        f_NoVisFm.TransparencyKey = Color.FromArgb(colorR, colorG, colorB)
    End Sub
    ''' <summary>
    ''' Cancelling the dialog keeps the previous font; on OK the label shows the size rounded to a
    ''' whole number and the preview is redrawn.
    ''' </summary>
    Private Sub Button_font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_font.Click
        Dim FontDl As New System.Windows.Forms.FontDialog
        FontDl.Font = FontSet
        FontDl.ShowEffects = False
        FontDl.ScriptsOnly = True
        If FontDl.ShowDialog = Windows.Forms.DialogResult.OK Then
            FontSet = FontDl.Font
            Label_font.Text = FontSet.Name & " " & CInt(FontSet.Size) & "px"
            sample()
        End If
        FontDl.Dispose()
    End Sub

    ''' <summary>
    ''' The read-only swatch stores the colour in its BackColor.
    ''' </summary>
    Private Sub ColorBox_mojiiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBox_mojiiro.Click
        ' Code 1 selects the text-colour swatch; the preview is then redrawn with the new colour.
        ColorDir(1)
        sample()
    End Sub

    Private Sub ColorBox_fuchi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBox_fuchi.Click
        ColorDir(2)
        sample()
    End Sub

    Private Sub ComboBox_fuchi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sample()
    End Sub
    ''' <summary>
    ''' setc 1 writes the chosen colour to the text swatch and 2 to the outline swatch; any other
    ''' value, or cancelling, leaves both unchanged.
    ''' </summary>
    Public Sub ColorDir(ByVal setc As Integer)
        Dim ColorDL As New System.Windows.Forms.ColorDialog
        ColorDL.Color = ColorBox_mojiiro.BackColor
        ColorDL.FullOpen = True
        ColorDL.AnyColor = True
        If ColorDL.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case setc
                Case 1
                    ColorBox_mojiiro.BackColor = ColorDL.Color
                Case 2
                    ColorBox_fuchi.BackColor = ColorDL.Color
            End Select

        End If
        ColorDL.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the letter A in the current font, colours and outline width into a new bitmap the size
    ''' of the picture box, which becomes its Image.
    ''' </summary>
    Public Sub sample()
        Dim g As Graphics
        g = PictureBox_sample.CreateGraphics()

        Dim gs As New Drawing2D.GraphicsPath
        Dim PenC As New Pen(ColorBox_fuchi.BackColor, CInt(TextBox_fuchi.Text))
        Dim BrushC As Brush = New SolidBrush(ColorBox_mojiiro.BackColor)
        Dim mbit As Bitmap = New Bitmap(PictureBox_sample.Width, PictureBox_sample.Height)

        PictureBox_sample.Image = mbit
        With PictureBox_sample
            g.Dispose()
            g = Graphics.FromImage(.Image)
            .Font = New Font(FontSet.Name, FontSet.Size)
            gs.AddString("A", New FontFamily(FontSet.Name), _
            CInt(FontSet.Style), FontSet.Size, New Point(0, 0), StringFormat.GenericDefault)
            g.FillPath(BrushC, gs)

            If TextBox_fuchi.Text <> "0" Then g.DrawPath(PenC, gs)
            .Image = .Image
        End With
        PenC.Dispose()
        BrushC.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the same letter directly on the control surface with high-quality smoothing and
    ''' compositing, and restores the previous modes afterwards; here the stroke comes first and the
    ''' fill covers its inner half.
    ''' </summary>
    Private Sub PictureBox_sample_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_sample.Paint
        Try
            Dim BeforeSmoothingMode As Drawing2D.SmoothingMode = e.Graphics.SmoothingMode
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Dim BeforeCompositingQuality As Drawing2D.CompositingQuality = e.Graphics.CompositingQuality
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            Dim gs As New Drawing2D.GraphicsPath
            gs.AddString("A", New FontFamily(FontSet.Name), _
            CInt(FontSet.Style), FontSet.Size, New Point(0, 0), StringFormat.GenericDefault)
            Dim PenC As New Pen(ColorBox_fuchi.BackColor, CInt(TextBox_fuchi.Text))
            If TextBox_fuchi.Text <> "0" Then e.Graphics.DrawPath(PenC, gs)

            Dim BrushC As Brush = New SolidBrush(ColorBox_mojiiro.BackColor)
            e.Graphics.FillPath(BrushC, gs)

            PenC.Dispose()
            BrushC.Dispose()
            e.Graphics.SmoothingMode = BeforeSmoothingMode
            e.Graphics.CompositingQuality = BeforeCompositingQuality
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub TextBox_left_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_left.KeyPress
        ' A character is kept only if it is a digit or backspace; setting Handled drops everything
        ' else, minus signs included.
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_Top_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Top.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_fuchi_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_fuchi.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_left_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_left.TextChanged
        ' Writing "0" raises TextChanged once more; the text is then no longer empty, so the
        ' handler stops there.
        If TextBox_left.Text = "" Then TextBox_left.Text = "0"
    End Sub

    Private Sub TextBox_Top_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Top.TextChanged
        If TextBox_Top.Text = "" Then TextBox_Top.Text = "0"
    End Sub

    Private Sub TextBox_fuchi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_fuchi.TextChanged
        If TextBox_fuchi.Text = "" Then TextBox_fuchi.Text = "0"
        ' The value has already been forced to a non-empty string, so sample can convert it with
        ' CInt.
        If FirstWake = 0 Then Exit Sub
        sample()
    End Sub

    Private Sub TextBox_imgLeft_TextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_imgLeft.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_imgTop_TextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_imgTop.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_imgSize_TextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_imgSize.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_imgLeft_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_imgLeft.TextChanged
        If TextBox_imgLeft.Text = "" Then TextBox_imgLeft.Text = "0"
    End Sub

    Private Sub TextBox_imgTop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_imgTop.TextChanged
        If TextBox_imgTop.Text = "" Then TextBox_imgTop.Text = "0"
    End Sub

    Private Sub TextBox_imgSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_imgSize.TextChanged
        ' Unlike the other boxes, an emptied size box turns back into "1" rather than "0".
        If TextBox_imgSize.Text = "" Then TextBox_imgSize.Text = "1"
    End Sub

    Private Sub TextBox_BackTime_TextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_BackTime.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_BackTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BackTime.TextChanged
        If TextBox_BackTime.Text = "" Then TextBox_BackTime.Text = "0"
    End Sub

    Private Sub Button_imgOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_imgOpen.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        If TextBox_imgOpen.Text = "" Then
            ' With no earlier choice the dialog starts at the C drive root; otherwise it starts
            ' from the path already in the box.
            ofd.InitialDirectory = "C:\"
        Else
            ofd.InitialDirectory = TextBox_imgOpen.Text
        End If

        ofd.Filter = "すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "開くファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        If ofd.ShowDialog() = DialogResult.OK Then
            TextBox_imgOpen.Text = ofd.FileName
        End If
    End Sub

    Private Sub Button_imghyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_imghyouji.Click
        ShowImg()
    End Sub

    Private Sub Button_imghihyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_imghihyouji.Click
        notshowimg()
    End Sub
    Public Sub notshowimg()
        f_NoVisFmimg.Visible = False
    End Sub
    Public Sub ShowImg()
        Try
            If TextBox_imgOpen.Text = "" Then Exit Sub
            ' The title is reset here because a failed load writes an error message into it.
            Me.Text = "字幕・画像の表示とレス読みの追加設定"
            Dim ImgBit As Bitmap = New Bitmap(TextBox_imgOpen.Text)
            f_NoVisFmimg.Visible = True
            Dim g As Graphics
            g = f_NoVisFmimg.CreateGraphics()
            ' Drawing goes straight onto the window surface through CreateGraphics rather than
            ' into a background image as ShowJimaku does.
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            f_NoVisFmimg.Location = New Point(CInt(TextBox_imgLeft.Text), CInt(TextBox_imgTop.Text))
            f_NoVisFmimg.FormBorderStyle = FormBorderStyle.None
            Dim tsize As Integer = CInt(TextBox_imgSize.Text)

            ' Original size copies the bitmap's own dimensions; otherwise the longer side becomes
            ' the typed size and the other side keeps the aspect ratio.
            If RadioButton_original.Checked Then
                imgRsizeW = ImgBit.Size.Width
                imgRsizeH = ImgBit.Size.Height
            Else
                If ImgBit.Size.Width >= ImgBit.Size.Height Then
                    imgRsizeW = tsize
                    ' VB's / divides in floating point, so the ratio is not truncated. Example: an
                    ' 800×600 image with size 200 gives width 200 and height CInt(200 / 800 × 600)
                    ' = 150; a square image takes this branch.
                    imgRsizeH = CInt(tsize / ImgBit.Size.Width * ImgBit.Size.Height)
                Else
                    imgRsizeH = tsize
                    ' Example: a 300×600 image with size 200 gives height 200 and width CInt(200 /
                    ' 600 × 300) = 100.
                    imgRsizeW = CInt(tsize / ImgBit.Size.Height * ImgBit.Size.Width)
                End If
            End If
            f_NoVisFmimg.Size = New Size(imgRsizeW, imgRsizeH)
            g.DrawImage(ImgBit, 0, 0, imgRsizeW, imgRsizeH)
            ImgBit.Dispose()
            g.Dispose()
        Catch ex As System.Exception
            ' A file that cannot be loaded as a bitmap shows this message in the title and clears
            ' the path, so the next ShowImg returns at once.
            Me.Text = "error:画像ファイルを読み込めませんでした"
            TextBox_imgOpen.Text = ""
        End Try
    End Sub

End Class
