' Runs playback for a form that plays a main video alongside a timed cue table, sinDatas, and
' fires those cues as playback passes them. F12 and clicks on a control strip drawn in PictureBox2
' change the playing flag douga_start_FL, seek, or scan, and then call s_sosa_start. s_sosa_start
' starts or pauses the video and the two timers, and clears every cue's fired flag. On each Timer2
' tick the first unfired cue near stop_pos is dispatched to speech, a sound effect, looping BGM or
' a BGM stop. s_timer2_stop ends a run; when recording, it also stops every player and reports the
' output file's size.
Imports System.IO
Imports WMPLib


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' AxWindowsMediaPlayer1 is the main video player, and its playState decides most branches
    ''' below; AxWindowsMediaPlayer2 plays one-shot sounds and AxWindowsMediaPlayer3 plays looping
    ''' BGM.
    ''' </summary>
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button

#Region "変数エリア"

#Region "解析結果"

    '進行パス

    '戻りのデータを保管する
    Public sinDatas(,) As String '最初字幕の保存

    '表示ストップフラグ

    'ストップした時の再生位置
#End Region

#End Region

#Region "キーボード押した時の制御"
    'ファンクションキーでのコントロール
    Private Sub Form1_KeyDown(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'キーが押された時の処理

        If e.KeyCode = Keys.F12 Then
            '再生、停止
            If Me.douga_start_FL = False Then
                Me.douga_start_FL = True
                Me.PictureBox2.Refresh()
            Else
                Me.douga_start_FL = False
                ' Stopping silences BGM at once; the main video is paused later by s_sosa_start.
                Me.AxWindowsMediaPlayer3.Ctlcontrols.stop()
                Me.PictureBox2.Refresh()
            End If

            ' With TextBox8 empty the main player is fully stopped, not only paused.
            If Me.TextBox8.Text = "" Then
                Me.AxWindowsMediaPlayer1.Ctlcontrols.stop() 'デフォルト動画再生停止

            End If
            ' Cleared so the Finally block in Timer2_Tick does not end the run on its first tick.
            Me.stopFL = False
            Call s_sosa_start()
        ElseIf e.KeyCode = Keys.F1 Then
            '全削除
            Button9.PerformClick()
        ElseIf e.KeyCode = Keys.F2 Then
            '挿入
            Button2.PerformClick()
        ElseIf e.KeyCode = Keys.F3 Then
            '修正
            Button1.PerformClick()
        End If
    End Sub

#End Region

#Region "フォームがリサイズした場合の制御"

    'フォームがリサイズした場合の処理
    Private Sub Form1_SizeChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Only a change to the maximized state re-runs s_p1_set; other resizes are ignored here.
        If Me.WindowState = FormWindowState.Maximized Then
            Call s_p1_set()
        End If
    End Sub

#End Region

#Region "PictureMouseDown時の処理内容"

    '制御ボタンのメインプログラム
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown

        ' Clicks on the control strip are ignored while a recording is running.
        If Me.rokuon_Naka_FL = True Then
            Exit Sub
        End If


        play_start = AxWindowsMediaPlayer1.playState 'メインプレイヤーの状態を取得

        If Me.douga_yomikomi_nashi_FL = False Then
            ' When a video is loaded, clicks are dropped while the player is scanning, buffering,
            ' waiting, transitioning or undefined, so no seek is sent mid-transition.
            If play_start = WMPPlayState.wmppsUndefined OrElse _
                       play_start = WMPPlayState.wmppsScanForward OrElse _
                       play_start = WMPPlayState.wmppsScanReverse OrElse _
                       play_start = WMPPlayState.wmppsBuffering OrElse _
                       play_start = WMPPlayState.wmppsWaiting OrElse _
                       play_start = WMPPlayState.wmppsTransitioning Then
                Exit Sub
            End If
        End If

        Dim Drag_X As Integer

        ' Buttons are matched by x ranges with exclusive bounds: 183–206 goes to the start,
        ' 217–240 reverses, 290–313 forwards, 325–348 goes to the end. Play/stop (251–279) acts on
        ' release, and scanning begun here ends in MouseUp.
        Drag_X = e.X

        If Drag_X > 182 And Drag_X < 207 Then
            '先頭
            Me.hya_sentou = True
            Me.PictureBox2.Refresh()
            stop_pos = 0
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = stop_pos
            Label9.Text = stop_pos
            TextBox5.Text = stop_pos '挿入テキスト
            TextBox12.Text = stop_pos '修正テキスト
            '動画開始位置移動
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            Me.douga_start_FL = False

            Me.hya_sentou = False
            ' Blocks the UI thread for 300 ms before the timers are stopped.
            System.Threading.Thread.Sleep(300)
            Timer1.Stop()
            Timer2.Stop()
            ' s_timer2_stop sets stopFL and t2_stop_Fl and scrolls Panel5 back to (0, 0).
            Call s_timer2_stop()
            Me.PictureBox2.Refresh()
            Me.PictureBox1.Refresh()
            If stop_pos < 10 Then
                Me.Panel5.AutoScrollPosition = New Point(0, 0)
            End If

        ElseIf Drag_X > 216 And Drag_X < 241 Then
            '戻し
            If Me.douga_yomikomi_nashi_FL = True Then
                Exit Sub
            End If
            ' stopFL stays true while scanning and is cleared again when the button is released in
            ' MouseUp.
            stopFL = True
            Label24.Text = stopFL
            Me.hya_modoshi = True
            AxWindowsMediaPlayer1.Ctlcontrols.fastReverse()
            Me.PictureBox2.Refresh()
        ElseIf Drag_X > 289 And Drag_X < 314 Then
            '送り
            If Me.douga_yomikomi_nashi_FL = True Then
                Exit Sub
            End If
            stopFL = True
            Label24.Text = stopFL
            Me.hya_okuri = True
            AxWindowsMediaPlayer1.Ctlcontrols.fastForward()
            Me.PictureBox2.Refresh()
        ElseIf Drag_X > 324 And Drag_X < 349 Then
            '終端
            If Me.douga_yomikomi_nashi_FL = True Then
                Exit Sub
            End If

            Me.hya_matubi = True
            Me.PictureBox2.Refresh()
            ' duration is a Double, and CInt rounds it to the nearest whole number, e.g. 125.6
            ' becomes 126.
            stop_pos = CInt(AxWindowsMediaPlayer1.currentMedia.duration)
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = stop_pos
            Label9.Text = stop_pos
            TextBox5.Text = stop_pos '挿入テキスト
            TextBox12.Text = stop_pos '修正テキスト
            '動画開始位置移動
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            Me.douga_start_FL = False
            Me.hya_matubi = False
            System.Threading.Thread.Sleep(300)
            Timer1.Stop()
            Timer2.Stop()
            Call s_timer2_stop()
            Me.PictureBox2.Refresh()
            Me.PictureBox1.Refresh()
            ' CheckBox1 picks 140 or 70 seconds per 700-pixel page. With stop_pos 300 and the box
            ' checked, Floor(300/140) = 2 gives x = 1300; unchecked, Floor(300/70) = 4 gives x =
            ' 2700. This overrides the (0, 0) reset made by s_timer2_stop.
            If CheckBox1.Checked = True Then
                Dim w_tmp As Short = Math.Floor(stop_pos / 140)
                Me.Panel5.AutoScrollPosition = New Point(700 * w_tmp - 100, 0)

            Else
                Dim w_tmp As Short = Math.Floor(stop_pos / 70)
                Me.Panel5.AutoScrollPosition = New Point(700 * w_tmp - 100, 0)

            End If

        End If

    End Sub

#End Region

#Region "PictureMouseUp時の処理内容"
    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp
        If Me.rokuon_Naka_FL = True Then
            Exit Sub
        End If

        '◆どのボタンが押されているか調べる
        Dim Drag_X As Integer

        Drag_X = e.X

        ' Play/stop acts on release and has the same effect as F12.
        If Drag_X > 250 And Drag_X < 280 Then
            '再生、停止
            If Me.douga_start_FL = False Then
                Me.douga_start_FL = True
                Me.PictureBox2.Refresh()
            Else
                Me.douga_start_FL = False
                Me.AxWindowsMediaPlayer3.Ctlcontrols.stop()
                Me.PictureBox2.Refresh()
            End If
            If Me.TextBox8.Text = "" Then
                Me.AxWindowsMediaPlayer1.Ctlcontrols.stop() 'デフォルト動画再生停止

            End If
            Me.stopFL = False
            Call s_sosa_start()
        ElseIf Drag_X > 289 And Drag_X < 314 Or _
               Drag_X > 216 And Drag_X < 241 Then
            '◆動画をスローで表示
            If Me.douga_yomikomi_nashi_FL = True Or Me.no_Doga_FL = True Then
                Exit Sub
            End If
            ' Releasing a scan button keeps the position reached while scanning, and play() then
            ' resumes normal speed from there.
            stop_pos = CInt(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition) '再生状態を停止時の位置に戻す

            AxWindowsMediaPlayer1.Ctlcontrols.play() '再生状態を停止時の位置に戻す
            Label9.Text = stop_pos
            TextBox5.Text = stop_pos '挿入テキスト
            TextBox12.Text = stop_pos '修正テキスト
            Me.hya_modoshi = False
            Me.hya_okuri = False

            ' Clearing stopFL before s_sosa_start lets a running playback continue its timers
            ' instead of ending.
            stopFL = False
            Label24.Text = stopFL
            Me.PictureBox2.Refresh()
            Me.PictureBox1.Refresh()
            Call s_sosa_start()
        End If
    End Sub

#End Region

#Region "制御ボタン用処理"

    ''' <summary>
    ''' Branches on douga_start_FL. When it is true, the counters are reset, both timers started,
    ''' all fired flags cleared, and the video started or resumed by playState. When it is false,
    ''' the video is paused, the timers stopped, s_timer2_stop run, and the Panel5 scroll kept.
    ''' </summary>
    Private Sub s_sosa_start()
        '制御初期処理
        If Me.douga_start_FL = True Then '再生開始の場合
            tmp_No = 0
            hyoji_No = 0

            Timer1.Start()
            Timer2.Start() '感情制御関連




            '感情は０にする。表示フラグ初期化
            Dim w_i, w_j As Integer

            ' UBound on dimension 2 gives the last row; an empty (Nothing) table would make UBound
            ' throw.
            w_j = UBound(sinDatas, 2)

            '発光フラグクリア
            For w_i = 1 To w_j
                sinDatas(8, w_i) = "" '録音音読用発光フラグクリア
            Next


            ' Playing: the video is already running, so the timers just started and the cleared
            ' flags are enough.
            If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then
                Exit Sub
            End If

            ' Idle states go through s_onsei_nihonStart for a full restart. A paused player
            ' resumes at stop_pos and reloads the list through s_filetolist. Any other state
            ' leaves the timers running with no play call.
            If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsUndefined _
               Or AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsStopped _
               Or AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsMediaEnded _
               Or AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsReady Then
                s_onsei_nihonStart()

            ElseIf AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPaused Then
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = stop_pos
                AxWindowsMediaPlayer1.Ctlcontrols.play()
                Call s_filetolist()
                counter = 0
                No = 0

            End If

        Else

            AxWindowsMediaPlayer1.Ctlcontrols.pause()

            Dim pos As Point
            'テレビの位置を取得
            pos = Me.Panel5.AutoScrollPosition '◆移動後の座標を取得

            Dim w_x As Int64 = pos.X

            Timer1.Stop()
            Timer2.Stop()
            Call s_timer2_stop()
            Me.TextBox1.Focus()
            ' s_timer2_stop just set stopFL true, so it is cleared again here.
            Me.stopFL = False 'ストップピクチャがクリックされた時に発動。TRUE
            Me.Panel5.AutoScrollPosition = New Point(-w_x, 0)

        End If

    End Sub

