Imports System.Text

' ファイルメニュー: 新規作成、動画変更、開く、上書き保存、名前を付けて保存、サンプル
Public Class ProjectTests
    ''' <summary>
    ''' Save files are written and read in shift_jis, so the tests decode them the same way.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")

    <Fact>
    Public Sub NewProjectLoadsTheVideoAndSizesTheTimeline()
        Ui.Run(Sub()
                   Work.Rows("1,2,0,古い行,0,100,0,eSpeak Japanese")
                   Dim f = Ui.F
                   ' An old line, an old name and stale labels are set so the test can see
                   ' Work.NewProject() clear or replace each of them.
                   f.TextBox11.Text = "前の名称"
                   f.Label9.Text = "0"
                   f.Label34.Text = ""
                   Work.NewProject()
                   Assert.Equal(0, UBound(f.sinDatas, 2))
                   Assert.Equal(0, f.ListView1.Items.Count)
                   Assert.Equal(Work.TestVideo(), f.TextBox8.Text)
                   Assert.Equal("nareter_test6", f.TextBox9.Text)
                   ' The timeline width is 10 pixels per second plus 100: 6 seconds gives 160.
                   Assert.Equal(6 * 10 + 100, f.PictureBox1.Width)
                   ' Label5 shows the length as mm:ss, so 6 seconds shows as 00:06.
                   Assert.Equal("00:06", f.Label5.Text)
                   Assert.Equal("6", f.Label34.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangeVideoKeepsTheLines()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.dataSaveFlug = False
                   f.新規作成ToolStripMenuItem.PerformClick() '動画なし（ファイル選択を取消）
                   Work.Rows("1,2,0,残る行,0,100,0,eSpeak Japanese")
                   f.Label4.Text = ""
                   ' The 8-second video is queued as the answer to ToolStripMenuItem7's file
                   ' choice.
                   Ui.Files.Enqueue(Work.TestVideo(8))
                   f.ToolStripMenuItem7.PerformClick()
                   ' Label4 shows the new length once loading finishes, hence the wait of up to 15
                   ' seconds. The existing line stays untouched.
                   Assert.True(Ui.WaitFor(Function() f.Label4.Text = "8", 15))
                   Assert.Equal("残る行", f.sinDatas(3, 1))
                   Assert.Equal(Work.TestVideo(8), f.TextBox8.Text)
                   Assert.True(f.dataSaveFlug)

                   ' 選んだ動画は再生できる。動画変更の取消でもそのまま
                   f.ToolStripMenuItem7.PerformClick()
                   f.Button13.PerformClick()
                   Assert.DoesNotContain("動画読み込みしてから実行してください", Ui.Shown)
                   ' Stops the playback that Button13 started.
                   Ui.Click(f.PictureBox2, 260)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsThenSaveThenOpenRoundTrip()
        Ui.Run(Sub()
                   Work.NewProject()
                   Dim f = Ui.F
                   Work.Rows("1,2.5,0,A,0,100,0,eSpeak Japanese", "4,1,音,chime.wav,,50,,")
                   ' A comma in the text, plus columns 9 and 10, are set to check that they
                   ' survive a save and reopen.
                   f.sinDatas(3, 1) = "A,B"
                   f.sinDatas(9, 1) = "2"
                   f.sinDatas(10, 1) = "字幕の修正"
                   Dim path As String = f.myHolderPath & "/保存/round.txt"
                   IO.File.Delete(path)
                   Ui.Files.Enqueue(path)
                   f.ToolStripMenuItem8.PerformClick()
                   Dim lines() As String = IO.File.ReadAllLines(path, SJis)
                   ' The first line holds the video path, 0, and the marker narretor_V5. Opening
                   ' refuses files without this marker.
                   Assert.Equal(Work.TestVideo() & ",0,narretor_V5", lines(0))
                   ' The comma inside the text is saved as xcox, so "A,B" becomes AxcoxB and the
                   ' fields still split correctly. Opening turns it back into "A,B".
                   Assert.Equal("1,2.5,0,AxcoxB,0,100,0,eSpeak Japanese,2,字幕の修正", lines(1))
                   ' Saving clears dataSaveFlug.
                   Assert.False(f.dataSaveFlug)

                   ' 上書き保存: 保存\名称.txt があれば確認して書き直す
                   f.TextBox11.Text = "round"
                   f.sinDatas(4, 2) = "上書き"
                   f.ToolStripMenuItem3.PerformClick()
                   Assert.Contains("上書き", IO.File.ReadAllText(path, SJis))

                   ' The lines are cleared before opening, so every value checked below must come
                   ' from the file.
                   Work.Rows()
                   Ui.Files.Enqueue(path)
                   f.ToolStripMenuItem2.PerformClick()
                   Assert.Equal(2, UBound(f.sinDatas, 2))
                   Assert.Equal("A,B", f.sinDatas(3, 1))
                   Assert.Equal("2", f.sinDatas(9, 1))
                   Assert.Equal("字幕の修正", f.sinDatas(10, 1))
                   Assert.Equal("chime.wav", f.ListView1.Items(1).SubItems(4).Text)
                   Assert.Equal("round", f.TextBox11.Text)
                   ' Opening also loads the saved video, whose 6-second length appears in Label4.
                   Assert.True(Ui.WaitFor(Function() f.Label4.Text = "6", 15))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenRefusesAFileWithoutTheMarker()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Dim path As String = f.myHolderPath & "/保存/other.txt"
                   ' Without narretor_V5 in the header, the file is refused.
                   IO.File.WriteAllText(path, "x,0,other" & vbCrLf & "1,2,0,a,0,100,0,v" & vbCrLf, SJis)
                   f.dataSaveFlug = False
                   Ui.Files.Enqueue(path)
                   f.ToolStripMenuItem2.PerformClick()
                   Assert.Contains("適合してないファイルです。", Ui.Shown)
                   Assert.Equal(0, UBound(f.sinDatas, 2))
                   ' After a refusal, TextBox11 stays empty, so a later overwrite save cannot
                   ' target the refused file.
                   Assert.Equal("", f.TextBox11.Text) '保存でそのファイルを上書きしない

                   ' 一行目の区切りが三つに満たないメモも断る
                   IO.File.WriteAllText(path, "メモ" & vbCrLf, SJis)
                   Ui.Shown.Clear()
                   Ui.Files.Enqueue(path)
                   f.ToolStripMenuItem2.PerformClick()
                   Assert.Contains("適合してないファイルです。", Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub SampleOpensWithItsVideoAndLines()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.V100ToolStripMenuItem.PerformClick()
                   ' The sample loads a 60-second video and six lines covering every line type.
                   Assert.True(Ui.WaitFor(Function() f.Label4.Text = "60", 15))
                   Assert.Equal(6, UBound(f.sinDatas, 2))
                   Assert.Equal(New String() {"0", "外", "音", "bgm", "stop", "0"}, Enumerable.Range(1, 6).Select(Function(i) f.sinDatas(2, i)).ToArray())
                   Assert.EndsWith("sample.mp4", f.TextBox8.Text)
                   Assert.Equal("sample", f.TextBox11.Text)
                   ' 英語の行の話者は英語の話者一覧にある
                   Assert.Contains(f.ListView7.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = f.sinDatas(7, 2))
               End Sub)
    End Sub
End Class
