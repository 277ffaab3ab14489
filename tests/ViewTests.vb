' タイムラインの縮小、切替ボタン、タブの描画
Public Class ViewTests

    <Fact>
    Public Sub TimelineZoomTogglesAndTabDrawing()
        Ui.Run(Sub()
                   Work.NewProject()
                   Dim f = Ui.F
                   f.CheckBox1.Checked = True
                   ' The width is the 6-second length times 5 (checked) or 10 (unchecked), plus
                   ' 100: 130 or 160.
                   Assert.Equal(6 * 5 + 100, f.PictureBox1.Width)
                   f.CheckBox1.Checked = False
                   Assert.Equal(6 * 10 + 100, f.PictureBox1.Width)

                   f.CheckBox2.Checked = True
                   ' The check box label switches between "連携" and "単独" with its state.
                   Assert.Equal("連携", f.CheckBox2.Text)
                   f.CheckBox2.Checked = False
                   Assert.Equal("単独", f.CheckBox2.Text)
                   f.CheckBox4.Checked = False
                   Assert.False(f.GroupBox21.Visible)

                   ' 選んだタブは青地に白で描く
                   f.TabControl1.SelectedIndex = 1
                   Dim bmp As New Bitmap(f.TabControl1.Width, f.TabControl1.Height)
                   f.TabControl1.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                   Dim tab As Rectangle = f.TabControl1.GetTabRect(1)
                   ' The sample is taken 3 pixels inside the tab corner to stay clear of its
                   ' border; the selected tab must be blue and the other white.
                   Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(tab.X + 3, tab.Y + 3).ToArgb())
                   Dim other As Rectangle = f.TabControl1.GetTabRect(0)
                   Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(other.X + 3, other.Y + 3).ToArgb())
               End Sub)
    End Sub
End Class