#End Region

#Region "音源処理から始まる場合の初期設定"
#Region "音源ミキシングが日本語の状態の場合の処理"

    '音源ミキシングが日本語の状態の場合の処理
    Private Sub s_onsei_nihonStart()
        '日本語での音源ミキシングの場合
        Me.stopFL = False
        ' Video mode runs s_doga_start. With no player state or no loaded video, only Timer1 runs,
        ' and nashi_Tokei restarts with nashi_Start_pos holding the starting stop_pos.
        If AxWindowsMediaPlayer1.playState <> WMPPlayState.wmppsUndefined _
           And Me.douga_yomikomi_nashi_FL = False Then
            Me.no_Doga_FL = False '動画がある場合
            hyoji_No = 0
            tmp_No = 0
            otoErr = 0


            Call s_doga_start()
        Else
            Me.Timer1.Start() 'データがない場合にクリックした時に再生開始の様な
            Me.no_Doga_FL = True '動画がない場合
            nashi_Start_pos = stop_pos
            nashi_Tokei.Restart()
        End If

        ' Runs in both modes: fired flags are cleared again, the list is reloaded, and the
        ' counters and t2_stop_Fl are reset.
        No = 0
        Dim w_i, w_j As Integer
        w_j = UBound(sinDatas, 2)
        For w_i = 1 To w_j
            sinDatas(8, w_i) = "" '録音音読用発光フラグクリア
        Next

        Call s_filetolist()
        counter = 0
        t2_stop_Fl = False
        hyoji_No = 0
        tmp_No = 0
        otoErr = 0
        ' With autoStart on, setting URL in Timer2_Tick starts playback immediately.
        Me.AxWindowsMediaPlayer2.settings.autoStart = True '音楽用プレイヤー２ 日本語用
        Me.AxWindowsMediaPlayer3.settings.autoStart = True 'bgm用プレイヤー

        ' Both reload flags are set so the first speech cue of each language reloads its voice.
        sapi_washa_kokan = True
        sapi_washa_kokan_eng = True
        Me.Timer2.Start() 'タイマー起動
    End Sub

