' Renders the text of JForm's textbox_jimaku as a graphics path, filled with ColorBox_mojiiro's
' back color and, when TextBox_fuchi is not "0", outlined in ColorBox_fuchi's color at that width.
' Dragging with the left button moves the form and writes its new Left and Top into JForm's
' TextBox_left and TextBox_Top. Double-clicking hides the form.
Imports System.Drawing.Drawing2D
Public Class NoVisFm

    Private JForm As jimaku
    ''' <summary>
    ''' Press point in client coordinates; pressed at (10,5) and moved to (14,3), the form shifts by
    ''' (4,-2), keeping the grab point under the cursor.
    ''' </summary>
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
    Private Sub NoVisFm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Dim gpath As New GraphicsPath
            Dim family As New FontFamily(JForm.FontSet.Name)
            gpath.AddString(JForm.textbox_jimaku.Text, family, CType(JForm.FontSet.Style, Integer), JForm.FontSet.Size, New Point(0, 0), StringFormat.GenericDefault)

            ' Non-numeric outline width throws here, and the empty Catch then leaves the form
            ' unpainted.
            Dim pen As New Pen(JForm.ColorBox_fuchi.BackColor, CType(JForm.TextBox_fuchi.Text, Integer))
            Dim brush As Brush = New SolidBrush(JForm.ColorBox_mojiiro.BackColor)

            If JForm.TextBox_fuchi.Text <> "0" Then
                ' Stroking before filling lets the fill cover the stroke's inner half.
                e.Graphics.DrawPath(pen, gpath)
            End If
            e.Graphics.FillPath(brush, gpath)

            pen.Dispose()
            brush.Dispose()
            gpath.Dispose()
            family.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NoVisFm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            '最初のクリック位置を記憶する
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub


    Private Sub NoVisFm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)

            JForm.TextBox_left.Text = Me.Left
            JForm.TextBox_Top.Text = Me.Top
        End If
    End Sub

    Private Sub NoVisFm_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        Me.Visible = False
    End Sub
End Class
