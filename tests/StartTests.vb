Imports System.Drawing
Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test shares the process's current directory through Ui.Run, which is why the assembly
''' turns off parallel runs. The first start in an empty folder shows the defaults, and closing
''' writes RalvoDex.ini, which the next start in the same folder reads.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartsWithDefaultsAndOpensItsWindows()
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   ' These are the defaults, as the fresh folder has no RalvoDex.ini.
                   Assert.Equal("180", m.TextBox_TimerSet.Text)
                   Assert.Equal("次のレス　", m.TextBox_BefRead.Text)
                   Assert.True(m.Radio_Absolute.Checked)
                   Assert.NotNull(m.oForm_jimaku.FontSet)
                   Assert.Equal("MS UI Gothic 18px", m.oForm_jimaku.Label_font.Text)
                   m.Button_Log.PerformClick()
                   m.Button_jimaku.PerformClick()
                   ' Pumping lets both windows finish showing before Visible is checked.
                   Ui.Pump(100)
                   Assert.True(m.f.Visible)
                   Assert.True(m.oForm_jimaku.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsAndTheNextStartReadsThem()
        Ui.Run(Sub()
                   Dim m = Ui.Start()
                   m.TextBox_TimerSet.Text = "240"
                   m.TextBox_BefRead.Text = "つぎ"
                   m.Radio_Byte.Checked = True
                   m.CBTime_onoff.Checked = True
                   m.CBTime_min.Checked = True
                   m.CheckBox_InyouReadOnOff.Checked = False
                   m.TextBox_BefRead2.Text = "しんちゃく"
                   m.oForm_jimaku.FontSet = New Font(m.oForm_jimaku.FontSet.FontFamily, 24, FontStyle.Bold)
                   m.oForm_jimaku.ColorBox_mojiiro.BackColor = Color.FromArgb(10, 20, 30)
                   m.oForm_jimaku.ColorBox_fuchi.BackColor = Color.FromArgb(200, 100, 50)
                   m.oForm_jimaku.CheckBox_AddJimaku.Checked = True
                   m.f.CheckBox_img.Checked = True
                   ' Closing the main form writes RalvoDex.ini to the working folder.
                   m.Close()
                   Assert.True(File.Exists("RalvoDex.ini"))

                   ' Closing a shown form disposes it, so My.Forms makes a new FormMain, whose
                   ' Load reads the file.
                   Dim n = Ui.Start()
                   Assert.NotSame(m, n)
                   Assert.Equal("240", n.TextBox_TimerSet.Text)
                   Assert.Equal("つぎ", n.TextBox_BefRead.Text)
                   Assert.True(n.Radio_Byte.Checked)
                   ' The minute box must also come back enabled, as it was with the time reading
                   ' on when the form closed.
                   Assert.True(n.CBTime_min.Checked And n.CBTime_min.Enabled)
                   Assert.False(n.CheckBox_InyouReadOnOff.Checked)
                   Assert.Equal("しんちゃく", n.TextBox_BefRead2.Text)
                   Assert.Equal(24, n.oForm_jimaku.FontSet.Size)
                   Assert.Equal(FontStyle.Bold, n.oForm_jimaku.FontSet.Style)
                   ' Colors are compared with ToArgb, because Color equality also compares how a
                   ' color was made, not just its channel values.
                   Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), n.oForm_jimaku.ColorBox_mojiiro.BackColor.ToArgb())
                   Assert.Equal(Color.FromArgb(200, 100, 50).ToArgb(), n.oForm_jimaku.ColorBox_fuchi.BackColor.ToArgb())
                   Assert.True(n.oForm_jimaku.CheckBox_AddJimaku.Checked)
                   Assert.True(n.f.CheckBox_img.Checked)
               End Sub)
    End Sub
End Class