#End Region

#End Region

#Region "時間指定感情制御処理"
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Label23.Text = stopFL
        Try

            Dim i, j As Integer


            j = UBound(sinDatas, 2)

            For i = 1 To j

                ' A row fires when stop_pos lies between its time and that time plus 2, inclusive.
                ' A cue at "12.5" fires at stop_pos 13 or 14 but not 15. Val turns a blank or
                ' non-numeric time into 0.
                If stop_pos >= Val(sinDatas(0, i)) Then
                    If stop_pos <= Val(sinDatas(0, i)) + 2 Then
                        ' The fired flag stops a cue from repeating on later ticks inside its
                        ' window; only the first unfired matching row fires per tick, and the rest
                        ' wait for later ticks.
                        If sinDatas(8, i) <> "" Then
                            Continue For '発光済みの場合飛ばす
                        End If
                        sinDatas(8, i) = "1"
                        No = i
                        ' Only types "0", "2", "外" and "4" update hyoji_No.
                        If sinDatas(2, No) = "0" Or sinDatas(2, No) = "2" Or sinDatas(2, No) = "外" Or sinDatas(2, No) = "4" Then
                            hyoji_No = No
                        End If

                        System.Windows.Forms.Application.DoEvents()
                        counter = counter + 1

                        GoTo L3
                    End If
                End If

            Next i


            ' Reached when no row matched, so the dispatch below is skipped.
            GoTo L4

