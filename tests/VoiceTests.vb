' 話者の試聴と選択、速度と音量、音の音量と停止
Public Class VoiceTests

    Private Shared Function Seconds(action As Action) As Double
        ' Wall time of a synchronous action, used to check that a speech button ran for a
        ' plausible time.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        action()
        Return sw.Elapsed.TotalSeconds
    End Function

    <Fact>
    Public Sub VoiceTestsSpeakWithTheChosenVoiceSpeedAndVolume()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl2.SelectedIndex = 0
                   f.RadioButton1.Checked = True
                   f.ComboBox3.Text = "5"
                   f.ComboBox5.Text = "80"
                   ' One combo sets both Speed_N and sapi_speed_N, the other sets both myVolume
                   ' and sapi_vol, and both values are saved to the settings.
                   Assert.Equal({5, 5, 80, 80}, {CInt(Global.nareter.Module1.Speed_N), CInt(Global.nareter.Module1.sapi_speed_N), CInt(Global.nareter.Module1.myVolume), CInt(Global.nareter.Module1.sapi_vol)})
                   Assert.Equal(5, Global.nareter.My.MySettings.Default.myspeed)
                   Assert.Equal(80, Global.nareter.My.MySettings.Default.vol)
                   Assert.Equal(Color.Red, f.Label51.ForeColor)
                   f.ComboBox3.Text = "" '一覧にない値は入らない
                   ' Clearing ComboBox3 leaves speed 5 in place, and speaking must then take
                   ' between 0.8 and 10 seconds.
                   Assert.InRange(Seconds(Sub() f.Button26.PerformClick()), 0.8, 10)

                   ' SAPI の話者を選ぶと区分 2 で話す
                   f.ListView6.Items(1).Selected = True
                   Assert.Equal("2", Global.nareter.Module1.mykoe_kubun)
                   Assert.Equal("eSpeak SAPI Japanese", Global.nareter.Module1.sapi_koe_Name)
                   Assert.True(f.ListView6.Items(1).Checked)
                   Assert.InRange(Seconds(Sub() f.Button26.PerformClick()), 0.8, 10)
                   f.ListView6.Items(0).Selected = True
                   f.ComboBox3.Text = "0"
                   f.ComboBox5.Text = "100"

                   ' 英語の話者
                   f.RadioButton2.Checked = True
                   f.ComboBox4.Text = "-3"
                   f.ComboBox6.Text = "50"
                   Assert.Equal(-3, CInt(Global.nareter.Module1.Speed_N_Eng))
                   Assert.InRange(Seconds(Sub() f.Button6.PerformClick()), 0.5, 10)
                   ' The English volume goes only to sapi_vol_eng; sapi_vol keeps the 100 restored
                   ' above.
                   Assert.Equal({100, 50}, {CInt(Global.nareter.Module1.sapi_vol), CInt(Global.nareter.Module1.sapi_vol_eng)})
                   f.ComboBox6.Text = "100"
                   f.ListView7.Items(1).Selected = True
                   ' The second English voice sets the English category to "4".
                   Assert.Equal("4", Global.nareter.Module1.mykoe_kubun_eng)
                   Assert.InRange(Seconds(Sub() f.Button6.PerformClick()), 0.5, 10)
                   f.ListView7.Items(0).Selected = True
                   f.ComboBox4.Text = "0"
                   f.RadioButton1.Checked = True
                   ' None of these steps may open a message box.
                   Assert.Empty(Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub SoundVolumesAreKeptAndSoundsStop()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl2.SelectedIndex = 1
                   f.TrackBar2.Value = 70
                   ' Setting Value alone does not raise Scroll, so OnScroll is called to run the
                   ' handler.
                   Ui.Raise(f.TrackBar2, "OnScroll", EventArgs.Empty)
                   f.TrackBar1.Value = 30
                   Ui.Raise(f.TrackBar1, "OnScroll", EventArgs.Empty)
                   Assert.Equal({70, 30}, {f.iVol, f.bgmVol})
                   Assert.Equal({"70", "30"}, {f.Label36.Text, f.Label37.Text})
                   Assert.Equal({70, 30}, {Global.nareter.My.MySettings.Default.g_vol, Global.nareter.My.MySettings.Default.bgm_vol})
                   ' The volumes also reach the two players directly.
                   Assert.Equal({70, 30}, {f.AxWindowsMediaPlayer2.settings.volume, f.AxWindowsMediaPlayer3.settings.volume})

                   f.AxWindowsMediaPlayer2.URL = f.myHolderPath & "/data/oto/chime.wav"
                   f.AxWindowsMediaPlayer3.URL = f.myHolderPath & "/data/oto/bgm.mp3"
                   ' Button5 must leave both players stopped.
                   f.Button5.PerformClick()
                   Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, f.AxWindowsMediaPlayer2.playState)
                   Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, f.AxWindowsMediaPlayer3.playState)
               End Sub)
    End Sub
End Class
