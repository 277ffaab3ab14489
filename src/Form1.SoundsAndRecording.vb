' Manages the sound and recording side of the main form. Buttons add or edit timed sound, BGM and
' stop entries in the shared sinDatas table, import sound files into the data\oto folder, set
' volumes, run a recording test, and write each speech entry out as its own wave file. In sinDatas
' the first index selects a field (start time, length, kind, file or text, speed, volume, mode,
' voice) and the second selects an entry. Column 0 is left unused, so an upper bound of 0 means
' there are no entries. Adding or editing sets dataSaveFlug and calls s_filetolist to rebuild the
' list, and the new-project menu resets the table. The volume sliders write to Label36 and
' Label37, and new entries copy their volume from that text.
Imports System.IO
Imports System.Media
Imports System.Runtime.InteropServices ' DllImport 属性が必要
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.Speech
Imports WMPLib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a new entry, or, when Label17 is visible, overwrites the entry whose column index is in
    ''' Label17.Text. RadioButton3 chooses a sound entry, RadioButton4 a BGM entry and RadioButton5
    ''' a stop entry.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'テキスト編集クリック

        Dim overlapAnswer As Long
        Dim ans As Long
        Dim sinDataN As Short

        If Label31.Text = "" Then
            MessageBox.Show("音ファイルを選択してください。")
            Exit Sub
        End If

        If TextBox12.Text = "" Then
            MessageBox.Show("開始時間が入力されてません")
            Exit Sub

        End If

        ' Edit mode rewrites the column in place and skips the length prompt and the overlap check
        ' that new entries go through. Rows 1 and 2 are first written as a sound entry, then
        ' replaced in the BGM and stop branches.
        If Label17.Visible = True Then

            '修正


            sinDatas(0, CInt(Label17.Text)) = TextBox12.Text


            sinDatas(1, CInt(Label17.Text)) = Label2.Text
            sinDatas(2, CInt(Label17.Text)) = "音"

            If RadioButton3.Checked = True Then


                sinDatas(3, CInt(Label17.Text)) = Label31.Text
                sinDatas(4, CInt(Label17.Text)) = ""
                sinDatas(5, CInt(Label17.Text)) = Label36.Text
                sinDatas(6, CInt(Label17.Text)) = ""
                sinDatas(7, CInt(Label17.Text)) = ""
            ElseIf RadioButton4.Checked = True Then


                ' BGM entries are stored with a fixed length of 10 and stop entries with a length
                ' of 7, whatever Label2 shows.
                sinDatas(1, CInt(Label17.Text)) = 10
                sinDatas(2, CInt(Label17.Text)) = "bgm"

                sinDatas(3, CInt(Label17.Text)) = Label31.Text
                sinDatas(4, CInt(Label17.Text)) = ""
                sinDatas(5, CInt(Label17.Text)) = Label37.Text
                sinDatas(6, CInt(Label17.Text)) = ""
                sinDatas(7, CInt(Label17.Text)) = ""

            ElseIf RadioButton5.Checked = True Then

                sinDatas(1, CInt(Label17.Text)) = 7
                sinDatas(2, CInt(Label17.Text)) = "stop"
                sinDatas(3, CInt(Label17.Text)) = "stop"
                sinDatas(4, CInt(Label17.Text)) = ""
                sinDatas(5, CInt(Label17.Text)) = ""
                sinDatas(6, CInt(Label17.Text)) = ""
                sinDatas(7, CInt(Label17.Text)) = ""

            End If


            Button2.Enabled = True

            ' Gyoselected is the 1-based list row highlighted for editing, so one is subtracted to
            ' reach the ListView item before its colour is reset.
            If Gyoselected <> "" Then
                ListView1.Items(CInt(Gyoselected) - 1).BackColor = Color.Ivory
            End If

            ListView1.SelectedItems.Clear()
            Gyoselected = ""
            GroupBox4.BackColor = System.Drawing.Color.DimGray
            GroupBox16.BackColor = System.Drawing.Color.DimGray

            dataSaveFlug = True

            s_filetolist()

            MessageBox.Show("修正しました")

        Else
            '追加　新規

            '確認

            If RadioButton3.Checked = True Then

                ' Label2 holds the sound length in seconds. A value of 45, for example, is over
                ' 30, so the user is asked whether to register it anyway, and No abandons the add.
                If CInt(Label2.Text) > 30 Then

                    ans = MessageBox.Show("音の演奏時間が長いですが、外部音として登録しますか？　" & Label2.Text & "秒", "確認", MessageBoxButtons.YesNo)
                    If ans = DialogResult.No Then
                        Exit Sub
                    End If
                End If

            End If

            ' Each existing entry of the same kind is tested: sound only against sound, BGM only
            ' against BGM. Stop entries never take part in the check.
            For sinDataN = 1 To UBound(sinDatas, 2)

                If (sinDatas(2, sinDataN) = "音" And RadioButton3.Checked = True) Or
                (sinDatas(2, sinDataN) = "bgm" And RadioButton4.Checked = True) Then

                    Dim flt1 As Integer
                    ' First half: the new start falls inside an existing span. An existing start
                    ' of 20 with length 8 covers 20 to 28, so a new start of 25 sets flt1, and a
                    ' start of exactly 28 also matches because both bounds are inclusive.
                    If Val(TextBox12.Text) >= Val(sinDatas(0, sinDataN)) AndAlso
                        Val(TextBox12.Text) <= (Val(sinDatas(0, sinDataN)) + Val(sinDatas(1, sinDataN))) Then
                        flt1 = 1
                    Else
                        flt1 = 0
                    End If

                    Dim flt2 As Integer
                    ' Second half: an existing start falls inside the new span. A new start of 15
                    ' with Label2 = 8 ends at 23, which is at or past 20, so flt2 is set. A new BGM
                    ' spans the 10 it is stored with. Together the two halves catch any overlap,
                    ' including touching ends.
                    If Val(TextBox12.Text) <= Val(sinDatas(0, sinDataN)) AndAlso
                        Val(TextBox12.Text) + If(RadioButton4.Checked, 10, Val(Label2.Text)) >= Val(sinDatas(0, sinDataN)) Then
                        flt2 = 1
                    Else
                        flt2 = 0
                    End If

                    Dim flt As Integer
                    flt = flt1 Or flt2
                    If flt <> 0 Then
                        If sinDatas(2, sinDataN) = "音" Then
                            overlapAnswer = MessageBox.Show("登録済み外部音とダブル可能性があります。中止しますがよろしいでしょうか？  このまま登録する場合は「いいえ」を押してください", "注意", MessageBoxButtons.YesNo)

                        ElseIf sinDatas(2, sinDataN) = "bgm" Then
                            overlapAnswer = MessageBox.Show("登録済みＢＧＭとダブル可能性があります。中止しますがよろしいでしょうか？ このまま登録する場合は「いいえ」を押してください", "注意", MessageBoxButtons.YesNo)

                        End If
                        ' Yes on the warning abandons the add, while No moves on to the remaining
                        ' entries.
                        If overlapAnswer = vbYes Then
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' ReDim Preserve can only grow the last dimension, so the field count of 10 must match
            ' the ReDim sinDatas(10, 0) made for a new project. The new entry goes into the added
            ' last column.
            ReDim Preserve sinDatas(10, UBound(sinDatas, 2) + 1)

            If RadioButton3.Checked = True Then
                sinDatas(0, UBound(sinDatas, 2)) = TextBox12.Text
                sinDatas(1, UBound(sinDatas, 2)) = Label2.Text
                sinDatas(2, UBound(sinDatas, 2)) = "音"
                sinDatas(3, UBound(sinDatas, 2)) = Label31.Text
                sinDatas(4, UBound(sinDatas, 2)) = ""
                sinDatas(5, UBound(sinDatas, 2)) = Label36.Text
                sinDatas(6, UBound(sinDatas, 2)) = ""
                sinDatas(7, UBound(sinDatas, 2)) = ""
            ElseIf RadioButton4.Checked = True Then

                sinDatas(0, UBound(sinDatas, 2)) = TextBox12.Text
                sinDatas(1, UBound(sinDatas, 2)) = 10
                sinDatas(2, UBound(sinDatas, 2)) = "bgm"

                sinDatas(3, UBound(sinDatas, 2)) = Label31.Text
                sinDatas(4, UBound(sinDatas, 2)) = ""
                sinDatas(5, UBound(sinDatas, 2)) = Label37.Text
                sinDatas(6, UBound(sinDatas, 2)) = ""
                sinDatas(7, UBound(sinDatas, 2)) = ""

            ElseIf RadioButton5.Checked = True Then

                sinDatas(0, UBound(sinDatas, 2)) = TextBox12.Text
                sinDatas(1, UBound(sinDatas, 2)) = 7
                sinDatas(2, UBound(sinDatas, 2)) = "stop"
                sinDatas(3, UBound(sinDatas, 2)) = "stop"
                sinDatas(4, UBound(sinDatas, 2)) = ""
                sinDatas(5, UBound(sinDatas, 2)) = ""
                sinDatas(6, UBound(sinDatas, 2)) = ""
                sinDatas(7, UBound(sinDatas, 2)) = ""

            End If

            dataSaveFlug = True

            s_filetolist()

        End If
        ' Scrolls to the last row of the rebuilt list, then clears the edit state so the next
        ' click adds an entry rather than editing one.
        ListView1.EnsureVisible(ListView1.Items.Count - 1)
        ListView1.EnsureVisible(ListView1.Items.Count - 1)

        Gyoselected = ""
        Label17.Text = ""
        Label17.Visible = False
        Label19.Visible = False
        Button14.Enabled = True
        Button2.Enabled = True

        PictureBox1.Refresh()

        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' Lets the user pick a sound file and copies it into data\oto under the same name. It then
    ''' rebuilds ListView3 from every file in that folder, showing each file's length and size, and
    ''' selects the imported file.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        'Button22　音取得

        Dim a As Short
        Dim RV As DialogResult
        Dim myHolder As String
        Dim mydir As Boolean
        Dim myfile As Boolean
        Dim OptmpDir As String
        Dim myStreamReader As StreamReader

        Try

            ' The last-used folder is kept in My.Settings.opdir. When it is unset or no longer
            ' exists, the dialog opens in the user's Music folder.
            OptmpDir = My.Settings.opdir

            If OptmpDir <> "" Then

                mydir = System.IO.Directory.Exists(OptmpDir)

                If mydir = False Then
                    OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyMusic
                Else
                    OpenFileDialog1.InitialDirectory = OptmpDir
                End If
            Else
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyMusic
            End If

            OpenFileDialog1.Filter = "音ファイル|*.wav;*.mp3;*.wma;*.m4a;*.mid"
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.FileName = ""

            RV = OpenFileDialog1.ShowDialog() 'ダイアログ表示

            If RV = Windows.Forms.DialogResult.OK Then 'OKボタンで処理

                myHolder = OpenFileDialog1.FileName

                My.Settings.opdir = System.IO.Path.GetDirectoryName(myHolder)

                myStreamReader = Nothing

                ' Opening the file for reading and closing it at once means an unreadable file
                ' throws here, before the copy, and the Catch shows the message.
                myStreamReader _
                        = New StreamReader(myHolder, Encoding.GetEncoding("shift_jis"))
                If Not (myStreamReader Is Nothing) Then

                    '閉じる
                    myStreamReader.Close()

                    'オブジェクトを破棄する
                    myStreamReader.Dispose()

                End If

                ' The copy overwrites any file with the same name, so the user is asked first.
                ' Cancel leaves the folder and the list untouched.
                myfile = System.IO.File.Exists(myHolderPath & "\data\oto\" & OpenFileDialog1.SafeFileName)

                If myfile = True Then
                    RV = MessageBox.Show("同じファイル名があります。ファイルが書き換えられますがよろしいですか？", "注意", MessageBoxButtons.OKCancel)
                    If RV = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
                My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, myHolderPath & "\data\oto\" & OpenFileDialog1.SafeFileName, True)
                MessageBox.Show("音声ファイルをインポートしました。" & vbCrLf & myHolderPath & "\data\oto\" & OpenFileDialog1.SafeFileName)

            End If


            ' The list is rebuilt even when the dialog was cancelled, so it shows the folder's
            ' current contents.
            Dim i As Integer
            Dim m As String

            ListView3.Items.Clear()

            Dim Filelist As String()
            Filelist = System.IO.Directory.GetFiles(myHolderPath & "\data\oto\")

            For i = 0 To Filelist.Length - 1
                m = Filelist(i)
                ListView3.Items.Add(Dir(m, FileAttribute.Normal))
                ' The length from GetLength is rounded to one decimal, and the size is shown in
                ' kilobytes: a file of 153600 bytes shows as 150.
                ListView3.Items(a).SubItems.Add(Math.Round(GetLength(m), 1, MidpointRounding.AwayFromZero))
                ListView3.Items(a).SubItems.Add(Math.Round(FileLen(m) / 1024, 0, MidpointRounding.AwayFromZero))
                ListView3.Items(a).Selected = (ListView3.Items(a).Text = OpenFileDialog1.SafeFileName) '取り込んだ音を選ぶ
                a = a + 1

            Next

            ' Only after an OK result does the imported name become the chosen sound in Label31,
            ' which Button1 requires before it will add an entry.
            If RV = Windows.Forms.DialogResult.OK Then Label31.Text = OpenFileDialog1.SafeFileName

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The slider value drives the preview player, is saved in My.Settings and is shown in Label36,
    ''' from which new sound entries take their volume.
    ''' </summary>
    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll

        AxWindowsMediaPlayer2.settings.volume = TrackBar2.Value

        iVol = TrackBar2.Value
        My.Settings.g_vol = iVol
        Label36.Text = iVol

    End Sub

    ''' <summary>
    ''' Works like the sound slider but for BGM: the value goes to the third player, to
    ''' My.Settings.bgm_vol and to Label37.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

        AxWindowsMediaPlayer3.settings.volume = TrackBar1.Value

        bgmVol = TrackBar1.Value
        My.Settings.bgm_vol = bgmVol
        Label37.Text = bgmVol

    End Sub

    ''' <summary>
    ''' Recording test: starts recording to data\tmp\testonsei\TEST.wav and plays the stored organ
    ''' and BGM mp3 files at the current volumes for about five seconds. It then stops both players
    ''' and the recording.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        'Button28  録音テスト

        stopFL = False
        Label42.Visible = False

        ' Both test buttons stay disabled during the test. Button27 checks Button28.Enabled, so
        ' playback is refused while a test is running.
        Button27.Enabled = False
        Button28.Enabled = False

        System.Threading.Thread.Sleep(200)

        '録音

        s_Start()

        Dim test As Boolean
        test = System.IO.Directory.Exists(myHolderPath & "\data\tmp\testonsei")
        If test = False Then
            System.IO.Directory.CreateDirectory(myHolderPath & "\data\tmp\testonsei")
        End If

        ' onse_Rec_save is set after s_Start and before s_Stop, and Button27 later reads the same
        ' TEST.wav path.
        onse_Rec_save = myHolderPath & "\data\tmp\testonsei\TEST.wav"

        s_Hatusei(TextBox13.Text, 88)


        Dim organ_Mp3_tmp As String
        organ_Mp3_tmp = myHolderPath & "\data\tmp\organ.mp3"
        Dim bgm_Mp3_tmp As String
        bgm_Mp3_tmp = myHolderPath & "\data\tmp\bgm.mp3"

        AxWindowsMediaPlayer2.URL = organ_Mp3_tmp
        AxWindowsMediaPlayer2.settings.volume = iVol
        AxWindowsMediaPlayer2.settings.autoStart = True

        AxWindowsMediaPlayer3.URL = bgm_Mp3_tmp
        AxWindowsMediaPlayer3.settings.volume = bgmVol
        AxWindowsMediaPlayer3.settings.autoStart = True

        Dim lCnt As Short

        ' 26 passes of 200 ms give about 5.2 seconds of capture. DoEvents keeps the form painting
        ' and responding while the thread sleeps.
        For lCnt = 0 To 25

            'ボーズ
            Application.DoEvents()

            System.Threading.Thread.Sleep(200)

        Next

        AxWindowsMediaPlayer2.Ctlcontrols.stop()
        AxWindowsMediaPlayer3.Ctlcontrols.stop()
        s_Stop()
        System.Threading.Thread.Sleep(500)

        Button27.Enabled = True
        Button28.Enabled = True

    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        'Button27  録音した音

        If Button28.Enabled = False Then
            Exit Sub
        End If

        Dim sprFile As System.IO.FileInfo =
              New System.IO.FileInfo(myHolderPath & "\data\tmp\testonsei\TEST.wav")

        ' Before the first recording test there is no file to measure or play.
        If Not sprFile.Exists Then
            MessageBox.Show("録音データがありません")
            Exit Sub
        End If

        Dim size As Long = sprFile.Length()

        ' A file under 500 bytes is treated as a recording that captured nothing, so the sound
        ' settings open instead of playback.
        If size < 500 Then
            MessageBox.Show("録音設定が異常です。録音設定を開きますので、ステレオミキサーの設定を確認してください" & vbCrLf & vbCrLf & _
                "＊説明書の[録音設定のTEST項]を参照のこと")
            s_rokuonsettey()
        Else
            s_saisei("TEST.wav", 0)
        End If

    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        'Button29　ボリュームを調整

        Dim result As Boolean

        Try
            ' SndVol.exe is tried first and SndVol32.exe second. If neither exists the method
            ' returns with no message; the instructions appear only when starting a process
            ' throws.
            result = System.IO.File.Exists("C:\Windows\System32\SndVol.exe")
            If result = True Then

                System.Diagnostics.Process.Start("C:\Windows\System32\SndVol.exe")
                Exit Sub
            End If

            result = System.IO.File.Exists("C:\Windows\System32\SndVol32.exe")
            If result = True Then

                System.Diagnostics.Process.Start("C:\Windows\System32\SndVol32.exe")
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("タスクトレイのスピーカアイコンを右クリックし、音声ミキサーを開くをクリックして表示ください。")
            Exit Sub
        End Try

    End Sub
    Private Sub s_rokuonsettey()
        'サウンドを表示

        Dim result As Boolean

        Try
            result = System.IO.File.Exists("C:\Windows\System32\mmsys.cpl")
            If result = True Then
                ' The ",,1" argument opens the Sound control panel on its second tab, the
                ' recording devices.
                System.Diagnostics.Process.Start("control.exe", "mmsys.cpl,,1")
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("コントロールパネルでサウンドをして表示ください。")
            Exit Sub
        End Try

    End Sub
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        'Button30   サウンド設定
        s_rokuonsettey()

    End Sub
    ''' <summary>
    ''' Hides the main form while Form4 is shown modally. ShowDialog blocks until Form4 closes;
    ''' Form4 is then disposed and the main form shown again.
    ''' </summary>
    Public Sub s_Form4_kidou()

        Me.Visible = False

        m_form4 = New Form4

        m_form4.ShowDialog()

        '後始末
        m_form4.Dispose()

        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Writes each speech entry of sinDatas to a wave file in 個別録音\ under the name in TextBox10.
    ''' rokuon_Naka_FL blocks a second run while one is in progress.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        'Button21   個別録音

        If rokuon_Naka_FL = True Then
            Exit Sub
        End If

        Label42.Visible = False


        ' An upper bound of 0 means only the unused column 0 exists, so there is nothing to
        ' output.
        If UBound(sinDatas, 2) = 0 Then
            MessageBox.Show("データがありません")
            Exit Sub
        End If

        If TextBox10.Text = "" Then
            MessageBox.Show("出力ファイル名が設定されていません。ファイル名を入力してください。")
            Exit Sub
        End If

        Dim result As DialogResult
        result = MessageBox.Show("個別にデータ(waveファイル）を作成しますがよろしいでしょうか？", _
         "", MessageBoxButtons.YesNo)

        If result = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim mydir As Boolean 'dir　code 
        mydir = System.IO.Directory.Exists(myHolderPath & "\個別録音\" & TextBox10.Text)
        If mydir = False Then
            System.IO.Directory.CreateDirectory(myHolderPath & "\個別録音\" & TextBox10.Text)
        Else

            ' Yes keeps the earlier output and stops. No deletes every file directly inside the
            ' folder, leaving subfolders, and writes the output again.
            result = MessageBox.Show("すでに同ファイルで出力済みですので終了します。ファイルを削除して再出力する場合は「いいえ」ボタンを押してください。", _
            "", MessageBoxButtons.YesNo)

            If result = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Dim files As String()
            files = System.IO.Directory.GetFiles(myHolderPath & "\個別録音\" & TextBox10.Text)

            Dim file As String
            For Each file In files
                System.IO.File.Delete(file)
            Next file
            'ファイルが存在する時、削除する。

        End If

        rokuon_Naka_FL = True

        stopFL = False

        Dim i As Integer

        For i = 1 To UBound(sinDatas, 2)


            ' Sound and BGM entries are skipped. Kind 外 uses the English voice paths, taking the
            ' sapi path when field 6 is "4". Other kinds use field 6 to choose the sapi path ("2")
            ' or s_Hatusei_outWave ("0"). Stop entries have an empty field 6, so they match no
            ' branch.
            If sinDatas(2, i) <> "音" And sinDatas(2, i) <> "bgm" Then


                If sinDatas(2, i) = "外" Then


                    If sinDatas(6, i) = "4" Then

                        ' The voice is reloaded only when field 7 differs from the voice currently
                        ' set, so consecutive entries with the same voice reuse it.
                        If sapi_wav_Name <> sinDatas(7, i) Then
                            sapi_set_wav(sinDatas(7, i))
                        End If

                        ' Speed and volume are read from fields 4 and 5 into the globals the
                        ' output routine uses. The routine is then called with field 3, the column
                        ' index and the folder name.
                        sapi_speed_N_eng = Val(sinDatas(4, i))
                        sapi_vol_eng = Val(sinDatas(5, i))

                        sapi_wav_out_eng(sinDatas(3, i), "audio", i, TextBox10.Text)

                    Else

                        Speed_N_Eng = Val(sinDatas(4, i))
                        myVolume_eng = Val(sinDatas(5, i))
                        myKoe_name_Eng = sinDatas(7, i)

                        s_Hatusei_eng_outWave(sinDatas(3, i), "audio", i, TextBox10.Text)

                    End If

                ElseIf sinDatas(6, i) = "2" Then

                    If sapi_wav_Name <> sinDatas(7, i) Then
                        sapi_set_wav(sinDatas(7, i))
                    End If

                    sapi_speed_N = Val(sinDatas(4, i))
                    sapi_vol = Val(sinDatas(5, i))

                    sapi_wav_out(sinDatas(3, i), "audio", i, TextBox10.Text)
                ElseIf sinDatas(6, i) = "0" Then
                    Speed_N = Val(sinDatas(4, i))
                    myVolume = Val(sinDatas(5, i))

                    s_Hatusei_outWave(sinDatas(3, i), "audio", i, TextBox10.Text)

                End If
                ' A half-second pause follows each entry that reaches here, including entries that
                ' matched no branch, before the next one starts.
                System.Threading.Thread.Sleep(500)

            End If

        Next i

        MessageBox.Show(myHolderPath & "\個別録音\" & TextBox10.Text & "に個別ファイルを出力しました")

        rokuon_Naka_FL = False


    End Sub

    ''' <summary>
    ''' Translation is blocked in edit mode. Otherwise Form4 runs modally through s_Form4_kidou, and
    ''' s_reset runs after it closes.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        '翻訳 Button31.Click

        If Label17.Visible = True Then
            MessageBox.Show("編集モードでの翻訳機能は使用できません")
            Exit Sub
        End If
        stopFL = False
        s_Form4_kidou()

        s_reset()


    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        'ペースト

        Dim myClipboardData As IDataObject = Clipboard.GetDataObject()

        ' myObj is 1 only when the clipboard holds text. The paste then replaces all of TextBox1
        ' instead of inserting at the caret.
        Dim myObj = If((myClipboardData Is Nothing OrElse Not myClipboardData.GetDataPresent(DataFormats.Text)), 0, 1)


        If myObj = 1 Then
            TextBox1.Text = Clipboard.GetText
        End If

    End Sub

    ''' <summary>
    ''' A new project is refused while the video player is playing. Unsaved changes, flagged by
    ''' dataSaveFlug, need confirmation before they are discarded.
    ''' </summary>
    Private Sub 新規作成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規作成ToolStripMenuItem.Click
        '新規作成
        Dim result As DialogResult

        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then

            MessageBox.Show("動画が動作中です")
            Exit Sub
        End If

        If dataSaveFlug = True Then
            result = MessageBox.Show("作成データが破棄されますがよろしいでしょうか？", "注意", MessageBoxButtons.YesNo)

            If result = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        holder_open_Fl = False

        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        AxWindowsMediaPlayer2.Ctlcontrols.stop()
        AxWindowsMediaPlayer3.Ctlcontrols.stop()

        douga_yomikomi_nashi_FL = False
        S_P2_SET()
        MessageBox.Show("作成する動画ファイルを選択してください。")

        dougaTime_FL = False
        s_Douga_in()
        ' Resetting to (10, 0) leaves only the unused column 0, which the rest of the code reads
        ' as an empty table.
        ReDim sinDatas(10, 0)
        ListView1.Items.Clear()
        PictureBox1.Refresh()
        TextBox5.Text = 0
        TextBox12.Text = 0
        s_p1_set()

        Label55.Text = "操作OK"
        Label55.BackColor = Color.Green
        Label55.ForeColor = Color.White

        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"
        jiFl = False
        ListView4.Items.Clear()

        Beep()

    End Sub

    ''' <summary>
    ''' All three players are stopped before the form closes.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        AxWindowsMediaPlayer2.Ctlcontrols.stop()
        AxWindowsMediaPlayer3.Ctlcontrols.stop()
        Me.Close()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        '名前を付けて保存

        Dim SVmyHolder As String
        SVmyHolder = ""
        Dim SVresult As String

        ' Save-as: asks for confirmation, then opens the dialog in the 保存 folder with TextBox11 as
        ' the suggested name. It writes through kakikomi and then clears jihen.
        SVresult = MessageBox.Show("名前を付けて保存します。保存ファイル名を入力して保存ください", "保存", MessageBoxButtons.OKCancel)

        If SVresult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        SaveFileDialog1.InitialDirectory = myHolderPath & "\保存\"
        SaveFileDialog1.Filter = "テキスト形式(*.txt)|*.txt"
        SaveFileDialog1.FileName = TextBox11.Text

        SVresult = SaveFileDialog1.ShowDialog()

        'OKボタンがクリックされたかどうか確認する 

        If SVresult = Windows.Forms.DialogResult.OK Then

            SVmyHolder = SaveFileDialog1.FileName

        End If
        kakikomi(SVmyHolder)
        jihen = False
    End Sub

End Class