' "外" is English speech, and engine "4" takes the sapi_*_eng path; the voice is reloaded only when
' its name changes or the reload flag is still set.
L3:         If sinDatas(2, No) = "外" Then
                If sinDatas(6, No) = "4" Then
                    sapi_speed_N_eng = Val(sinDatas(4, No))
                    sapi_vol_eng = Val(sinDatas(5, No))
                    If sapi_koe_Name_eng <> sinDatas(7, No) Or sapi_washa_kokan_eng = True Then
                        sapi_washa_kokan_eng = False
                        Call Module1.sapi_set_eng(sinDatas(7, No))
                    End If
                    spi_hasei_eng(sinDatas(3, No), No)
                Else
                    Speed_N_Eng = Val(sinDatas(4, No))
                    myVolume_eng = Val(sinDatas(5, No))
                    myKoe_name_Eng = sinDatas(7, No)
                    Module1.s_Hatusei_eng(sinDatas(3, No), No)
                End If

            ElseIf sinDatas(2, No) = "音" Then
                Dim w_pass As String
                ' Sound files are looked up under myHolderPath\data\oto. A missing file adds to
                ' otoErr, which s_timer2_stop reports at the end.
                w_pass = Me.myHolderPath & "\data\oto\" & sinDatas(3, No)
                If File.Exists(w_pass) Then
                    AxWindowsMediaPlayer2.URL = w_pass
                    AxWindowsMediaPlayer2.settings.volume = Val(sinDatas(5, No))
                Else
                    otoErr = otoErr + 1
                End If
                System.Windows.Forms.Application.DoEvents()

            ElseIf sinDatas(2, No) = "bgm" Then
                Dim w_pass As String
                w_pass = Me.myHolderPath & "\data\oto\" & sinDatas(3, No)

                If File.Exists(w_pass) Then
                    ' Loop mode is set before URL, so the BGM repeats until a "stop" cue or a stop
                    ' call.
                    AxWindowsMediaPlayer3.settings.setMode("loop", True)
                    AxWindowsMediaPlayer3.URL = w_pass
                    AxWindowsMediaPlayer3.settings.volume = Val(sinDatas(5, No))
                Else
                    otoErr = otoErr + 1
                End If

            ElseIf sinDatas(2, No) = "stop" Then
                AxWindowsMediaPlayer3.Ctlcontrols.stop()
                GoTo L4
            Else
                ' Every other type is Japanese speech; engine "2" uses the sapi_* path and
                ' anything else uses s_Hatusei.
                If sinDatas(6, No) = "2" Then
                    If sapi_koe_Name <> sinDatas(7, No) Or sapi_washa_kokan = True Then
                        sapi_washa_kokan = False
                        Call Module1.sapi_set(sinDatas(7, No))
                    End If
                    sapi_speed_N = Val(sinDatas(4, No))
                    sapi_vol = Val(sinDatas(5, No))
                    Call Module1.spi_hasei(sinDatas(3, No), No)
                Else
                    Speed_N = Val(sinDatas(4, No))
                    myVolume = Val(sinDatas(5, No))
                    Call Module1.s_Hatusei(sinDatas(3, No), No)
                End If

            End If

