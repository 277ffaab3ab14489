' 録音の動画への結合、ビデオエデタ利用（フォルダーを開いて並べる・閉じる・フォト）、外部の画面を開くボタン
Public Class EditorTests

    <Fact>
    Public Sub MergesTheRecordingIntoTheVideo()
        Ui.Run(Sub()
                   Work.NewProject(4)
                   Dim f = Ui.F
                   f.TabControl1.SelectedIndex = 0
                   ' With CheckBox6 off, the merge button Button34 is visible.
                   ' VideoEditorModeArrangesAndClosesTheFoldersAndOpensPhotos shows that it hides
                   ' when CheckBox6 is on.
                   f.CheckBox6.Checked = False
                   f.TextBox11.Text = "merge_test"
                   ' Both names are set to merge_test, so the recording folder, the wav name and
                   ' the Onsei_merge_test.mp4 output name all agree.
                   f.TextBox9.Text = "merge_test"
                   Dim dir As String = f.myHolderPath & "/録音/merge_test"
                   IO.Directory.CreateDirectory(dir)
                   ' The 4-second tone matches the 4-second video from Work.NewProject(4).
                   Work.Tone(dir & "/merge_test.wav", 4)
                   Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                   ' CreateDirectory does nothing if the desktop folder already exists. It
                   ' guarantees the output path has a parent folder.
                   IO.Directory.CreateDirectory(desktop)
                   Dim output As String = desktop & "/Onsei_merge_test.mp4"
                   ' The old output is deleted first because an existing output stops the merge
                   ' with a duplicate message, as the second click shows.
                   IO.File.Delete(output)
                   f.Button34.PerformClick()
                   Assert.Contains("結合した動画をディスクトップへ出力しましたので確認ください。", Ui.Shown)
                   ' ffprobe prints one codec_type per stream, with csv=p=0 dropping the key
                   ' names. A file with sound and picture therefore yields both a "video" line and
                   ' an "audio" line.
                   Dim probe As New ProcessStartInfo("ffprobe", "-v error -show_entries stream=codec_type -of csv=p=0 """ & output & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                   Dim p As Process = Process.Start(probe)
                   Dim streams As String = p.StandardOutput.ReadToEnd()
                   Assert.Contains("video", streams)
                   Assert.Contains("audio", streams)
                   ' Button34 is enabled again once the merge has finished.
                   Assert.True(f.Button34.Enabled)

                   ' 二度目は出力済みとして止める
                   f.Button34.PerformClick()
                   Assert.Contains("同一動画が出力されています。移動または削除してから実施ください", Ui.Shown)
                   IO.File.Delete(output)

                   ' 音のない動画は混ぜられず、結合エラーを知らせる
                   f.TextBox8.Text = IO.Path.Combine(IO.Path.GetTempPath(), "nareter_silent.mp4")
                   ' The lavfi color source makes a 2-second 160x90 video with no audio stream.
                   ' WaitForExit ensures the file is complete before Button34 reads TextBox8.
                   Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -y -f lavfi -i color=s=160x90:d=2 -pix_fmt yuv420p """ & f.TextBox8.Text & """") With {.UseShellExecute = False}).WaitForExit()
                   f.Button34.PerformClick()
                   Assert.Contains(Ui.Shown, Function(m) m.StartsWith("＜結合エラー発生＞"))
                   ' A failed merge leaves no output file behind.
                   Assert.False(IO.File.Exists(output))
               End Sub)
    End Sub

    ''' <summary>
    ''' Video editor mode (CheckBox6 on) opens and arranges two folder windows. The open windows are
    ''' read from explorer_windows.txt in the temp folder. Two seeded entries must survive both
    ''' opening and closing.
    ''' </summary>
    <Fact>
    Public Sub VideoEditorModeArrangesAndClosesTheFoldersAndOpensPhotos()
        Ui.Run(Sub()
                   Work.NewProject(4)
                   Dim f = Ui.F
                   f.TabControl1.SelectedIndex = 0
                   f.CheckBox6.Checked = True
                   Assert.True(f.GroupBox1.Visible)
                   Assert.False(f.Button34.Visible)
                   f.TextBox9.Text = "editor_test"
                   IO.Directory.CreateDirectory(f.myHolderPath & "/録音/editor_test")
                   Dim list As String = IO.Path.Combine(IO.Path.GetTempPath(), "explorer_windows.txt")
                   Dim computer As String = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}" 'ファイルの場所のない窓
                   ' The list starts with two windows that are not the ones this code opens. The
                   ' closing step must leave them in place.
                   IO.File.WriteAllLines(list, {"/keep_open", computer})
                   f.CheckBox3.Checked = True
                   f.Button32.PerformClick()
                   ' Button32 appends the video's folder and then the recording folder
                   ' 録音/<TextBox9> after the existing lines, in that order.
                   Assert.Equal({"/keep_open", computer, IO.Path.GetDirectoryName(Work.TestVideo(4)), f.myHolderPath & "/録音/editor_test"}, IO.File.ReadAllLines(list))
                   Assert.DoesNotContain("開けませんでした。", Ui.Shown)
                   Assert.True(Ui.Priv("holder_open_Fl"))
                   ' The two arranged windows are remembered in holHWNG1 and holHWNG, and the
                   ' layout in holX and holW. Button15 later closes exactly those two windows.
                   Assert.Equal({1002L, 1003L}, {CLng(Ui.Priv("holHWNG1")), CLng(Ui.Priv("holHWNG"))})
                   Assert.Equal({100, 800}, {CInt(Ui.Priv("holX")), CInt(Ui.Priv("holW"))})
                   f.Button32.PerformClick()
                   ' A second Button32 press while holder_open_Fl is set does not open the windows
                   ' again. It only reports that they are already open.
                   Assert.Contains("ファイルは開いてます", Ui.Shown)

                   ' 閉じるのは並べた二つの窓だけ
                   f.Button15.PerformClick()
                   Assert.False(Ui.Priv("holder_open_Fl"))
                   ' Closed windows leave empty lines in the list. The Where clause drops them
                   ' before comparing.
                   Assert.Equal({"/keep_open", computer}, IO.File.ReadAllLines(list).Where(Function(l) l <> ""))

                   ' 個別録音のページでは個別録音のフォルダーを開く
                   f.TabControl1.SelectedIndex = 2
                   IO.Directory.CreateDirectory(f.myHolderPath & "/個別録音/editor_test")
                   f.Button32.PerformClick()
                   Assert.Contains(f.myHolderPath & "/個別録音/editor_test", IO.File.ReadAllLines(list))
                   f.Button15.PerformClick()
                   f.TabControl1.SelectedIndex = 0

                   ' フォト（ms-photos:）が開けば、開けなかった知らせは出ない
                   f.Button33.PerformClick()
                   Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("Photoアプリ"))
                   ' WindowState and CheckBox6 are restored, and the merge button shows again once
                   ' editor mode is off.
                   f.WindowState = FormWindowState.Normal
                   f.CheckBox6.Checked = False
                   Assert.True(f.Button34.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SoundFolderWebSiteMixerAndSoundSettingsOpen()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   f.TabControl1.SelectedIndex = 0
                   ' Button29 and Button30 open outside screens. The test requires only that
                   ' neither raises a message.
                   f.Button29.PerformClick()
                   f.Button30.PerformClick()
                   Assert.Empty(Ui.Shown)

                   ' 音フォルダはエクスプローラーで、ホームページはエクスプローラーから既定のブラウザーで開く
                   f.TabControl2.SelectedIndex = 1
                   Dim tmp As String = IO.Path.GetTempPath()
                   ' Both record files are deleted first, so the wait below can only succeed on
                   ' lines written by these two clicks.
                   IO.File.Delete(tmp & "explorer_windows.txt")
                   IO.File.Delete(tmp & "browser.txt")
                   f.Button3.PerformClick()
                   f.ToolStripMenuItem5.PerformClick()
                   ' opened checks that the file exists and contains a line equal to the target. A
                   ' partial match does not count.
                   Dim opened = Function(name As String, target As String) IO.File.Exists(tmp & name) AndAlso IO.File.ReadAllLines(tmp & name).Contains(target)
                   ' Ui.WaitFor keeps checking for up to 5 seconds until both targets appear.
                   Assert.True(Ui.WaitFor(Function() opened("explorer_windows.txt", f.myHolderPath & "/data/oto") AndAlso
                                              opened("browser.txt", "http://narration-site.example/"), 5))
               End Sub)
    End Sub
End Class
