Partial Class Mirrors
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TextBox_mirrors As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Mirrors))
        Me.TextBox_mirrors = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBox_mirrors
        '
        Me.TextBox_mirrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_mirrors.Location = New System.Drawing.Point(0, 0)
        Me.TextBox_mirrors.Multiline = True
        Me.TextBox_mirrors.Name = "TextBox_mirrors"
        Me.TextBox_mirrors.Size = New System.Drawing.Size(292, 273)
        Me.TextBox_mirrors.TabIndex = 0
        Me.TextBox_mirrors.Text = ""
        '
        'Mirrors
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.TextBox_mirrors)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Mirrors"
        Me.Text = "Mirrors"
        Me.ResumeLayout(False)

    End Sub

End Class
