' 行の追加・修正・削除（F1, F2, F3）と音の取り込み・試聴
Public Class LineTests

    ''' <summary>
    ''' Spoken lines get their length from a measured wave file, and the measured length depends on
    ''' the text. Button14 loads a line for editing, and F2 then replaces that line instead of
    ''' adding a new one. If the measuring wave cannot be written, a message reports it.
    ''' </summary>
    <Fact>
    Public Sub SpeechLinesAreAddedWithMeasuredLengthAndEdited()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' Work.Rows() with no rows leaves sinDatas empty. Row 0 is never a line, so
                   ' UBound(sinDatas, 2) equals the number of lines.
                   Work.Rows()
                   f.TabControl2.SelectedIndex = 0
                   f.RadioButton1.Checked = True
                   f.TextBox1.Text = "こんにちは"
                   f.TextBox5.Text = "3"
                   Ui.Key(Keys.F2)
                   Assert.Equal(1, UBound(f.sinDatas, 2))
                   ' The columns are: 0 start time, 2 type ("0" means Japanese), 3 text, 5 volume
                   ' 100, and 7 voice name. Column 1, the length, is not fixed and is checked
                   ' separately.
                   Assert.Equal({"3", "0", "こんにちは", "0", "100", "0", "eSpeak Japanese"},
                                {f.sinDatas(0, 1), f.sinDatas(2, 1), f.sinDatas(3, 1), f.sinDatas(4, 1), f.sinDatas(5, 1), f.sinDatas(6, 1), f.sinDatas(7, 1)})
                   ' The length comes from the synthesized wave, so only a range is checked. A
                   ' short greeting must fall between 0.3 and 5 seconds.
                   Assert.InRange(CDbl(f.sinDatas(1, 1)), 0.3, 5)
                   Assert.Equal("こんにちは", f.ListView1.Items(0).SubItems(4).Text)

                   ' 英語の行（外）
                   f.RadioButton2.Checked = True
                   f.TextBox1.Text = "This is a much longer English sentence for the test."
                   f.TextBox5.Text = "8"
                   Ui.Key(Keys.F2)
                   ' RadioButton2 makes an English line. It puts 外 in both column 2 and column 6
                   ' and picks the English voice.
                   Assert.Equal({"外", "外", "eSpeak English"}, {f.sinDatas(2, 2), f.sinDatas(6, 2), f.sinDatas(7, 2)})
                   ' The longer English sentence must measure longer than こんにちは, which shows the
                   ' length is really measured.
                   Assert.True(CDbl(f.sinDatas(1, 2)) > CDbl(f.sinDatas(1, 1)))

                   ' 修正: 選んで修正ボタン、直して挿入
                   f.ListView1.Items(0).Selected = True
                   f.Button14.PerformClick()
                   ' Label17 showing marks edit mode. While it is visible, F2 edits the selected
                   ' line.
                   Assert.True(f.Label17.Visible)
                   Assert.Equal("こんにちは", f.TextBox1.Text)
                   f.TextBox1.Text = "さようなら"
                   Ui.Key(Keys.F2)
                   ' The count stays at 2 and row 1 is overwritten, so in edit mode F2 replaces
                   ' the line rather than adding one.
                   Assert.Equal(2, UBound(f.sinDatas, 2))
                   Assert.Equal("さようなら", f.sinDatas(3, 1))
                   Assert.False(f.Label17.Visible)
                   ' dataSaveFlug marks the project as having unsaved changes.
                   Assert.True(f.dataSaveFlug)

                   ' 長さを測る WAV が書けなければ知らせる
                   Dim test As String = f.myHolderPath & "/data/oto/test"
                   ' Moving data/oto/test away leaves no place for the measuring wave. Finally
                   ' moves the folder back even if F2 throws.
                   IO.Directory.Move(test, test & "_moved")
                   Try
                       f.RadioButton1.Checked = True
                       Ui.Key(Keys.F2)
                   Finally
                       IO.Directory.Move(test & "_moved", test)
                   End Try
                   Assert.Contains(Ui.Shown, Function(m) m.EndsWith("waveファイルを作成できませんでした"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Two checks happen in order. Empty text is refused first. Then, with text present, an empty
    ''' start time is refused. Each refusal shows its own message and adds no row.
    ''' </summary>
    <Fact>
    Public Sub SpeechLineNeedsTextAndStart()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows()
                   f.TabControl2.SelectedIndex = 0
                   f.TextBox1.Text = ""
                   f.Button2.PerformClick()
                   f.TextBox1.Text = "あ"
                   f.TextBox5.Text = ""
                   f.Button2.PerformClick()
                   Assert.Equal({"文章が入力されてません", "開始時間が入力されてません"}, Ui.Shown)
                   ' UBound 0 means neither press added a line.
                   Assert.Equal(0, UBound(f.sinDatas, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub SoundBgmAndStopLinesAreAdded()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows()
                   f.TabControl2.SelectedIndex = 1
                   ' Selecting a sound in ListView3 shows its name in Label31 and its length in
                   ' seconds in Label2 (1 for chime.wav).
                   f.ListView3.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "chime.wav").Selected = True
                   Assert.Equal("chime.wav", f.Label31.Text)
                   Assert.Equal("1", f.Label2.Text)
                   f.RadioButton3.Checked = True
                   f.TextBox12.Text = "2"
                   ' F3 adds a sound line. The selected radio button sets the type: RadioButton3
                   ' gives 音, RadioButton4 gives bgm, and RadioButton5 gives stop.
                   Ui.Key(Keys.F3)
                   f.RadioButton4.Checked = True
                   f.TextBox12.Text = "5"
                   Ui.Key(Keys.F3)
                   f.RadioButton5.Checked = True
                   f.TextBox12.Text = "20"
                   Ui.Key(Keys.F3)
                   ' A 音 line keeps the file's length of 1. The bgm and stop lines get lengths of
                   ' their own, and a stop line stores "stop" in place of a file name.
                   Assert.Equal({"2,1,音,chime.wav", "5,10,bgm,chime.wav", "20,7,stop,stop"},
                                Enumerable.Range(1, 3).Select(Function(i) String.Join(",", f.sinDatas(0, i), f.sinDatas(1, i), f.sinDatas(2, i), f.sinDatas(3, i))).ToArray())
                   ' The volume column 5 of the sound line is copied from Label36.
                   Assert.Equal(f.Label36.Text, f.sinDatas(5, 1))

                   ' 音の行を修正する（一覧で別の音を選んであっても長さは行のまま）
                   f.ListView3.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "bgm.mp3").Selected = True
                   f.ListView1.Items(0).Selected = True
                   f.Button14.PerformClick()
                   f.TextBox12.Text = "3"
                   Ui.Key(Keys.F3)
                   ' The edit changes only the start time. The length stays at the row's 1, not
                   ' bgm.mp3's length.
                   Assert.Equal({"3", "1"}, {f.sinDatas(0, 1), f.sinDatas(1, 1)})
                   Assert.Contains("修正しました", Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub SoundIsImportedListedAndPreviewed()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Dim src As String = IO.Path.Combine(IO.Path.GetTempPath(), "beep_import.wav")
                   Work.Tone(src, 2)
                   ' Any earlier copy is deleted so the existence check proves that this import
                   ' wrote the file.
                   IO.File.Delete(f.myHolderPath & "/data/oto/beep_import.wav")
                   f.TabControl2.SelectedIndex = 1
                   ' src is queued as the file the import picks, so Button22 copies it into
                   ' data/oto without an interactive choice.
                   Ui.Files.Enqueue(src)
                   f.Button22.PerformClick()
                   Assert.True(IO.File.Exists(f.myHolderPath & "/data/oto/beep_import.wav"))
                   Dim item = f.ListView3.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "beep_import.wav")
                   ' The list shows the measured length, 2 seconds for the 2-second tone, and the
                   ' new file becomes the current selection.
                   Assert.Equal("2", item.SubItems(1).Text)
                   Assert.Equal({"beep_import.wav", "2"}, {f.Label31.Text, f.Label2.Text})

                   ' 試聴: 選ぶと一度鳴る
                   item.Selected = False
                   ' Deselecting and stopping the player makes the reselection below a fresh
                   ' change that starts a new preview.
                   f.AxWindowsMediaPlayer2.Ctlcontrols.stop()
                   item.Selected = True
                   Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, f.AxWindowsMediaPlayer2.playState)
                   Assert.EndsWith("beep_import.wav", f.AxWindowsMediaPlayer2.URL)
                   ' The preview plays at the volume held in iVol.
                   Assert.Equal(f.iVol, f.AxWindowsMediaPlayer2.settings.volume)
                   IO.File.Delete(f.myHolderPath & "/data/oto/beep_import.wav")
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectEditAndResetEdit()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows("1,2,0,一,0,100,0,eSpeak Japanese", "4,2,0,二,0,100,0,eSpeak Japanese")
                   f.ListView1.Items(1).Selected = True
                   ' Gyoselected holds the 1-based row number as a string, so Items(1) gives "2".
                   ' The selected row is highlighted in HotPink.
                   Assert.Equal("2", Ui.Priv("Gyoselected"))
                   Assert.Equal(Color.HotPink, f.ListView1.Items(1).BackColor)
                   f.Button14.PerformClick()
                   Assert.Equal("二", f.TextBox1.Text)
                   Assert.Equal("2", f.Label17.Text)
                   ' Button14 stays disabled during an edit until Button24 resets it. The reset
                   ' also clears TextBox1 and Gyoselected.
                   Assert.False(f.Button14.Enabled)
                   f.Button24.PerformClick()
                   Assert.False(f.Label17.Visible)
                   Assert.True(f.Button14.Enabled)
                   Assert.Equal("", f.TextBox1.Text)
                   Assert.Equal("", Ui.Priv("Gyoselected"))
                   Assert.Contains("編集機能をリセットしました", Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteALineThenDeleteAll()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows("1,2,0,一,0,100,0,v", "4,2,0,二,0,100,0,v", "8,2,0,三,0,100,0,v")
                   f.ListView1.Items(0).Selected = True
                   ' Button7 deletes the selected line, and the later rows move up one place in
                   ' both sinDatas and ListView1.
                   f.Button7.PerformClick()
                   Assert.Equal(2, UBound(f.sinDatas, 2))
                   Assert.Equal({"二", "三"}, {f.sinDatas(3, 1), f.sinDatas(3, 2)})
                   Assert.Equal("二", f.ListView1.Items(0).SubItems(4).Text)

                   ' F1 removes every line at once.
                   Ui.Key(Keys.F1)
                   Assert.Equal(0, UBound(f.sinDatas, 2))
                   Assert.Equal(0, f.ListView1.Items.Count)
               End Sub)
    End Sub
End Class
