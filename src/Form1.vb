Imports System
Imports System.Runtime.InteropServices
Imports System.Windows
Imports WMPLib
Imports System.Xml.Serialization
Imports System.Web
Imports System.Speech
Imports System.Speech.Synthesis
Imports System.Drawing.Text
Imports System.Media
Imports System.ComponentModel


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "変数"

    ''' <summary>
    ''' Form1_Load sets this to the directory of the running assembly. Every data path is formed by
    ''' appending a relative path that starts with a backslash, such as "\data\yomi.txt",
    ''' "\data\oto\" and "\data\tmp\copydata.txt".
    ''' </summary>
    Public myHolderPath As String = ""
    '読み込んだ即データ
    Public dataSaveFlug As Boolean = False
    ''' <summary>
    ''' Holds the selected 1-based row number as text, or "" when no row is selected.
    ''' PictureBox1_Paint compares it with CStr of the column index to pick the highlight colour.
    ''' Button2_Click subtracts 1 from it to find the ListView1 item.
    ''' </summary>
    Dim Gyoselected As String = ""
    Dim JimakuGyoselected As String = ""

    ''' <summary>
    ''' s_filetolist sets this to True while it rebuilds ListView1 and back to False when it is
    ''' done.
    ''' </summary>
    Dim GyoFlug As Boolean = False                                    '音声の選択されたかのフラグ
    Dim startFlug As Boolean = False                                  '再生スタートフラグ
    Public stopFL As Boolean = False                                  '停止フラグ
    Dim onsei_Nohon_St As Boolean = False                             '音声の詳細読み込み用フラグ
    ''' <summary>
    ''' The playback position in seconds. Timer1 reads it from the player, or from the stopwatch
    ''' when there is no video. PictureBox1 draws the red marker at stop_pos × jiku pixels.
    ''' </summary>
    Public stop_pos As Double = 0                                        '停止した時間
    Dim play_start As Integer = 0                                     '再生フラグ
    Dim rec_Start As Boolean = False                                  '録音フラグ

    Dim No As Integer = 0                                             'ベースの場所Noを記録する
    Dim hyoji_No As Integer = 0                                       'シークバーを設置する場所Noを記録する
    Dim tmp_No As Integer = 0                                         '表示する文字の開始場所Noを記録する

    Dim nagare As Integer = 0
    '文字送りのX軸の設定
    Dim count As Integer = 0
    Dim counter As Integer = 0
    Public Kidou_FL As Boolean = False                                 '初回起動時のフラグ(起動時の数字等を初期化する為)
    Public henshu_No As Integer = 0
    Dim t2_stop_Fl As Boolean = False
    Public pass_Word As String = ""
    ''' <summary>
    ''' Pixels per second on the timeline. At 10, a 120-second video gives a 1,200-pixel scale, and
    ''' s_p1_set adds 100 pixels to that.
    ''' </summary>
    Dim jiku As Single = 10
    Dim doug_ini_C As Integer = 0
    Dim p1_dragFL As Boolean = False
    Dim draG_x As Integer = 0
    Dim Cx As Integer = 0
    Dim Cy As Integer = 0
    Dim tmp As Integer = 0

    Dim no_Doga_FL As Boolean = False
    Dim douga_Name As String = ""
    Dim douga_start_FL As Boolean = False
    Dim hya_sentou As Boolean = False
    Dim hya_modoshi As Boolean = False
    Dim hya_okuri As Boolean = False
    Dim hya_matubi As Boolean = False
    Dim douga_yomikomi_nashi_FL As Boolean = False
    Dim rokuon_Naka_FL As Boolean = False
    ''' <summary>
    ''' The length in seconds that the timeline and the no-video end check use. It stays at 120
    ''' until Timer3 reads the real duration, which is stored as a whole number.
    ''' </summary>
    Public douga_Nagasa As Integer = 120
    Dim dougaTime_FL As Boolean = False
    Dim ido_DragFL As Boolean = False
    ''' <summary>
    ''' The 700-pixel page index that Timer1 last scrolled to. Panel5 is scrolled only when this
    ''' changes.
    ''' </summary>
    Dim tmppos As Integer = 0
    Public iVol As Integer = 50
    Public bgmVol As Integer = 20
    Dim otoErr As Integer = 0

    Public sapi_Rate As Int16 = SAFT22kHz16BitMono            '再生レート
    ''' <summary>
    ''' At these defaults (16 bit, 22,050 Hz, 1 channel), one second of PCM audio is 22050 × 2 × 1 =
    ''' 44,100 bytes.
    ''' </summary>
    Dim BitperSample As Int64 = 16                '録音bit 初期値=16bit
    Dim SampleRate As Int64 = 22050               '録音サンプルレート 初期値=22.05kHz
    Dim sapi_washa_kokan As Boolean = False
    Dim sapi_washa_kokan_eng As Boolean = False
    Dim chientime As Int16 = 0

    ''---録音環境設定
    Dim _Channels As Int16 = 1                      'Channels（モノラル=1 ステレオ=2）
    ''' <summary>
    ''' This is evaluated once, when the form is created. A later change to onse_Rec_save does not
    ''' update this field.
    ''' </summary>
    Dim _PathWaveFile As String = onse_Rec_save

    ReadOnly Property Channels As Int16
        Get
            Return _Channels
        End Get
    End Property

    ''' <summary>
    ''' Column i pairs a phrase (row 0) with its reading (row 1). Form1_Load starts it with no
    ''' columns, so it stays empty when yomi.txt is absent.
    ''' </summary>
    Public yomi_Onsei(,) As String                                     '読み替え表 (0,i)=語句 (1,i)=読み
    Dim holder_open_Fl As Boolean = False                              'フォルダーの窓を並べたフラグ
    ''' <summary>
    ''' These are the handles of the two arranged windows. Hol_close moves them back to the saved
    ''' positions in holX…holH1 and then closes them.
    ''' </summary>
    Dim holHWNG, holHWNG1 As Long                                      '並べた窓（録音・動画フォルダー）
    Dim holX, holY, holW, holH, holX1, holY1, holW1, holH1 As Integer  '並べる前の窓の位置と大きさ
    Dim holH_name As String = ""
    Dim holH1_name As String = ""
    Dim m_form4 As Form4
    ''' <summary>
    ''' In no-video mode, Timer1 adds this stopwatch's elapsed seconds to nashi_Start_pos.
    ''' </summary>
    Dim nashi_Tokei As New Stopwatch                                   '動画なし再生の時計
    Dim nashi_Start_pos As Double = 0                                  '動画なし再生を始めた位置

    ''' <summary>
    ''' Hol_close passes 1 for bRepaint, so each moved window repaints.
    ''' </summary>
    Private Declare Function MoveWindow Lib "user32" (ByVal hWnd As Long, ByVal x As Integer, ByVal y As Integer, _
        ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer


#End Region

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so code that uses them must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is released even if disposing a component throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer. The
            ' list is Nothing when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "起動と終了"
    ''' <summary>
    ''' Load runs these steps in order: data path, empty entry table, reading table, voice lists,
    ''' saved settings, sound list, previous entries. startFlug becomes True only after all of them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myHolderPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Only column 0 exists, so UBound(sinDatas, 2) = 0 means there are no entries. Entries
        ' live in columns 1 and up, and every loop over them starts at 1.
        ReDim sinDatas(10, 0)

        '読み替え表（語句,読み）
        ReDim yomi_Onsei(1, -1)
        If System.IO.File.Exists(myHolderPath & "\data\yomi.txt") Then
            ' The file is decoded as Shift_JIS, and lines without a comma are dropped. If every
            ' line is dropped, UBound is -1, the ReDim keeps the table empty, and the loop does
            ' not run.
            Dim w_lines() As String = System.IO.File.ReadAllLines(myHolderPath & "\data\yomi.txt", System.Text.Encoding.GetEncoding("shift_jis")).Where(Function(l) l.Contains(",")).ToArray()
            ReDim yomi_Onsei(1, UBound(w_lines))
            For w_i As Integer = 0 To UBound(w_lines)
                ' Only the first two fields are used. The line "a,b,c" stores phrase "a" and
                ' reading "b".
                Dim w_pair() As String = w_lines(w_i).Split(","c)
                yomi_Onsei(0, w_i) = w_pair(0)
                yomi_Onsei(1, w_i) = w_pair(1)
            Next
        End If

        '話者の一覧（spi_koe_hyoji が WAV 用の sapi3 も設定するので sapi_start_wav を先に）
        s_Koechange()
        sapi_start()
        sapi_start_wav()
        spi_koe_hyoji()
        s_Koechange_Eng()
        sapi_start_eng()
        spi_koe_hyoji_eng()
        ' Selecting the first item only when the list is non-empty avoids indexing an empty
        ' collection.
        If ListView6.Items.Count > 0 Then ListView6.Items(0).Selected = True
        If ListView7.Items.Count > 0 Then ListView7.Items(0).Selected = True
        ' Button2_Click copies this saved name back into myKoe_name_Eng before it builds a
        ' foreign-language wave with the non-SAPI engine.
        set_mykoe_name_Eng = myKoe_name_Eng

        '前回の設定
        ComboBox1.Text = My.Settings.ido
        ComboBox2.Text = My.Settings.jima
        ' Each saved speed and volume goes into the combo box and also into two variables, one for
        ' each speech engine. Button2_Click later reads the combo boxes again.
        ComboBox3.Text = My.Settings.myspeed
        Speed_N = My.Settings.myspeed
        sapi_speed_N = My.Settings.myspeed
        ComboBox4.Text = My.Settings.myspeed_eng
        Speed_N_Eng = My.Settings.myspeed_eng
        sapi_speed_N_eng = My.Settings.myspeed_eng
        ComboBox5.Text = My.Settings.vol
        myVolume = My.Settings.vol
        sapi_vol = My.Settings.vol
        ComboBox6.Text = My.Settings.vol_eng
        myVolume_eng = My.Settings.vol_eng
        sapi_vol_eng = My.Settings.vol_eng
        TrackBar2.Value = My.Settings.g_vol
        Label36.Text = My.Settings.g_vol
        iVol = My.Settings.g_vol
        TrackBar1.Value = My.Settings.bgm_vol
        Label37.Text = My.Settings.bgm_vol
        bgmVol = My.Settings.bgm_vol
        CheckBox3.Checked = My.Settings.douga_out
        Label31.Text = My.Settings.oto
        Label2.Text = My.Settings.otonagasa
        ' When the saved rate matches, exactly one button is checked. For example, 16000 checks
        ' only RadioButton20. An unmatched value checks none, but SampleRate still takes it.
        RadioButton19.Checked = (My.Settings.sampRate = 8000)
        RadioButton20.Checked = (My.Settings.sampRate = 16000)
        RadioButton21.Checked = (My.Settings.sampRate = 22050)
        RadioButton17.Checked = (My.Settings.bitRate = 8)
        RadioButton18.Checked = (My.Settings.bitRate = 16)
        SampleRate = My.Settings.sampRate
        BitperSample = My.Settings.bitRate
        bitRate = My.Settings.bitRate
        ' Called only after both the sample rate and the bit depth are loaded.
        s_sapi_wavrate()

        '音の一覧
        Dim Filelist As String() = System.IO.Directory.GetFiles(myHolderPath & "\data\oto\")
        For w_i As Integer = 0 To Filelist.Length - 1
            ' Items(w_i) is the item just added only because ListView3 starts empty here.
            ListView3.Items.Add(Dir(Filelist(w_i), FileAttribute.Normal))
            ListView3.Items(w_i).SubItems.Add(Math.Round(GetLength(Filelist(w_i)), 1, MidpointRounding.AwayFromZero))
            ' Size in KB, rounded half away from zero. For example, 1,536 bytes gives 1.5, which
            ' rounds to 2.
            ListView3.Items(w_i).SubItems.Add(Math.Round(FileLen(Filelist(w_i)) / 1024, 0, MidpointRounding.AwayFromZero))
        Next

        '前回の文章リスト
        If System.IO.File.Exists(myHolderPath & "\data\tmp\copydata.txt") Then
            s_copyData()
        End If

        startFlug = True
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        s_copyshunou() '文章リストを保管（次回 s_copyData で読み込む）
        ' Runs after the entry list has been saved.
        sapi_end()
    End Sub
#End Region

#Region "タイマー"
    '動画の初期化（一度再生してから先頭で止め、長さを取る）
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Counts ticks since s_Douga_in reset the counter to 0. If the media has not reached
        ' Playing by the 21st tick (count > 20), the timer stops.
        doug_ini_C += 1
        ' s_Douga_in set autoStart, so the media starts by itself. Once it reports Playing, its
        ' duration is read, and then it is paused and rewound to 0.
        If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
            douga_Nagasa = AxWindowsMediaPlayer1.currentMedia.duration
            Label4.Text = CInt(AxWindowsMediaPlayer1.currentMedia.duration)
            Label5.Text = AxWindowsMediaPlayer1.currentMedia.durationString
            stop_pos = 0
            Label9.Text = 0
            TextBox5.Text = 0 '挿入テキスト
            TextBox12.Text = 0 '修正テキスト
            dougaTime_FL = True
            ' The timeline is resized before the Refresh, so the new length is drawn at the new
            ' size.
            Call s_p1_set()
            PictureBox1.Refresh()
            Timer3.Stop()
        ElseIf doug_ini_C > 20 Then
            Timer3.Stop() '再生できない動画は諦める
        End If
    End Sub

    '再生位置の表示
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' In no-video mode the position is the start offset plus the stopwatch time. For example,
        ' 30 + 12.5 gives 42.5, and the labels show 42.
        If no_Doga_FL = True Then
            stop_pos = nashi_Start_pos + nashi_Tokei.Elapsed.TotalSeconds '動画なし
        Else
            stop_pos = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        End If

        Label9.Text = Math.Floor(stop_pos)
        TextBox5.Text = Math.Floor(stop_pos) '挿入テキスト
        TextBox12.Text = Math.Floor(stop_pos) '修正テキスト
        If hyoji_No > 0 Then
            Label22.Text = hyoji_No
        End If
        PictureBox1.Refresh()

        ' 目印が 700 ピクセルの頁を越えたら、終端ボタンと同じように次の頁へ送る
        Dim w_page As Integer = Math.Floor(stop_pos * jiku / 700)
        ' Scrolling happens only when the page changes, so a manual scroll stays in place until
        ' the marker crosses into the next page.
        If w_page <> tmppos Then
            tmppos = w_page
            Me.Panel5.AutoScrollPosition = New Point(700 * w_page - 100, 0)
        End If

        ' And/Or do not short-circuit, so playState is read in both modes. Playback ends when the
        ' player reports MediaEnded or, with no video, when the position passes douga_Nagasa.
        If (no_Doga_FL = False And AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsMediaEnded) _
           Or (no_Doga_FL = True And stop_pos > douga_Nagasa) Then
            douga_start_FL = False
            Timer1.Stop()
            stopFL = True 'Timer2 の Finally が s_timer2_stop を呼ぶ
            PictureBox2.Refresh()
        End If
    End Sub
#End Region

#Region "タイムラインと操作ボタンの描画"
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim g As Graphics = e.Graphics
        '秒の目盛り
        For w_s As Integer = 0 To douga_Nagasa
            If w_s Mod 10 = 0 Then
                g.DrawLine(Pens.Black, w_s * jiku, 0, w_s * jiku, 10)
                g.DrawString(w_s, Me.Font, Brushes.Black, w_s * jiku + 1, 0)
            Else
                g.DrawLine(Pens.Gray, w_s * jiku, 0, w_s * jiku, 4)
            End If
        Next
        '行ごとの帯（日本語・外・音・bgm の段）
        For w_i As Integer = 1 To UBound(sinDatas, 2)
            Dim w_dan As Integer = 0
            Dim w_br As Brush = Brushes.LimeGreen
            If sinDatas(2, w_i) = "外" Then
                w_dan = 1
                w_br = Brushes.Gold
            ElseIf sinDatas(2, w_i) = "音" Then
                w_dan = 2
                w_br = Brushes.DodgerBlue
            ElseIf sinDatas(2, w_i) = "bgm" Or sinDatas(2, w_i) = "stop" Then
                w_dan = 3
                w_br = Brushes.MediumPurple
            End If
            ' The selection colour replaces the lane colour but keeps the lane.
            If CStr(w_i) = Gyoselected Then w_br = Brushes.HotPink '選択行
            ' Val turns non-numeric text into 0. Start 12.5 with length 3 gives x = 125 and width
            ' 30. A length of 0.1 gives 1 pixel, which is raised to 2 so the bar stays visible.
            Dim w_rc As New RectangleF(Val(sinDatas(0, w_i)) * jiku, 14 + w_dan * 18, Math.Max(2, Val(sinDatas(1, w_i)) * jiku), 16)
            g.FillRectangle(w_br, w_rc)
            g.DrawString(w_i, Me.Font, Brushes.Black, w_rc.X, w_rc.Y)
        Next
        '再生位置
        g.DrawLine(Pens.Red, CSng(stop_pos * jiku), 0, CSng(stop_pos * jiku), PictureBox1.Height)
    End Sub

    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
        '先頭 183-206、戻し 217-240、再生/停止 251-279、送り 290-313、終端 325-348
        Dim w_x() As Integer = {183, 217, 251, 290, 325}
        Dim w_w() As Integer = {24, 24, 29, 24, 24}
        Dim w_txt() As String = {"|◀", "◀◀", If(douga_start_FL, "||", "▶"), "▶▶", "▶|"}
        ' A button is filled blue while its flag is True. The middle button's symbol also switches
        ' on douga_start_FL, and S_P2_SET clears all five flags.
        Dim w_on() As Boolean = {hya_sentou, hya_modoshi, douga_start_FL, hya_okuri, hya_matubi}
        Dim w_sf As New StringFormat
        w_sf.Alignment = StringAlignment.Center
        w_sf.LineAlignment = StringAlignment.Center
        For w_i As Integer = 0 To 4
            Dim w_rc As New Rectangle(w_x(w_i), 5, w_w(w_i), 30)
            e.Graphics.FillRectangle(If(w_on(w_i), Brushes.DodgerBlue, Brushes.WhiteSmoke), w_rc)
            e.Graphics.DrawRectangle(Pens.Black, w_rc)
            e.Graphics.DrawString(w_txt(w_i), Me.Font, Brushes.Black, w_rc, w_sf)
        Next
    End Sub
#End Region

#Region "音声の挿入・修正と全削除"
    ''' <summary>
    ''' The text is first rendered to a test wave so its spoken length can be measured. Then the
    ''' fields are written into sinDatas, and the list and timeline are rebuilt.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '挿入（Button14 で開いた行は修正）
        If TextBox1.Text = "" Then
            MessageBox.Show("文章が入力されてません")
            Exit Sub
        End If
        If TextBox5.Text = "" Then
            MessageBox.Show("開始時間が入力されてません")
            Exit Sub
        End If

        '発声せずに test の wave を作り、その長さを TextBox6 へ
        stopFL = False
        ' "外" uses ComboBox4/6 and the class "4" voice path. Every other kind uses ComboBox3/5 and
        ' class "2". Any other class goes to the other synthesis routine.
        If TextBox7.Text = "外" Then
            If mykoe_kubun_eng = "4" Then
                ' The WAV voice is switched only when it differs from the chosen voice, so
                ' repeated inserts reuse the loaded one.
                If sapi_wav_Name <> sapi_koe_Name_eng Then sapi_set_wav(sapi_koe_Name_eng)
                sapi_speed_N_eng = Val(ComboBox4.Text)
                sapi_vol_eng = Val(ComboBox6.Text)
                sapi_wav_out_eng(TextBox1.Text, "test", "", "")
            Else
                Speed_N_Eng = Val(ComboBox4.Text)
                myVolume_eng = Val(ComboBox6.Text)
                myKoe_name_Eng = set_mykoe_name_Eng
                s_Hatusei_eng_outWave(TextBox1.Text, "test", "", "")
            End If
            s_saisei_shutoku("eigo.wav", 1)
        Else
            If mykoe_kubun = "2" Then
                If sapi_wav_Name <> sapi_koe_Name Then sapi_set_wav(sapi_koe_Name)
                sapi_speed_N = Val(ComboBox3.Text)
                sapi_vol = Val(ComboBox5.Text)
                sapi_wav_out(TextBox1.Text, "test", "", "")
            Else
                Speed_N = Val(ComboBox3.Text)
                myVolume = Val(ComboBox5.Text)
                s_Hatusei_outWave(TextBox1.Text, "test", "", "")
            End If
            s_saisei_shutoku("nihon.wav", 1)
        End If

        Dim w_No As Integer
        ' A visible Label17 holds the row being edited. Otherwise a column is appended, because
        ' ReDim Preserve can change only the last dimension. For example, UBound 3 becomes 4, and
        ' the new entry is 4.
        If Label17.Visible = True Then
            w_No = CInt(Label17.Text) '修正
        Else
            ReDim Preserve sinDatas(10, UBound(sinDatas, 2) + 1)
            w_No = UBound(sinDatas, 2)
        End If
        ' Row layout: 0 start seconds, 1 length, 2 kind, 3 text, 4 speed, 5 volume, 6 voice class,
        ' 7 voice name.
        sinDatas(0, w_No) = TextBox5.Text
        sinDatas(1, w_No) = TextBox6.Text
        sinDatas(2, w_No) = TextBox7.Text
        sinDatas(3, w_No) = TextBox1.Text
        If TextBox7.Text = "外" Then
            sinDatas(4, w_No) = ComboBox4.Text
            sinDatas(5, w_No) = ComboBox6.Text
            sinDatas(6, w_No) = mykoe_kubun_eng
            sinDatas(7, w_No) = If(mykoe_kubun_eng = "4", sapi_koe_Name_eng, myKoe_name_Eng)
        Else
            sinDatas(4, w_No) = ComboBox3.Text
            sinDatas(5, w_No) = ComboBox5.Text
            sinDatas(6, w_No) = mykoe_kubun
            sinDatas(7, w_No) = If(mykoe_kubun = "2", sapi_koe_Name, myKoe_name)
        End If

        ' Returns the previously selected row to the normal colour before the selection is
        ' cleared.
        If Gyoselected <> "" Then
            ListView1.Items(CInt(Gyoselected) - 1).BackColor = Color.Ivory
        End If
        Label17.Text = ""
        Label17.Visible = False
        Label19.Visible = False
        Button14.Enabled = True
        Button1.Enabled = True
        ListView1.SelectedItems.Clear()
        Gyoselected = ""
        wago()

        ' Set after each change to sinDatas here: insert, modify and clear all.
        dataSaveFlug = True
        s_filetolist()
        PictureBox1.Refresh()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        '全削除
        If MessageBox.Show("全て削除してもよろしいですか？", "全削除", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If
        ' Puts the table back into the same empty state as at load.
        ReDim sinDatas(10, 0)
        ListView1.Items.Clear()
        Gyoselected = ""
        hyoji_No = 0
        Label22.Text = ""
        dataSaveFlug = True
        PictureBox1.Refresh()
    End Sub
#End Region

#Region "表示の更新"
    '登録データを ListView1 へ（一覧の i - 1 行目が sinDatas の i 列目）
    Sub s_filetolist()
        ' List item i - 1 shows column i. Its first cell is the number i, and its eight subitems
        ' are rows 0–7.
        GyoFlug = True
        ListView1.Items.Clear()
        For w_i As Integer = 1 To UBound(sinDatas, 2)
            Dim w_item As ListViewItem = ListView1.Items.Add(CStr(w_i))
            For w_j As Integer = 0 To 7
                w_item.SubItems.Add(sinDatas(w_j, w_i))
            Next
            w_item.BackColor = Color.Ivory
        Next
        GyoFlug = False
    End Sub

    'タイムラインを動画の長さに合わせる
    Sub s_p1_set()
        ' A 120-second video gives a width of 1,300. The height leaves room for the panel's
        ' horizontal scrollbar plus 4 pixels.
        PictureBox1.Size = New Size(CInt(douga_Nagasa * jiku) + 100, Panel5.Height - SystemInformation.HorizontalScrollBarHeight - 4)
    End Sub

    Sub S_P2_SET()
        douga_start_FL = False
        hya_sentou = False
        hya_modoshi = False
        hya_okuri = False
        hya_matubi = False
        PictureBox2.Refresh()
    End Sub
#End Region

#Region "動画と音の読み込み"
    'douga_henko: 動画変更（取消なら読み込み済みの動画のまま、名称はあればそのまま）
    Sub s_Douga_in(Optional ByVal douga_henko As Boolean = False)
        OpenFileDialog1.Filter = "動画ファイル|*.mp4;*.wmv;*.avi;*.mov;*.mpg"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox8.Text = OpenFileDialog1.FileName
            ' Or does not short-circuit. The name is kept only when changing the video and a name
            ' already exists. Otherwise it becomes the file name without its extension.
            If TextBox11.Text = "" Or douga_henko = False Then
                TextBox11.Text = System.IO.Path.GetFileNameWithoutExtension(TextBox8.Text)
            End If
            TextBox9.Text = TextBox11.Text    '録音Name
            TextBox10.Text = TextBox11.Text
            ' With autoStart on, setting URL starts playback. Timer3 then pauses it at 0 and reads
            ' the length.
            AxWindowsMediaPlayer1.settings.autoStart = True      'playerセット
            AxWindowsMediaPlayer1.URL = TextBox8.Text
            douga_start_FL = False
            doug_ini_C = 0
            Timer3.Start()              '動画の初期化呼出
            stopFL = False
            douga_yomikomi_nashi_FL = False
        ElseIf douga_henko = False Then
            douga_yomikomi_nashi_FL = True
        End If
    End Sub

    '選んだ音を一度鳴らす
    Sub s_oto_Cange()
        AxWindowsMediaPlayer2.settings.autoStart = True
        ' iVol comes from TrackBar2 and goes into the player's volume setting.
        AxWindowsMediaPlayer2.settings.volume = iVol
        s_AXsaisei(Label31.Text)
    End Sub

    'Button32 で並べたフォルダーの窓を元の位置に戻して閉じる
    Sub Hol_close()
        ' The windows are moved back to their saved positions before they are closed.
        MoveWindow(holHWNG, holX, holY, holW, holH, 1)
        MoveWindow(holHWNG1, holX1, holY1, holW1, holH1, 1)
        Dim objIE = GetObject("new:9BA05972-F6A8-11CF-A442-00A0C90A8F39")
        ' Walking from the last index down keeps the indices of items not yet visited stable, even
        ' if a closed window leaves the collection.
        For i As Integer = objIE.Count - 1 To 0 Step -1
            Dim obj = objIE.Item(i)
            If obj.HWND = holHWNG Or obj.HWND = holHWNG1 Then obj.Quit()
        Next
    End Sub
#End Region

End Class
