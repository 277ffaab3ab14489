Imports System.Text

' ジョブが頼る決まり: 重なりの確認、削除のずらし、読み替え、文章の分割、録音形式、操作帯の当たり、エラーの知らせ
Public Class RuleTests

    ' 音の行を開始 start、長さ length で足そうとして、警告が出たか・足されたかを返す
    Private Shared Function AddSound(start As String, length As String, Optional answer As String = "Yes") As Boolean()
        ' Each call starts with an empty Shown list and exactly one queued answer. That way the
        ' warning check sees only this click and the answer goes to the overlap prompt. Answers
        ' left over are dropped after the click so they cannot reach a later box.
        Dim f = Ui.F
        Ui.Shown.Clear()
        Ui.Answers.Enqueue(answer)
        ' Rows live in the second dimension of sinDatas, so comparing its upper bound before and
        ' after the click tells whether Button1 appended a row.
        Dim before As Integer = UBound(f.sinDatas, 2)
        f.Label31.Text = "chime.wav"
        f.Label2.Text = length
        f.TextBox12.Text = start
        f.Button1.PerformClick()
        Ui.Answers.Clear()
        ' The result is the pair {warning shown, row added}. For example, {True, False} means the
        ' overlap prompt appeared and, with the default "Yes", nothing was added.
        Return {Ui.Shown.Any(Function(m) m.StartsWith("登録済み外部音とダブル")), UBound(f.sinDatas, 2) > before}
    End Function

    <Fact>
    Public Sub OverlapCheckCatchesBothHalvesAndTouchingEnds()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl2.SelectedIndex = 1
                   f.RadioButton3.Checked = True
                   ' The sound row spans 20 to 30 and the bgm row spans 50 to 60, each taken as
                   ' start plus length.
                   Work.Rows("20,10,音,chime.wav,,50,,", "50,10,bgm,bgm.mp3,,20,,")
                   Assert.Equal({True, False}, AddSound("25", "1"))   '既存の中に始まる
                   Assert.Equal({True, False}, AddSound("15", "8"))   '新しい帯の中に既存が始まる
                   ' Start 30 equals 20 + 10, so a range beginning exactly at the existing end
                   ' still counts as an overlap, which makes that end inclusive.
                   Assert.Equal({True, False}, AddSound("30", "1"))   '終わりに接する
                   ' 12 + 8 = 20 lands exactly on the existing start, the mirror case of the one
                   ' above.
                   Assert.Equal({True, False}, AddSound("12", "8"))   '始まりに接する
                   ' 31 is one past the inclusive end of 30, so it is the first start that passes
                   ' without a warning.
                   Assert.Equal({False, True}, AddSound("31", "1"))
                   Assert.Equal({False, True}, AddSound("52", "1"))   'bgm とは比べない
                   Assert.Equal({True, True}, AddSound("21", "1", "No"))  '「いいえ」ならそのまま登録
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteShiftsLaterRowsAndKeepsRowsWhenNotConfirmed()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows("1,2,0,一,0,100,0,v", "4,2,0,二,0,100,0,v", "8,2,0,三,0,100,0,v")
                   f.sinDatas(9, 3) = "2"
                   ' With no list item selected, the click only reports the selection prompt and
                   ' leaves the table alone.
                   f.Button7.PerformClick()
                   Assert.Equal("削除する行を選択してください", Ui.Shown.Last())

                   f.ListView1.Items(2).Selected = True
                   ' Declining the confirmation must keep all three rows and also leave the
                   ' private Gyoselected field empty, so no selection survives a declined delete.
                   Ui.Answers.Enqueue("No")
                   f.Button7.PerformClick()
                   Assert.Equal(3, UBound(f.sinDatas, 2))
                   Assert.Equal("", Ui.Priv("Gyoselected"))

                   f.ListView1.Items(1).Selected = True
                   f.Button7.PerformClick()
                   ' Deleting list item 1 (the row 二) moves the old row 3 up into slot 2. Its
                   ' start stays "8", so later rows move up in index but not in time.
                   Assert.Equal({"一", "三"}, {f.sinDatas(3, 1), f.sinDatas(3, 2)})
                   Assert.Equal("8", f.sinDatas(0, 2))

                   ' 最後の行はずらさずに落とす
                   f.ListView1.Items(1).Selected = True
                   ' Item 1 is now the last row, so it is removed outright and only row 1 (一)
                   ' remains.
                   f.Button7.PerformClick()
                   Assert.Equal(1, UBound(f.sinDatas, 2))
                   Assert.Equal("一", f.sinDatas(3, 1))

                   ' 修正中は削除しない
                   f.ListView1.Items(0).Selected = True
                   ' Button14 puts the form into edit mode, and Button7 must refuse to delete
                   ' while that mode is active.
                   f.Button14.PerformClick()
                   f.Button7.PerformClick()
                   Assert.Equal(1, UBound(f.sinDatas, 2))
                   ' Button24 resets edit mode so the state does not carry into the next test on
                   ' the shared form.
                   f.Button24.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadingsReplaceIgnoringCaseExceptInSapiSpeech()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' All tests share one form on one UI thread, so the reading table is saved here
                   ' and put back in Finally even when an assertion fails.
                   Dim saved As String(,) = f.yomi_Onsei
                   Try
                       ' The table is 2 by 1: index (0,0) holds the word "QQ" and (1,0) its
                       ' reading. The reading is long so that a replacement produces clearly
                       ' larger output.
                       f.yomi_Onsei = New String(,) {{"QQ"}, {"これはとてもながいよみかえのぶんしょうですこれはとてもながいよみかえのぶんしょうです"}}
                       Dim wav As String = f.myHolderPath & "/data/oto/test/nihon.wav"
                       ' The size helper writes the text through one of the two output routines
                       ' into the same wav path and returns that file's length in bytes. Longer
                       ' speech therefore gives a larger number.
                       Dim size = Function(text As String, sapi As Boolean) As Long
                                      If sapi Then
                                          Global.nareter.Module1.sapi_wav_out(text, "test", "", "")
                                      Else
                                          Global.nareter.Module1.s_Hatusei_outWave(text, "test", "", "")
                                      End If
                                      Return New IO.FileInfo(wav).Length
                                  End Function
                       Global.nareter.Module1.myKoe_name = "eSpeak Japanese"
                       ' Lower-case "qq" must still be replaced by both routines: its file has to
                       ' be more than twice the size of the unreplaced "zz".
                       Assert.True(size("qq", False) > 2 * size("zz", False))
                       Assert.True(size("qq", True) > 2 * size("zz", True))

                       ' spi_hasei は大文字小文字を区別する: qq は置き換えず短い
                       f.stopFL = False
                       Global.nareter.Module1.spi_hasei("QQ", 999)
                       ' The value n_JIkan holds after each call is compared. The replaced "QQ"
                       ' must exceed the unreplaced "qq" by at least 2.
                       Dim replaced As Integer = Global.nareter.Module1.n_JIkan
                       Global.nareter.Module1.spi_hasei("qq", 999)
                       Assert.True(replaced >= Global.nareter.Module1.n_JIkan + 2)
                   Finally
                       f.yomi_Onsei = saved
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ClipboardSplitsAtLineBreaksAndSentenceMarks()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' CheckBox4 shows GroupBox21, the panel holding ListView2; the view and
                   ' sentence tests check its visibility.
                   f.CheckBox4.Checked = True
                   f.ListView2.Items.Clear()
                   ' The text mixes a Japanese full stop, a full-width question mark and an ASCII
                   ' period followed by a space, spread over three lines.
                   Clipboard.SetText("一。二。" & vbCrLf & "Q？A. B" & vbCrLf & "終わり。")
                   f.Button16.PerformClick()
                   ' 区切りのない最後のかけらはそのまま（前の空白も残る）
                   Assert.Equal({"一。", "二。", "Q？", "A.", " B", "終わり。"}, f.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                   ' An empty clipboard must leave the six items in place rather than clearing the
                   ' list.
                   Clipboard.Clear()
                   f.Button16.PerformClick()
                   Assert.Equal(6, f.ListView2.Items.Count)
                   ' The list is emptied because the form, and this list with it, is reused by the
                   ' following tests.
                   f.ListView2.Items.Clear()
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordingFormatMapsToTheSapiRate()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' Each tuple is (bit-depth button, sample-rate button, expected sapi_Rate). The
                   ' six tuples cover every pairing of the two depth buttons with the three rate
                   ' buttons.
                   Dim pairs = {(f.RadioButton18, f.RadioButton21, 22), (f.RadioButton18, f.RadioButton20, 18), (f.RadioButton18, f.RadioButton19, 6),
                                (f.RadioButton17, f.RadioButton21, 20), (f.RadioButton17, f.RadioButton20, 16), (f.RadioButton17, f.RadioButton19, 4)}
                   For Each p In pairs
                       p.Item1.Checked = True
                       p.Item2.Checked = True
                       Assert.Equal(p.Item3, CInt(f.sapi_Rate))
                       ' The module's sampleRate and bitRate must match the numbers printed on the
                       ' chosen buttons, with "bit" stripped from the depth label.
                       Assert.Equal(CInt(p.Item2.Text), Global.nareter.Module1.sampleRate)
                       Assert.Equal(CInt(p.Item1.Text.Replace("bit", "")), Global.nareter.Module1.bitRate)
                   Next
                   ' This puts back the first pairing, the same one SentenceTests restores after
                   ' its run.
                   f.RadioButton18.Checked = True
                   f.RadioButton21.Checked = True
               End Sub)
    End Sub

    <Fact>
    Public Sub TransportStripHitAreasHaveExclusiveBounds()
        Ui.Run(Sub()
                   ' Loads the 6-second test video so the player has media to seek and scan.
                   Work.NewProject()
                   Dim f = Ui.F
                   Dim down = Sub(x As Integer) Ui.Raise(f.PictureBox2, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, 20, 0))
                   Dim up = Sub(x As Integer) Ui.Raise(f.PictureBox2, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, 20, 0))
                   ' x 182 and 349 lie one pixel outside the active zones, so the position label
                   ' must stay at "3".
                   For Each x In {182, 349}
                       f.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 3
                       f.Label9.Text = "3"
                       down(x)
                       Assert.Equal("3", f.Label9.Text)
                   Next
                   ' Both 183 and 206 fall inside the rewind zone, so the position label goes to
                   ' "0".
                   For Each x In {183, 206}
                       f.Label9.Text = "3"
                       down(x)
                       Assert.Equal("0", f.Label9.Text)
                   Next
                   ' The zone from 325 to 348 sets the label to "6", the length of the video
                   ' loaded by NewProject.
                   For Each x In {325, 348}
                       down(x)
                       Assert.Equal("6", f.Label9.Text)
                   Next
                   ' The zone from 217 to 240 scans backwards while the button is held, and up(x)
                   ' releases it before the next x is tried.
                   For Each x In {217, 240}
                       down(x)
                       Assert.Equal(WMPLib.WMPPlayState.wmppsScanReverse, f.AxWindowsMediaPlayer1.playState)
                       up(x)
                   Next
                   For Each x In {290, 313}
                       ' A click at 183 returns to the start before each press.
                       Ui.Click(f.PictureBox2, 183)
                       down(x)
                       Assert.Equal(WMPLib.WMPPlayState.wmppsScanForward, f.AxWindowsMediaPlayer1.playState)
                       up(x)
                   Next
                   ' Each of these x values is one pixel outside a scan zone, so after the rewind
                   ' click the player stays paused.
                   For Each x In {216, 241, 289, 314}
                       Ui.Click(f.PictureBox2, 183)
                       down(x)
                       Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, f.AxWindowsMediaPlayer1.playState)
                   Next
                   ' 再生/停止は 251 から 279 を離したとき
                   For Each x In {250, 280}
                       ' Releases at 250 and 280 fall just outside the play zone and must not
                       ' start playback.
                       up(x)
                       Assert.False(Ui.Priv("douga_start_FL"))
                   Next
                   ' A release at 251 starts playback, and a second release inside the zone, at
                   ' 279, turns it off again.
                   up(251)
                   Assert.True(Ui.Priv("douga_start_FL"))
                   up(279)
                   Assert.False(Ui.Priv("douga_start_FL"))
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingInputsAndDataAreReported()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' With an empty table, each action below meets missing data, and the five
                   ' messages must appear in click order.
                   Work.Rows()
                   f.TabControl1.SelectedIndex = 0
                   f.Button10.PerformClick()
                   f.TabControl1.SelectedIndex = 2
                   f.Button21.PerformClick()
                   f.TabControl2.SelectedIndex = 1
                   f.Label31.Text = ""
                   f.Button1.PerformClick()
                   f.Label31.Text = "chime.wav"
                   f.TextBox12.Text = ""
                   f.Button1.PerformClick()
                   f.Button14.PerformClick()
                   ' The order maps one-to-one: Button10 on tab 0, Button21 on tab 2, Button1 with
                   ' no file, Button1 with no start time, and Button14 with nothing selected.
                   Assert.Equal({"読上げデータがありません", "データがありません", "音ファイルを選択してください。", "開始時間が入力されてません",
                                 "編集する文章をクリックして選択してください"}, Ui.Shown)

                   Ui.Shown.Clear()
                   ' One speech row plus a "stop" row at 5 seconds, which the edit checks below
                   ' rely on.
                   Work.Rows("1,2,0,一,0,100,0,eSpeak Japanese", "5,7,stop,stop,,,,")
                   f.TabControl1.SelectedIndex = 0
                   f.TextBox9.Text = ""
                   f.Button10.PerformClick()
                   f.TextBox9.Text = "x"
                   ' With Label9 at "3", Button10 gets the "return to the start" refusal; the
                   ' label is set back to "0" afterwards.
                   f.Label9.Text = "3"
                   f.Button10.PerformClick()
                   f.Label9.Text = "0"
                   f.TabControl1.SelectedIndex = 2
                   f.TextBox10.Text = ""
                   f.Button21.PerformClick()
                   ' Editing the stop row is refused. Row 0 then enters edit mode, where Button31
                   ' is refused, and Button24 resets the mode.
                   f.ListView1.Items(1).Selected = True
                   f.Button14.PerformClick()
                   f.ListView1.Items(0).Selected = True
                   f.Button14.PerformClick()
                   f.TabControl2.SelectedIndex = 0
                   f.Button31.PerformClick()
                   f.Button24.PerformClick()
                   f.TabControl1.SelectedIndex = 1
                   f.TextBox11.Text = ""
                   ' With no video loaded, Button37 and Button41 both ask for the video first.
                   f.Button37.PerformClick()
                   f.Button41.PerformClick()
                   Assert.Equal({"録音名が設定されていません。録音名を入力してください。", "動作中です。先頭（原点）に戻してから実施ください。",
                                 "出力ファイル名が設定されていません。ファイル名を入力してください。",
                                 "bgm Stopの編集はできません。削除処理をして新たに設定してください", "編集モードでの翻訳機能は使用できません",
                                 "編集機能をリセットしました", "動画データを呼び込みしてから実施ください。", "動画データを呼び込みしてから実施ください。"}, Ui.Shown)

                   ' 結合とフォルダー: 動画・録音がないとき
                   Ui.Shown.Clear()
                   f.TabControl1.SelectedIndex = 0
                   f.TextBox8.Text = "/nonexistent/video.mp4"
                   f.TextBox9.Text = "no_such_recording"
                   f.TextBox11.Text = "no_such_output"
                   f.CheckBox6.Checked = False
                   ' In turn these clicks meet: a missing video path, a real video with no
                   ' recording, Button32 with no recording, and a name containing "/".
                   f.Button34.PerformClick()
                   f.TextBox8.Text = Work.TestVideo()
                   f.Button34.PerformClick()
                   f.CheckBox6.Checked = True
                   f.Button32.PerformClick()
                   f.CheckBox6.Checked = False
                   f.TextBox11.Text = "bad/name"
                   f.Button34.PerformClick()
                   ' Confirmation prompts are filtered out, so only the error messages are
                   ' compared, in order.
                   Assert.Equal({"動画データがありません", "録音データがありません", "録音データがありません", "ファイル名に使用できない文字が含まれています"},
                                Ui.Shown.Where(Function(m) Not m.EndsWith("よろしいでしょうか？")))
               End Sub)
    End Sub
End Class
