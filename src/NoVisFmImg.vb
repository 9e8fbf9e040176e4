''' <summary>
''' Shows an image as a draggable form tied to the jimaku instance passed to the second constructor.
''' Each paint loads a Bitmap from the path in JForm's TextBox_imgOpen and draws it at the top-left,
''' scaled to JForm.imgRsizeW by imgRsizeH with bicubic interpolation; any failure, such as a
''' missing file, is swallowed and leaves the form unpainted. A left-button drag offsets the form by
''' the cursor's movement from the press point and writes Left and Top into TextBox_imgLeft and
''' TextBox_imgTop. Double-clicking hides the form without closing it.
''' </summary>
Public Class NoVisFmImg

    Private JForm As jimaku
    Private mousePoint As Point

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal fr As jimaku)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        JForm = fr
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Private Sub NoVisFmImg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            '最初のクリック位置を記憶する
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub NoVisFmImg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)

            JForm.TextBox_imgLeft.Text = Me.Left
            JForm.TextBox_imgTop.Text = Me.Top
        End If
    End Sub

    Private Sub NoVisFmImg_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            Dim img As New System.Drawing.Bitmap(JForm.TextBox_imgOpen.Text)

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic


            e.Graphics.DrawImage(img, 0, 0, JForm.imgRsizeW, JForm.imgRsizeH)
            img.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NoVisFmImg_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        Me.Visible = False
    End Sub
End Class
