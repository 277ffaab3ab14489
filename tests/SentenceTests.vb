' 貼り付け、クリップボードの文章分割、チェックを残す、文章の追加、終了と再起動で残るもの
Public Class SentenceTests

    <Fact>
    Public Sub PasteSplitKeepCheckedAndAppend()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl2.SelectedIndex = 0
                   ' The clipboard holds two lines, and Button17 must paste them verbatim, CRLF
                   ' included.
                   Clipboard.SetText("今日は晴れ。明日は雨？" & vbCrLf & "Hello world. Bye.")
                   f.TextBox1.Text = ""
                   f.Button17.PerformClick()
                   Assert.Equal("今日は晴れ。明日は雨？" & vbCrLf & "Hello world. Bye.", f.TextBox1.Text)

                   f.CheckBox4.Checked = True
                   Assert.True(f.GroupBox21.Visible)
                   f.ListView2.Items.Clear()
                   f.Button16.PerformClick()
                   ' Here "Bye." has no leading space, unlike " B" in RuleTests, whose fragment
                   ' ends without a mark.
                   Assert.Equal({"今日は晴れ。", "明日は雨？", "Hello world.", "Bye."}, f.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

                   f.ListView2.Items(1).Checked = True
                   f.ListView2.Items(3).Checked = True
                   ' Button38 keeps only the checked items, 1 and 3, in their original order.
                   f.Button38.PerformClick()
                   Assert.Equal({"明日は雨？", "Bye."}, f.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

                   f.TextBox1.Text = "前文。"
                   ' Selecting an item appends its text to TextBox1 after the existing "前文。", and
                   ' the clipboard is left without text.
                   f.ListView2.Items(0).Selected = True
                   Assert.Equal("前文。明日は雨？", f.TextBox1.Text)
                   Assert.False(Clipboard.ContainsText())
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitKeepsSentencesAndSettingsForTheNextRun()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.ListView2.Items.Clear()
                   f.ListView2.Items.Add("残す文。").Checked = True
                   f.ListView2.Items.Add("もう一つ。")
                   f.ComboBox1.Text = "7"
                   f.ComboBox4.Text = "4"
                   f.ComboBox6.Text = "60"
                   f.TrackBar2.Value = 40
                   Ui.Raise(f.TrackBar2, "OnScroll", EventArgs.Empty)
                   f.RadioButton19.Checked = True
                   f.RadioButton17.Checked = True
                   f.CheckBox3.Checked = False
                   ' ToolStripMenuItem1 closes and disposes the main form, which is what the
                   ' IsDisposed check confirms.
                   f.ToolStripMenuItem1.PerformClick()
                   Assert.True(f.IsDisposed)
                   ' 終了時に My.Application が保存する設定を読み直す
                   Global.nareter.My.MySettings.Default.Save()
                   Global.nareter.My.MySettings.Default.Reload()

                   ' Because the old form is disposed, Ui.F yields a new Form1; showing it runs
                   ' Load, which must bring back the list and the settings.
                   Dim g = Ui.F
                   Assert.NotSame(f, g)
                   Assert.Equal({"残す文。", "もう一つ。"}, g.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                   Assert.True(g.ListView2.Items(0).Checked)
                   Assert.False(g.ListView2.Items(1).Checked)
                   ' Label36 displays the TrackBar2 volume, so it reads "40".
                   Assert.Equal({"7", "4", "60", "40"}, {g.ComboBox1.Text, g.ComboBox4.Text, g.ComboBox6.Text, g.Label36.Text})
                   Assert.Equal(40, g.TrackBar2.Value)
                   Assert.Equal({4, 60, 40}, {CInt(Global.nareter.Module1.Speed_N_Eng), CInt(Global.nareter.Module1.sapi_vol_eng), g.iVol})
                   Assert.True(g.RadioButton19.Checked AndAlso g.RadioButton17.Checked)
                   ' The pairing of RadioButton19 and RadioButton17 gives sapi_Rate 4 and a
                   ' sampleRate of 8000, matching the last tuple in the format test.
                   Assert.Equal(4, CInt(g.sapi_Rate))
                   Assert.Equal(8000, Global.nareter.Module1.sampleRate)
                   Assert.False(g.CheckBox3.Checked)

                   ' Settings persist across runs, so the defaults are restored for the tests that
                   ' follow.
                   g.RadioButton21.Checked = True
                   g.RadioButton18.Checked = True
                   g.CheckBox3.Checked = True
                   g.ComboBox4.Text = "0"
                   g.ComboBox6.Text = "100"
               End Sub)
    End Sub
End Class
