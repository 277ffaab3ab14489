Imports System.Text

' 字幕: 読込、修正、削除、Reset、クリア、延長、srt 出力
Public Class SubtitleTests

    ''' <summary>
    ''' Clears the subtitle list, names the output, sets the video length to 15 s and the extension
    ''' to jima, then loads four rows: speech, sound, an "外" row and speech.
    ''' </summary>
    Private Shared Sub Prepare(jima As String)
        Dim f = Ui.F
        f.TabControl1.SelectedIndex = 1
        f.Button36.PerformClick()
        f.TextBox11.Text = "jimaku_test"
        f.douga_Nagasa = 15
        f.ComboBox2.Text = jima
        Work.Rows("1,2,0,一,0,100,0,v", "3,1,音,chime.wav,,50,,", "5,2,外,two,0,100,外,v", "10,3,0,三,0,100,0,v")
    End Sub

    Private Shared Function Lines() As String()
        ' Gives one string per ListView4 item, with its subitems joined by "|".
        Return Ui.F.ListView4.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub SubtitlesLoadEditDeleteResetClearAndExport()
        Ui.Run(Sub()
                   Prepare("0")
                   Dim f = Ui.F
                   f.Button37.PerformClick()
                   ' Each line reads number|source row|start|end|text. The sound row is skipped,
                   ' and with extension 0 the end is start plus length, e.g. 10 + 3 = 13.
                   Assert.Equal({"1|1|1|3|一", "2|3|5|7|two", "3|4|10|13|三"}, Lines())
                   f.Button37.PerformClick()
                   ' A second load is refused while the list is already filled.
                   Assert.Contains("字幕データは呼び込み済みです。", Ui.Shown)

                   ' 修正
                   f.ListView4.Items(1).Selected = True
                   ' Selecting item 1 fills TextBox3 with its text and Label46 with its source
                   ' row, 3.
                   Assert.Equal({"two", "3"}, {f.TextBox3.Text, f.Label46.Text})
                   f.RadioButton6.Checked = True
                   f.TextBox3.Text = "TWO"
                   f.Button35.PerformClick()
                   ' The edit is stored in column 10 of source row 3; the text column itself is
                   ' left unchanged.
                   Assert.Equal("TWO", f.sinDatas(10, 3))
                   ' 削除
                   f.ListView4.Items(0).Selected = True
                   f.RadioButton7.Checked = True
                   f.Button35.PerformClick()
                   ' Deleting marks column 10 of row 1 with "Non", and the item then shows an
                   ' empty text.
                   Assert.Equal("Non", f.sinDatas(10, 1))
                   Assert.Equal({"1|1|1|3|", "2|3|5|7|TWO", "3|4|10|13|三"}, Lines())

                   ' 出力（字幕data へ）
                   f.RadioButton9.Checked = True
                   f.Button39.PerformClick()
                   ' Entry 1 keeps its timing but has an empty text line, so three CRLFs follow
                   ' its time line.
                   Assert.Equal("1" & vbCrLf & "00:00:01,000 --> 00:00:03,000" & vbCrLf & vbCrLf & vbCrLf &
                                "2" & vbCrLf & "00:00:05,000 --> 00:00:07,000" & vbCrLf & "TWO" & vbCrLf & vbCrLf &
                                "3" & vbCrLf & "00:00:10,000 --> 00:00:13,000" & vbCrLf & "三" & vbCrLf & vbCrLf,
                                IO.File.ReadAllText(f.myHolderPath & "/字幕data/jimaku_test.srt", Encoding.UTF8))

                   ' 延長の変更は Reset で全体に効く
                   f.ComboBox2.SelectedIndex = 3
                   Assert.Contains("変更値を全ての字幕に適応するには、[Reset]して再呼び込みする必要があります。", Ui.Shown)
                   Assert.Equal(3, Global.nareter.My.MySettings.Default.jima)
                   f.Button41.PerformClick()
                   Assert.Equal({"1|1|1|5|一", "2|3|5|10|two", "3|4|10|15|三"}, Lines())
                   ' The reset reload also clears the "Non" mark and brings back the original text
                   ' "two".
                   Assert.Equal("", f.sinDatas(10, 1))

                   ' クリア
                   f.Button36.PerformClick()
                   ' Button36 empties the list, and exporting afterwards only reports that nothing
                   ' is loaded.
                   Assert.Empty(Lines())
                   f.Button39.PerformClick()
                   Assert.Contains("データ呼び込みしてありません。確認ください。", Ui.Shown)
                   f.ComboBox2.Text = "3"
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtensionStepsDownToFitTheGapAndTheVideoEnd()
        Ui.Run(Sub()
                   Prepare("5")
                   Dim f = Ui.F
                   ' "x" is not one of the list's values, so the extension keeps the "5" set by
                   ' Prepare.
                   f.ComboBox2.Text = "x" '一覧にない値は入らない
                   Work.Rows("1,2,0,a,0,100,0,v", "8,1,0,b,0,100,0,v", "13,1,0,c,0,100,0,v", "17,1,0,d,0,100,0,v", "20,1,0,e,0,100,0,v", "22,1,0,f,0,100,0,v", "24,1,0,g,0,100,0,v")
                   f.douga_Nagasa = 27
                   f.Button37.PerformClick()
                   ' 次の開始までの空き 5,4,3,2,1,1 → 5,4,3,2,1,1 を足す。最後は動画の終わりまで 2
                   Assert.Equal({"1|1|1|8|a", "2|2|8|13|b", "3|3|13|17|c", "4|4|17|20|d", "5|5|20|22|e", "6|6|22|24|f", "7|7|24|27|g"}, Lines())
                   ' Column 9 of each source row records the seconds added; for row 1 that is 8 −
                   ' (1 + 2) = 5.
                   Assert.Equal({"5", "4", "3", "2", "1", "1", "2"}, Enumerable.Range(1, 7).Select(Function(i) CStr(f.sinDatas(9, i))).ToArray())

                   ' 空きが 0 なら伸ばさない。長い時刻は時:分:秒
                   f.Button36.PerformClick()
                   ' The rows sit back to back (3725 + 2 = 3727), and the last one ends at 3728,
                   ' the video length, so neither gap leaves room to extend.
                   Work.Rows("3725,2,0,a,0,100,0,v", "3727,1,0,b,0,100,0,v")
                   f.douga_Nagasa = 3728
                   f.Button37.PerformClick()
                   Assert.Equal({"1|1|3725|3727|a", "2|2|3727|3728|b"}, Lines())
                   f.RadioButton9.Checked = True
                   f.Button39.PerformClick()
                   ' 3725 s is 1 h 2 min 5 s, which appears in the file as 01:02:05,000.
                   Assert.StartsWith("1" & vbCrLf & "01:02:05,000 --> 01:02:07,000" & vbCrLf,
                                     IO.File.ReadAllText(f.myHolderPath & "/字幕data/jimaku_test.srt", Encoding.UTF8))
                   f.Button36.PerformClick()
                   ' Leaves the extension at "3", the same value the other subtitle test restores.
                   f.ComboBox2.Text = "3"
               End Sub)
    End Sub
End Class