L4:
        Finally
            ' Runs even if the Try body throws. The run ends only once stopFL is set and no speech
            ' is still in progress.
            If stopFL = True And Module1.oNse_Haseinaka_Flag = False Then
                System.Threading.Thread.Sleep(100)
                Me.Timer2.Stop()
                Call s_timer2_stop()
                Me.rokuon_Naka_FL = False
                If Me.t2_stop_Fl = False Then
                    Call s_timer2_stop()
                End If
            End If

        End Try
    End Sub

#End Region

#Region "時間指定感情制御時停止処理"
    Private Sub s_timer2_stop()
        '停止処理

        Me.t2_stop_Fl = True
        ' Callers that keep going, such as s_sosa_start, clear stopFL again afterwards.
        Me.stopFL = True '留意：この書き方ずるい

        ' The recording branch stops all three players and both timers, resets stop_pos to 0, and
        ' reports the file at onse_Rec_save.
        If rec_Start = True Then 'MIDI録音開始の場合に発動
            '録音停止ルーチン
            Call s_Stop()
            Me.rokuon_Naka_FL = False
            Me.rec_Start = False
            Me.Label6.Visible = False
            '停止ボタンをクリック：タイマー１は停止後動き続けるので止めるコードを作成

            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            AxWindowsMediaPlayer2.Ctlcontrols.stop()
            AxWindowsMediaPlayer3.Ctlcontrols.stop()
            Me.Timer1.Stop()
            Me.Timer2.Stop()
            stop_pos = 0

            Label9.Text = 0
            Me.PictureBox1.Refresh()

            If otoErr > 0 Then
                System.Windows.Forms.MessageBox.Show("音のファイルが削除されて発音できない箇所があります。確認ください。　" & otoErr & "箇所")
                otoErr = 0

            End If

            'ファイルサイズを見るだけ
            Dim fi As New FileInfo(onse_Rec_save)
            ' FileInfo.Length throws when the file does not exist.
            Dim sz As Long = fi.Length
            Dim mSz As Single
            ' For example, 2,621,440 bytes shows as 2.5 MB.
            mSz = sz / 1024 / 1024 'MBに変換

            Me.Label42.Visible = True
            Me.Label42.Text = "録音容量：" & Math.Round(mSz, 2, MidpointRounding.AwayFromZero) & " (MB)"
            ' Below 500 bytes the recording is treated as likely empty.
            If sz < 500 Then
                MessageBox.Show("録音を完了しましたが、録音データがゼロMBで録音されてない可能性があり、下記ファイルを確認ください。" & vbCrLf & onse_Rec_save & vbCrLf & vbCrLf & "＊録音設定TESTを確認してください＊")

            Else
                MessageBox.Show("録音を完了。音声ファイルを出力しましたので確認ください。" & vbCrLf & onse_Rec_save)

            End If
        Else
            ' Outside recording only the sound and BGM players stop; the main video is left to the
            ' caller.
            Me.no_Doga_FL = False
            AxWindowsMediaPlayer2.Ctlcontrols.stop()
            AxWindowsMediaPlayer3.Ctlcontrols.stop()

            If otoErr > 0 Then
                System.Windows.Forms.MessageBox.Show("音のファイルが削除されて発音できない箇所があります。確認ください。　" & otoErr & "箇所")
                otoErr = 0
            End If

        End If

        Me.Panel5.AutoScrollPosition = New Point(0, 0)

    End Sub

