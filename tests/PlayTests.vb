' 再生（操作帯・F12・全画面・動画なし）、録音、録音テスト、個別録音
Public Class PlayTests

    ''' <summary>
    ''' Reads the standard 44-byte WAV header. Offset 22 is the channel count (Int16), offset 24 the
    ''' sample rate (Int32), and offset 34 the bits per sample (Int16). A 22050 Hz 16-bit mono file
    ''' gives {1, 22050, 16}. The offsets assume the fmt chunk comes straight after the RIFF header.
    ''' </summary>
    Private Shared Function Header(path As String) As Integer()
        Dim b() As Byte = IO.File.ReadAllBytes(path)
        Return {BitConverter.ToInt16(b, 22), BitConverter.ToInt32(b, 24), BitConverter.ToInt16(b, 34)}
    End Function

    <Fact>
    Public Sub TransportStripPlaysTheLinesToTheEnd()
        Ui.Run(Sub()
                   Work.NewProject()
                   Dim f = Ui.F
                   Work.Rows("1,1,0,あ,0,100,0,eSpeak Japanese", "2,1,音,chime.wav,,50,,", "3,10,bgm,bgm.mp3,,20,,")
                   ' Ui.Click at x 260 on PictureBox2 is play/pause, 190 jumps to the start, 330
                   ' jumps to the end, and 300 moves forward.
                   Ui.Click(f.PictureBox2, 260)
                   ' Column 8 becomes "1" for each line as it is played. Waiting on row 3 waits
                   ' for the last line, then rows 1 and 2 are checked.
                   Assert.True(Ui.WaitFor(Function() f.sinDatas(8, 3) = "1", 10))
                   Assert.Equal({"1", "1"}, {f.sinDatas(8, 1), f.sinDatas(8, 2)})
                   Assert.EndsWith("chime.wav", f.AxWindowsMediaPlayer2.URL)
                   Assert.EndsWith("bgm.mp3", f.AxWindowsMediaPlayer3.URL)
                   ' Playback ends on its own: stopFL is set, the timers stop, and the bgm player
                   ' is stopped.
                   Assert.True(Ui.WaitFor(Function() f.stopFL AndAlso Not f.Timer2.Enabled, 15))
                   Assert.False(Ui.Priv("douga_start_FL"))
                   Assert.False(f.Timer1.Enabled)
                   Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, f.AxWindowsMediaPlayer3.playState)

                   ' 先頭へ、終端へ
                   Ui.Click(f.PictureBox2, 190)
                   Assert.Equal("0", f.Label9.Text)
                   Ui.Click(f.PictureBox2, 330)
                   ' The end of the 6-second video from Work.NewProject() shows as 6 in Label9.
                   Assert.Equal("6", f.Label9.Text)
                   Assert.Equal("0", f.Label34.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub F12PausesAndResumesAndScanForwardMoves()
        Ui.Run(Sub()
                   Work.NewProject(8)
                   Dim f = Ui.F
                   Work.Rows()
                   Ui.Key(Keys.F12)
                   ' Play runs until at least 1 second has passed, then F12 pauses.
                   Assert.True(Ui.WaitFor(Function() f.stop_pos >= 1, 5))
                   Ui.Key(Keys.F12)
                   Dim paused As Double = f.stop_pos
                   Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, f.AxWindowsMediaPlayer1.playState)
                   ' A condition that is never true turns Ui.WaitFor into a plain half-second
                   ' wait.
                   Ui.WaitFor(Function() False, 0.5)
                   Assert.Equal(paused, f.stop_pos)

                   ' 送りを押している間は早送り、離すとその位置（止めていたので一時停止のまま）
                   Ui.Raise(f.PictureBox2, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 20, 0))
                   Assert.Equal(WMPLib.WMPPlayState.wmppsScanForward, f.AxWindowsMediaPlayer1.playState)
                   Ui.WaitFor(Function() False, 0.5)
                   Ui.Raise(f.PictureBox2, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 300, 20, 0))
                   ' Half a second of scanning must have moved the position by at least 2 seconds.
                   ' Because the video was paused before the scan, it is paused again afterwards.
                   Assert.True(f.stop_pos >= paused + 2)
                   Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, f.AxWindowsMediaPlayer1.playState)
               End Sub)
    End Sub

    <Fact>
    Public Sub FullScreenButtonPlaysInFullScreen()
        Ui.Run(Sub()
                   Work.NewProject()
                   Dim f = Ui.F
                   ' fullScreen is cleared first so the assertion sees the effect of Button13, not
                   ' a leftover state.
                   f.AxWindowsMediaPlayer1.fullScreen = False
                   f.Button13.PerformClick()
                   Assert.True(f.AxWindowsMediaPlayer1.fullScreen)
                   Assert.True(Ui.Priv("douga_start_FL"))
                   Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, f.AxWindowsMediaPlayer1.playState)
                   Ui.Click(f.PictureBox2, 260)
                   Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, f.AxWindowsMediaPlayer1.playState)
               End Sub)
    End Sub

    <Fact>
    Public Sub PlaysWithoutAVideo()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.dataSaveFlug = False
                   ' Clearing dataSaveFlug avoids the unsaved-changes prompt. The cancelled file
                   ' choice leaves the project with no video.
                   f.新規作成ToolStripMenuItem.PerformClick() 'ファイル選択を取消
                   f.Button13.PerformClick()
                   Assert.Contains("動画読み込みしてから実行してください", Ui.Shown)
                   Work.Rows("1,1,0,あ,0,100,0,eSpeak Japanese")
                   Dim sw As Stopwatch = Stopwatch.StartNew()
                   Ui.Click(f.PictureBox2, 260)
                   ' Lines still play without a video, and no_Doga_FL records that state.
                   Assert.True(Ui.WaitFor(Function() f.sinDatas(8, 1) = "1", 10))
                   Assert.True(Ui.Priv("no_Doga_FL"))
                   ' 位置は実時間で進み、送りで先頭に戻らない
                   Ui.WaitFor(Function() sw.Elapsed.TotalSeconds >= 3, 5)
                   ' With no video, stop_pos follows wall-clock time. It may lag the stopwatch by
                   ' at most 0.25 seconds and never runs ahead.
                   Assert.InRange(f.stop_pos, sw.Elapsed.TotalSeconds - 0.25, sw.Elapsed.TotalSeconds)
                   Ui.Click(f.PictureBox2, 300)
                   ' The forward click keeps the position near 3 seconds rather than resetting it
                   ' to 0.
                   Assert.True(f.stop_pos >= 2.5)
                   Ui.Click(f.PictureBox2, 260)
                   Assert.False(f.Timer1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordingIsSavedAndReportedAtTheEnd()
        Ui.Run(Sub()
                   Work.NewProject(4)
                   Dim f = Ui.F
                   Work.Rows("1,1,0,あ,0,100,0,eSpeak Japanese")
                   f.TabControl1.SelectedIndex = 0
                   f.TextBox9.Text = "rec_test"
                   Dim dir As String = f.myHolderPath & "/録音/rec_test"
                   ' The old recording folder is deleted so the size and header checks read only
                   ' this run's file.
                   If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
                   f.Button10.PerformClick()
                   ' Label6 is shown while recording and hidden when the completion message
                   ' appears.
                   Assert.True(f.Label6.Visible)
                   Assert.True(Ui.WaitFor(Function() Ui.Shown.Any(Function(m) m.StartsWith("録音を完了。")), 20))
                   Dim wav As String = dir & "/rec_test.wav"
                   ' Mono 16-bit 22050 Hz is 44100 bytes per second. The bounds of 132300 to
                   ' 264600 bytes allow 3 to 6 seconds of audio for the 4-second video.
                   Assert.InRange(New IO.FileInfo(wav).Length, 22050 * 2 * 3, 22050 * 2 * 6)
                   Assert.Equal({1, 22050, 16}, Header(wav))
                   Assert.False(f.Label6.Visible)
                   Assert.True(f.Label42.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordingTestUsesTheChosenFormatAndPlaysBack()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl1.SelectedIndex = 0
                   f.RadioButton20.Checked = True
                   ' These two choices make the test recording mono, 16000 Hz and 8-bit, as Header
                   ' confirms below.
                   f.RadioButton17.Checked = True
                   Dim wav As String = f.myHolderPath & "/data/tmp/testonsei/TEST.wav"
                   IO.File.Delete(wav)
                   f.Button27.PerformClick() '録音テストの前は聞く音がない
                   Assert.Equal({"録音データがありません"}, Ui.Shown)
                   ' The list is cleared so that Assert.Empty later checks only the playback
                   ' press.
                   Ui.Shown.Clear()
                   f.Button28.PerformClick()
                   Assert.Equal({1, 16000, 8}, Header(wav))
                   ' At 8-bit mono 16000 Hz, one second is 16000 bytes, so more than 64000 bytes
                   ' means more than 4 seconds recorded.
                   Assert.True(New IO.FileInfo(wav).Length > 16000 * 4)
                   Dim sw As Stopwatch = Stopwatch.StartNew()
                   f.Button27.PerformClick()
                   ' Button27 returns only after playback finishes, which takes over 4 seconds,
                   ' and it shows no message.
                   Assert.True(sw.Elapsed.TotalSeconds > 4)
                   Assert.Empty(Ui.Shown)
                   f.RadioButton21.Checked = True
                   ' The default recording format is chosen again for the tests that follow.
                   f.RadioButton18.Checked = True
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportsOneWavPerSpokenLine()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   ' Of the six rows, the 音 row gets no file. The last row's voice is not on this
                   ' PC, so it fails with a message.
                   Work.Rows("1,1,0,こんにちは,0,100,0,eSpeak Japanese", "3,1,外,hello there,0,100,外,eSpeak English",
                             "5,1,0,さようなら,0,100,2,eSpeak SAPI Japanese", "7,1,外,good bye,0,100,4,eSpeak SAPI English", "9,1,音,chime.wav,,50,,",
                             "11,1,外,from another PC,0,100,外,Microsoft Zira Desktop")
                   f.TabControl1.SelectedIndex = 2
                   f.TextBox10.Text = "kobetsu_test"
                   Dim dir As String = f.myHolderPath & "/個別録音/kobetsu_test"
                   If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
                   f.Button21.PerformClick()
                   ' Files are numbered from 1 in order. The sound row and the failed row produce
                   ' no file, which leaves 1.wav to 4.wav.
                   Assert.Equal({"1.wav", "2.wav", "3.wav", "4.wav"}, IO.Directory.GetFiles(dir).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
                   For Each wav In IO.Directory.GetFiles(dir)
                       Assert.Equal({1, 22050, 16}, Header(wav))
                       Assert.True(New IO.FileInfo(wav).Length > 10000)
                   Next
                   ' This message joins the path with backslashes, unlike the forward slashes used
                   ' to build it here.
                   Assert.Contains(f.myHolderPath & "\個別録音\kobetsu_test" & "に個別ファイルを出力しました", Ui.Shown)
                   ' この PC にない話者の行は書けなかったと知らせる
                   Assert.Contains(Ui.Shown, Function(m) m.EndsWith("waveファイルを作成できませんでした"))
               End Sub)
    End Sub
End Class
