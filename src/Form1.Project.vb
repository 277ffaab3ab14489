' Saves and loads narration projects as Shift_JIS comma-separated text, and handles starting
' recording, starting playback, voice selection and the WAV format choice. Project data lives in
' the shared sinDatas table: row index 0 to 10, one column per entry, with column 0 left empty.
' Saving goes through kakikomi. Loading goes through s_Fileopen or s_sample_Fileopen, which
' rebuild sinDatas, refresh the list and timeline, and then set the video on the first player,
' with Timer3 finishing player setup. Shared flags such as dataSaveFlug, douga_yomikomi_nashi_FL,
' douga_start_FL and rokuon_Naka_FL decide which later actions may run.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports WMPLib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves under the name in TextBox11 inside the 保存 folder. If that file exists, it only asks to
    ''' confirm the overwrite. Otherwise the save dialog opens, starting from that folder with the
    ''' current name.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim myfilename As String = ""
        Dim existsFile As Boolean = File.Exists(myHolderPath & "\保存\" & TextBox11.Text & ".txt")
        Dim answer As String
        Dim yesOrNo As String
        If existsFile Then
            answer = MessageBox.Show("上書き保存しますか？" & ControlChars.CrLf &
                                    "ファイル名称：" & TextBox11.Text, "保存", MessageBoxButtons.OKCancel)

            ' The dialog result is held as a String and compared numerically with vbCancel, whose
            ' value 2 matches DialogResult.Cancel.
            If answer = vbCancel Then Exit Sub
            myfilename = myHolderPath & "\保存\" & TextBox11.Text & ".txt"
        ElseIf Not existsFile Or TextBox11.Text = "" Then
            yesOrNo = MessageBox.Show("新規保存となります。保存ファイル名を確認（入力）して保存ください", "保存", MessageBoxButtons.OKCancel)
            If yesOrNo = vbCancel Then Exit Sub

            SaveFileDialog1.InitialDirectory = myHolderPath & "\保存\"
            SaveFileDialog1.Filter = "テキスト形式(*.txt)|*.txt"
            SaveFileDialog1.FileName = TextBox11.Text
            yesOrNo = SaveFileDialog1.ShowDialog()

            ' ShowDialog returns DialogResult.OK, value 1, which equals vbOK. Any other result
            ' leaves myfilename empty.
            If yesOrNo = vbOK Then
                myfilename = SaveFileDialog1.FileName
            End If
        End If

        ' An empty name here means the user cancelled the dialog, so nothing is written.
        If myfilename = "" Then Exit Sub

        Call kakikomi(myfilename)    '書き込み実施

        ' kakikomi catches its own exceptions, so jihen is reset whether or not the write
        ' succeeded.
        jihen = False

    End Sub

    ''' <summary>
    ''' Builds the whole file in memory and writes it at once. The first line is a header; then
    ''' there is one line per sinDatas column from 1 upward. dataSaveFlug is cleared only when the
    ''' write completes without an exception.
    ''' </summary>
    Private Sub kakikomi(filename)
        Dim writingFile As System.IO.StreamWriter
        writingFile = Nothing
        Try

            Dim text As String = ""

            writingFile = New System.IO.StreamWriter(filename, False, System.Text.Encoding.GetEncoding("shift_jis"))
            ' The header holds the video path, a literal 0 and the format marker. s_Fileopen looks
            ' for the marker in the third field, so this order must stay.
            text = text & TextBox8.Text & ",0" & "," & "narretor_V5" & vbCrLf
            Dim TTSlabel As String
            TTSlabel = ""

            ' Column 0 is never saved. If the table holds only that empty column, the file gets
            ' just the header line.
            For j = 1 To UBound(sinDatas, 2)

                ' Commas inside the text field would break the split on load, so each one becomes
                ' the token xcox. For example, "a,b" is saved as "axcoxb", and s_Fileopen turns it
                ' back.
                TTSlabel = sinDatas(3, j).Replace(",", "xcox")
                ' Removing CR+LF pairs keeps each entry on one line, because loading reads one
                ' entry per line.
                TTSlabel = TTSlabel.Replace(vbCrLf, "")

                ' Ten fields are written: rows 0 to 7, then 9 and 10; row 8 is not written. On
                ' load, fields 8 and 9 go back into rows 9 and 10.
                text = text & sinDatas(0, j) & "," & sinDatas(1, j) & "," & sinDatas(2, j) & "," & TTSlabel _
                    & "," & sinDatas(4, j) & "," & sinDatas(5, j) & "," & sinDatas(6, j) & "," & sinDatas(7, j) _
                    & "," & sinDatas(9, j) & "," & sinDatas(10, j) & vbCrLf
            Next

            '完成したtextをファイルへ書き込みを行う
            writingFile.Write(text)
            ' Close flushes the buffered text to disk. Until then, the file may be empty or
            ' incomplete.
            If Not (writingFile Is Nothing) Then
                '*.txtファイルと閉じ、オブジェクトを破棄する
                writingFile.Close()
                writingFile.Dispose()
            End If

            dataSaveFlug = False
            MessageBox.Show("書き込みしました")

        Catch ex As Exception
            ' A file left open stays locked, so it is closed on a failure too.
            If Not (writingFile Is Nothing) Then writingFile.Close()
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Asks first if there is unsaved data. It then stops all three players and opens a project
    ''' file chosen from the 保存 folder. The Open中 label stays up while s_Fileopen rebuilds the data.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim Res As DialogResult
        Dim answer As String

        If dataSaveFlug = True Then
            answer = MessageBox.Show("作成データが破棄されますがよろしいでしょうか？ ", "注意", MessageBoxButtons.OKCancel)
            If answer = vbCancel Then Exit Sub
        End If

        jihen = False
        holder_open_Fl = False
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        AxWindowsMediaPlayer2.Ctlcontrols.stop()
        AxWindowsMediaPlayer3.Ctlcontrols.stop()
        Label22.Text = ""
        OpenFileDialog1.InitialDirectory = myHolderPath & "\保存\"
        OpenFileDialog1.Filter = "テキスト形式(*.txt)|*.txt"

        OpenFileDialog1.FileName = "" 'テキストファイル
        Res = OpenFileDialog1.ShowDialog()
        ' Loading and the status label changes happen only on OK. The subtitle and edit resets
        ' further down run even when the dialog is cancelled.
        If Res = DialogResult.OK Then 'Openの場合
            dougaTime_FL = False
            Label55.Text = "Open中"
            Label55.BackColor = System.Drawing.Color.Gold
            Label55.ForeColor = System.Drawing.Color.White

            ' s_Fileopen must fill sinDatas before s_p1_set lays out the timeline from it and
            ' PictureBox1 repaints.
            s_Fileopen(OpenFileDialog1.FileName)  'txtのOpen
            s_p1_set()
            PictureBox1.Refresh()
            Label55.Text = "操作OK"
            Label55.BackColor = System.Drawing.Color.Green
            Label55.ForeColor = System.Drawing.Color.White
            Beep()
        End If


        '字幕初期化
        JimakuGyoselected = ""

        '編集
        TextBox3.Text = ""
        ' Edit counters and the ListView4 contents are cleared after every attempt to open, so no
        ' edit state is left from the previous project.
        Label46.Text = "0"
        jiFl = False

        ListView4.Items.Clear()


    End Sub


    ''' <summary>
    ''' Reads the header line, then one sinDatas column per following line. It then rebuilds the
    ''' list and timeline and either loads the video or resets the playback display when the video
    ''' file is gone.
    ''' </summary>
    Private Sub s_Fileopen(myFile As String)

        Dim items() As String
        Dim sr As StreamReader = Nothing  'ファイル読込みに使用
        Dim iu As Integer = 0
        Dim douga_ari As Boolean

        ' The flag is cleared up front. It is set again only when the video file turns out to be
        ' missing.
        douga_yomikomi_nashi_FL = False

        ' Starts over with one empty column 0, so the first data line lands in column 1, as
        ' kakikomi expects.
        ReDim sinDatas(10, 0)

        sr = New StreamReader(myFile, System.Text.Encoding.GetEncoding("shift_jis"))

        ' Dir gives just the file name. The last four characters are removed when ".txt" appears,
        ' so "demo.txt" becomes the project name "demo".
        TextBox11.Text = Dir(myFile)
        If TextBox11.Text.Contains(".txt") Then TextBox11.Text = TextBox11.Text.Substring(0, TextBox11.Text.Length - 4)

        Do Until sr.EndOfStream   'ファイルの終わりを確認してからループから出る

            ' A plain comma split works because saved text fields have their commas escaped as
            ' xcox.
            items = sr.ReadLine().Split(",")  'split文字列を分割
            If iu = 0 Then
                ' Saved projects carry the marker in the third field. On a mismatch the loop ends,
                ' but the list, timeline and video steps below still run on the emptied table. The
                ' name is cleared, so a later save asks for one instead of overwriting that file.
                If UBound(items) < 2 OrElse items(2) <> "narretor_V5" Then
                    MessageBox.Show("適合してないファイルです。")
                    TextBox11.Text = ""
                    Exit Do
                End If
                ' Field 0 of the header is the video path. It is checked for existence after the
                ' data is read.
                TextBox8.Text = items(0)
            ElseIf iu >= 1 Then

                ' ReDim Preserve can only grow the last dimension, which is why entries are
                ' columns rather than rows.
                ReDim Preserve sinDatas(10, UBound(sinDatas, 2) + 1)
                sinDatas(0, UBound(sinDatas, 2)) = items(0)
                sinDatas(1, UBound(sinDatas, 2)) = items(1)
                sinDatas(2, UBound(sinDatas, 2)) = items(2)
                items(3) = items(3).Replace("xcox", ",")   'sample追加
                sinDatas(3, UBound(sinDatas, 2)) = items(3)
                sinDatas(4, UBound(sinDatas, 2)) = items(4)
                sinDatas(5, UBound(sinDatas, 2)) = items(5)
                sinDatas(6, UBound(sinDatas, 2)) = items(6)
                sinDatas(7, UBound(sinDatas, 2)) = items(7)
                ' Lines with more than eight fields fill rows 9 and 10. Shorter eight-field lines
                ' leave those rows Nothing.
                If UBound(items, 1) > 7 Then
                    sinDatas(9, UBound(sinDatas, 2)) = items(8)
                    sinDatas(10, UBound(sinDatas, 2)) = items(9)

                End If

            End If

            iu += 1

        Loop

        If Not (sr Is Nothing) Then
            sr.Close()
            sr.Dispose()
        End If

        ' The list and timeline are rebuilt from sinDatas before the video check, so entries show
        ' even when the video is missing.
        s_filetolist()

        S_P2_SET()

        douga_ari = File.Exists(TextBox8.Text)
        If douga_ari = False Then
            MessageBox.Show("動画ファイルが見つかりません。移動や削除してないか確認ください" & ControlChars.CrLf &
                            "ﾌｧｲﾙ名称:" & TextBox8.Text, "注意", MessageBoxButtons.OK)

            ' With no video, the names and position displays are cleared and
            ' douga_yomikomi_nashi_FL is set. Button13 then refuses to play until a video is
            ' loaded.
            TextBox8.Text = ""
            TextBox11.Text = ""
            stop_pos = 0.0
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = stop_pos
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            Label9.Text = 0
            TextBox5.Text = 0
            TextBox12.Text = 0
            douga_yomikomi_nashi_FL = True


            PictureBox1.Refresh()
            S_P2_SET()

            Exit Sub
        End If

        ' The recording names default to the project name. Button10 uses TextBox9 as the recording
        ' folder and file name.
        TextBox9.Text = TextBox11.Text    '録音Namee
        TextBox10.Text = TextBox11.Text
        ' The timers and subtitle sync are stopped before the player URL changes, so they do not
        ' act on the old video.
        Timer1.Stop()
        Timer2.Stop()
        Call s_timer2_stop()
        AxWindowsMediaPlayer1.settings.autoStart = True      'playerセット
        ' Because autoStart is set, assigning the URL starts playback at once.
        AxWindowsMediaPlayer1.URL = TextBox8.Text

        douga_start_FL = False      '動画の再生スタート

        doug_ini_C = 0
        ' doug_ini_C is reset before Timer3 starts, so the Timer3 setup begins its count from
        ' zero.
        Timer3.Start()              '動画の初期化呼出。m_douga_ini動画の初期化（一度流さないと一覧が出ない）

        stopFL = False

    End Sub

    ''' <summary>
    ''' Passes a web address to EXPLORER.EXE, which hands it to the default browser.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        System.Diagnostics.Process.Start("EXPLORER.EXE", "http://narration-site.example/")

    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Form5.Show()
    End Sub

    ''' <summary>
    ''' Also handles Label4. Val reads non-numeric text as 0, so for example Label4 "120" and Label9
    ''' "45" give 75 in Label34.
    ''' </summary>
    Private Sub Label9_TextChanged(sender As Object, e As EventArgs) Handles Label9.TextChanged, Label4.TextChanged
        Label34.Text = Val(Label4.Text) - Val(Label9.Text)
    End Sub

    ''' <summary>
    ''' Starts recording the read-aloud output. It requires: no recording already running, at least
    ''' one entry (column 1 or beyond), a recording name, and a position of 0.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim message As String
        Dim dirAri As Boolean
        Dim res As DialogResult
        If rokuon_Naka_FL = True Then Exit Sub
        stopFL = False
        Label42.Visible = False

        ' An upper bound of 0 means only the empty column 0 exists, so there is nothing to read
        ' aloud.
        If UBound(sinDatas, 2) = 0 Then
            MessageBox.Show("読上げデータがありません")
            Exit Sub
        End If

        If TextBox9.Text = "" Then
            MessageBox.Show("録音名が設定されていません。録音名を入力してください。")
            Exit Sub
        ElseIf Label9.Text <> "0" Then
            MessageBox.Show("動作中です。先頭（原点）に戻してから実施ください。")
            Exit Sub
        End If

        message = ""

        message = "録音を開始しますがよろしいでしょうか？" & ControlChars.CrLf &
                    "本アプリと同一の録音フォルダに出力されます。" & ControlChars.CrLf &
                    "出力名称：" & TextBox9.Text

        res = MessageBox.Show(message, "", MessageBoxButtons.YesNo)
        If res = DialogResult.No Then Exit Sub

        ' Each recording gets its own folder named after TextBox9, holding a WAV file of the same
        ' name.
        dirAri = System.IO.Directory.Exists(myHolderPath & "\録音\" & TextBox9.Text)
        If Not dirAri Then
            System.IO.Directory.CreateDirectory(myHolderPath & "\録音\" & TextBox9.Text)
        Else
            Dim c As Boolean
            c = IO.File.Exists(myHolderPath & "\録音\" & TextBox9.Text & "\" & TextBox9.Text & ".wav")

            If c = True Then
                ' The button meanings are reversed here: Yes cancels, and No goes on and
                ' overwrites the existing WAV.
                res = MessageBox.Show("すでに同一ファイルが存在しますので中止します。なお、上書きする場合は「いいえ」ボタンを押してください。", "", MessageBoxButtons.YesNo)
                If res = DialogResult.Yes Then Exit Sub
            End If
        End If

        ' For the name "demo", the output is myHolderPath\録音\demo\demo.wav.
        onse_Rec_save = myHolderPath & "\録音\" & TextBox9.Text & "\" & TextBox9.Text & ".wav"

        ' The flag is set before recording starts, so clicks during recording exit at the first
        ' check.
        rokuon_Naka_FL = True

        s_Start()
        rec_Start = True
        Label6.Visible = True
        s_onsei_nihonStart()

    End Sub

    Private Sub 音声翻訳ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 音声翻訳ToolStripMenuItem.Click
        Form6.Show()
    End Sub

    ''' <summary>
    ''' Starts playback of the loaded video. Nothing happens while recording, while no video is
    ''' loaded, or while the player is in a transitional state.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click

        If rokuon_Naka_FL = True Then Exit Sub
        '動画読み込み済み確認
        If douga_yomikomi_nashi_FL = True Then
            MessageBox.Show("動画読み込みしてから実行してください")
            Exit Sub
        End If

        play_start = AxWindowsMediaPlayer1.playState

        If douga_yomikomi_nashi_FL = False Then
            ' Play is refused while the player is undefined, scanning, buffering, waiting or
            ' transitioning. Stopped, paused, playing, ended and ready states pass.
            If play_start = WMPPlayState.wmppsUndefined OrElse _
                       play_start = WMPPlayState.wmppsScanForward OrElse _
                       play_start = WMPPlayState.wmppsScanReverse OrElse _
                       play_start = WMPPlayState.wmppsBuffering OrElse _
                       play_start = WMPPlayState.wmppsWaiting OrElse _
                       play_start = WMPPlayState.wmppsTransitioning Then
                Exit Sub
            End If
        End If

        ' douga_start_FL is reset by each load, so s_sosa_start runs only on the first play after
        ' a load.
        If douga_start_FL = False Then
            douga_start_FL = True
            PictureBox2.Refresh()

            Call s_sosa_start()
        End If

        If TextBox8.Text = "" Then AxWindowsMediaPlayer1.Ctlcontrols.stop()
        stopFL = False

        ' A failure to switch the player to full screen is ignored, and playback continues in the
        ' window.
        Try
            AxWindowsMediaPlayer1.fullScreen = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the bundled sample project from data\sample, after the same discard check as opening a
    ''' file.
    ''' </summary>
    Private Sub V100ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles V100ToolStripMenuItem.Click
        Dim Res As String
        Dim filename As String

        If dataSaveFlug = True Then
            Res = MessageBox.Show("作成データが破棄されますがよろしいでしょうか？ ", "注意", MessageBoxButtons.OKCancel)
            If Res = vbCancel Then Exit Sub
        End If

        filename = myHolderPath & "\data\sample\sample.txt"

        Call s_sample_Fileopen(filename)  'sample用に新規作成　s_Fileopen流用
        s_p1_set()

    End Sub


    ''' <summary>
    ''' Works like s_Fileopen with these differences: the marker is expected in the second header
    ''' field, the video is always sample.mp4, only fields 0 to 7 are read, and the whole load sits
    ''' in a Try.
    ''' </summary>
    Private Sub s_sample_Fileopen(ByVal myFile As String)

        Dim items() As String
        Dim sr As StreamReader  'ファイル読込みに使用

        Try
            sr = Nothing
            Dim iu As Integer = 0

            dougaTime_FL = False
            douga_yomikomi_nashi_FL = False

            ReDim sinDatas(10, 0)
            sr = New StreamReader(myFile, System.Text.Encoding.GetEncoding("shift_jis"))

            '注意　基本のtext取扱は「character」。一部「bite」指定で記載していたが半角文字処理で不具合。統一せず修正
            'http://dobon.net/vb/dotnet/file/readtextfile.html

            TextBox11.Text = Dir(myFile)
            If TextBox11.Text.Contains(".txt") Then TextBox11.Text = TextBox11.Text.Substring(0, TextBox11.Text.Length - 4)

            Do Until sr.EndOfStream   'ファイルの終わりを確認してからループから出る

                items = sr.ReadLine().Split(",")  'split文字列を分割

                If iu = 0 Then
                    ' On a marker mismatch, it closes the reader and returns before the list or
                    ' timeline is touched. sinDatas stays reset to its empty column.
                    If items(1) <> "narretor_V5" Then
                        MessageBox.Show("適合してないファイルです。")
                        If Not (sr Is Nothing) Then
                            sr.Close()
                            sr.Dispose()
                        End If
                        TextBox11.Text = ""

                        Exit Sub
                    End If

                    ' The header's video path is ignored in favour of the fixed sample video path.
                    TextBox8.Text = myHolderPath & "\data\sample\sample.mp4"

                ElseIf iu >= 1 Then

                    ReDim Preserve sinDatas(10, UBound(sinDatas, 2) + 1)
                    sinDatas(0, UBound(sinDatas, 2)) = items(0)
                    sinDatas(1, UBound(sinDatas, 2)) = items(1)
                    sinDatas(2, UBound(sinDatas, 2)) = items(2)
                    ' Field 3 has every "cox" replaced by a comma before it is stored.
                    items(3) = items(3).Replace("cox", ",")    'sample追加
                    sinDatas(3, UBound(sinDatas, 2)) = items(3)
                    sinDatas(4, UBound(sinDatas, 2)) = items(4)
                    sinDatas(5, UBound(sinDatas, 2)) = items(5)
                    sinDatas(6, UBound(sinDatas, 2)) = items(6)
                    sinDatas(7, UBound(sinDatas, 2)) = items(7)
                End If
                iu += 1

            Loop

            If Not (sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If

            s_filetolist()
            PictureBox1.Refresh()
            S_P2_SET()

            Dim douga_ari As Boolean
            ' The existence check uses the fixed sample path, not TextBox8.
            douga_ari = File.Exists(myHolderPath & "\data\sample\sample.mp4")
            If douga_ari = False Then
                MessageBox.Show("動画ファイルが見つかりません。移動や削除してないか確認ください" & ControlChars.CrLf &
                "ﾌｧｲﾙ名称:" & TextBox8.Text, "注意", MessageBoxButtons.OK)

                TextBox8.Text = ""
                TextBox11.Text = ""
                stop_pos = 0.0
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = stop_pos
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                Label9.Text = 0
                TextBox5.Text = 0
                TextBox12.Text = 0
                douga_yomikomi_nashi_FL = True

                PictureBox1.Refresh()
                S_P2_SET()

                Exit Sub
            End If

            TextBox9.Text = TextBox11.Text    '録音Namee
            TextBox10.Text = TextBox11.Text

            Timer1.Stop()
            Timer2.Stop()
            Call s_timer2_stop()      ' 動画に合わせた字幕の停止。手動スライドバーを動かしてない場合は処理がかかる。
            AxWindowsMediaPlayer1.settings.autoStart = True      'playerセット

            AxWindowsMediaPlayer1.URL = myHolderPath & "\data\sample\sample.mp4"

            douga_start_FL = False      '動画の再生スタート
            '一度状態を確認しておかないと初期化できないみたい

            doug_ini_C = 0
            Label55.Text = "操作OK"
            Label55.BackColor = System.Drawing.Color.Green
            Label55.ForeColor = System.Drawing.Color.White
            Beep()
            Timer3.Start()              '動画の初期化呼出

        Catch ex As Exception
            ' Any exception, including a missing sample folder or file, ends up here with the
            ' folder message appended.
            MessageBox.Show(ex.Message & "Sampleデータのフォルダが削除されてます。確認ください。")

        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The folder path is wrapped in quotes so Explorer treats it as one argument even when it
        ' has spaces.
        System.Diagnostics.Process.Start("EXPLORER.EXE", """" & myHolderPath & "\data\oto""")

    End Sub

    ''' <summary>
    ''' Switches jiku between 5 (checked) and 10 (unchecked), then re-lays out and repaints the
    ''' timeline at that setting.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            jiku = 5
        Else
            jiku = 10
        End If

        s_p1_set()
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Only changes the checkbox colour and text between the two modes. Other code reads
    ''' CheckBox2.Checked itself.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            CheckBox2.BackColor = System.Drawing.Color.HotPink
            CheckBox2.Text = "連携"
        Else
            CheckBox2.BackColor = System.Drawing.Color.Wheat
            CheckBox2.Text = "単独"
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        AxWindowsMediaPlayer2.Ctlcontrols.stop()
        AxWindowsMediaPlayer3.Ctlcontrols.stop()

    End Sub

    ''' <summary>
    ''' The ms-photos: URI launches the Photos app. The form is minimised only when the launch does
    ''' not throw.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        Try
            Process.Start("ms-photos:")
            WindowState = FormWindowState.Minimized
        Catch ex As Exception
            MessageBox.Show("phto/vided_editor の開くことができませんでした。手動でPhotoアプリを開いてください。")
        End Try

    End Sub

    ''' <summary>
    ''' Replaces only the video, keeping the current entries. It refuses while the video is playing
    ''' and marks the data as unsaved afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click

        If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then
            MessageBox.Show("動画が動作中です")
            Exit Sub
        End If

        MessageBox.Show("作成する動画ファイルを選択してください。登録文章は現状のままになります。")
        dougaTime_FL = False
        s_Douga_in(True)
        dataSaveFlug = True
        Label55.Text = "操作OK"
        Label55.BackColor = System.Drawing.Color.Green
        Label55.ForeColor = System.Drawing.Color.White
        Beep()

    End Sub

#Region "録音設定"

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked. The Checked test means only the
    ''' newly selected rate is stored and applied.
    ''' </summary>
    Private Sub RadioButton21_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton21.CheckedChanged
        If RadioButton21.Checked = True Then
            SampleRate = 22050
            My.Settings.sampRate = 22050

            Call s_sapi_wavrate()


        End If

    End Sub

    Private Sub RadioButton20_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton20.CheckedChanged
        If RadioButton20.Checked = True Then
            SampleRate = 16000
            My.Settings.sampRate = 16000
            Call s_sapi_wavrate()

        End If

    End Sub

    Private Sub RadioButton19_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton19.CheckedChanged
        If RadioButton19.Checked = True Then
            SampleRate = 8000
            My.Settings.sampRate = 8000
            Call s_sapi_wavrate()

        End If


    End Sub


    ''' <summary>
    ''' bitRate and BitperSample get the same value. My.Settings keeps it so the choice survives a
    ''' restart.
    ''' </summary>
    Private Sub RadioButton18_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton18.CheckedChanged
        If RadioButton18.Checked = True Then
            bitRate = 16
            BitperSample = 16
            My.Settings.bitRate = 16
            Call s_sapi_wavrate()

        End If

    End Sub

    Private Sub RadioButton17_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton17.CheckedChanged
        If RadioButton17.Checked = True Then
            bitRate = 8
            BitperSample = 8
            My.Settings.bitRate = 8

            Call s_sapi_wavrate()

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Maps the current sample rate and bit depth to one SAPI mono format constant. For example, 16
    ''' bits at 22050 gives SAFT22kHz16BitMono. Any other combination leaves sapi_Rate unchanged.
    ''' </summary>
    Private Sub s_sapi_wavrate()
        Module1.sampleRate = SampleRate 'System.Speech の WAV 出力が読む
        If bitRate = 16 Then
            Select Case SampleRate
                Case 22050
                    sapi_Rate = SAFT22kHz16BitMono

                Case 16000
                    sapi_Rate = SAFT16kHz16BitMono

                Case 8000
                    sapi_Rate = SAFT8kHz16BitMono

            End Select
        ElseIf bitRate = 8 Then
            Select Case SampleRate
                Case 22050
                    sapi_Rate = SAFT22kHz8BitMono

                Case 16000
                    sapi_Rate = SAFT16kHz8BitMono

                Case 8000
                    sapi_Rate = SAFT8kHz8BitMono

            End Select
        End If
    End Sub

    ''' <summary>
    ''' The first column gives the voice kind. Kind "0" stores the name as the app's own voice. Kind
    ''' "2" stores it as the SAPI voice and applies it through sapi_set. Other kinds change no
    ''' voice.
    ''' </summary>
    Private Sub ListView6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView6.SelectedIndexChanged
        Dim ichi As Short = 0    '行数とカウント条件となる行数を比較

        For i = 0 To ListView6.SelectedItems.Count - 1
            mykoe_kubun = ListView6.SelectedItems(i).Text
            If mykoe_kubun = "0" Then
                myKoe_name = ListView6.SelectedItems(i).SubItems(1).Text
            ElseIf mykoe_kubun = "2" Then
                sapi_koe_Name = ListView6.SelectedItems(i).SubItems(1).Text
                set_sapi_koe_name = sapi_koe_Name

                sapi_set(sapi_koe_Name)
            End If

            ' Only the first selected row counts. With nothing selected, as after a deselect, ichi
            ' stays 0 and the first row is marked.
            ichi = ListView6.SelectedIndices(0)

        Next

        'リストカウント
        For j As Short = 0 To ListView6.Items.Count - 1
            ' Exactly one row is checked and shown in blue, so the list shows the active voice
            ' even after focus leaves it.
            If ichi = j Then
                ListView6.Items(j).Checked = True
                ListView6.Items(j).BackColor = System.Drawing.Color.RoyalBlue
                ListView6.Items(j).ForeColor = System.Drawing.Color.White
            Else
                ListView6.Items(j).Checked = False
                ListView6.Items(j).BackColor = System.Drawing.Color.White
                ListView6.Items(j).ForeColor = System.Drawing.Color.Black
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same scheme as ListView6 for the English voice. Kind "外" stores the voice name, and kind "4"
    ''' selects a SAPI voice through sapi_set_eng.
    ''' </summary>
    Private Sub ListView7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView7.SelectedIndexChanged

        Dim ichi As Short = 0    '行数とカウント条件となる行数を比較

        For i = 0 To ListView7.SelectedItems.Count - 1
            mykoe_kubun_eng = ListView7.SelectedItems(i).Text

            If mykoe_kubun_eng = "外" Then
                myKoe_name_Eng = ListView7.SelectedItems(i).SubItems(1).Text
                set_mykoe_name_Eng = myKoe_name_Eng
            ElseIf mykoe_kubun_eng = "4" Then
                sapi_koe_Name_eng = ListView7.SelectedItems(i).SubItems(1).Text
                set_sapi_koe_name_eng = sapi_koe_Name_eng

                sapi_set_eng(sapi_koe_Name_eng)
            End If

            ichi = ListView7.SelectedIndices(0)

        Next

        'リストカウント
        For j As Short = 0 To ListView7.Items.Count - 1
            ' As in ListView6, only the row at ichi is checked and highlighted, and every other
            ' row is reset to plain colours.
            If ichi = j Then
                ListView7.Items(j).Checked = True
                ListView7.Items(j).BackColor = System.Drawing.Color.RoyalBlue
                ListView7.Items(j).ForeColor = System.Drawing.Color.White
            Else
                ListView7.Items(j).Checked = False
                ListView7.Items(j).BackColor = System.Drawing.Color.White
                ListView7.Items(j).ForeColor = System.Drawing.Color.Black
            End If
        Next

    End Sub


End Class