#End Region

#Region "動画処理開始処理"
    ''' <summary>
    ''' An undefined playState only shows a message and starts nothing. Otherwise the video plays,
    ''' muted while recording, and the length labels, stop_pos (floored, so 42.8 becomes 42), the
    ''' input boxes and Timer1 are set.
    ''' </summary>
    Private Sub s_doga_start()
        play_start = AxWindowsMediaPlayer1.playState
        If play_start = WMPPlayState.wmppsUndefined Then
            '未定義
            MessageBox.Show("動画の準備が出来ていませんので確認ください")
        Else
            AxWindowsMediaPlayer1.enableContextMenu = False
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer1.settings.mute = False
            If rec_Start = True Then
                AxWindowsMediaPlayer1.settings.mute = True
            End If
            tmp_No = 0
            hyoji_No = 0

            douga_Nagasa = AxWindowsMediaPlayer1.currentMedia.duration


            Label4.Text = CInt(AxWindowsMediaPlayer1.currentMedia.duration)
            Label5.Text = AxWindowsMediaPlayer1.currentMedia.durationString
            stop_pos = Math.Floor(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition)

            Label9.Text = stop_pos
            TextBox5.Text = stop_pos '挿入テキスト
            TextBox12.Text = stop_pos '修正テキスト
            Timer1.Start()

        End If
    End Sub
#End Region

End Class
