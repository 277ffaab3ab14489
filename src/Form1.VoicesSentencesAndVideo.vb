' Event handlers of the main form for voice speed and volume, test playback, building a sentence
' list from the clipboard, opening recording folders in Explorer and merging a recording into a
' video with ffmpeg. The speed and volume combos write shared fields and My.Settings, and the test
' buttons read those fields back before speaking. ListView2 holds the sentence list: it is filled
' from the clipboard or from copydata.txt, and s_copyshunou writes it back, with "##" before each
' checked item. Button32 sets holder_open_Fl and saves the window handles and geometry it moves.
' Button15 calls Hol_close and clears the flag, so a folder pair cannot be opened twice at once.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox3_TextChanged(sender As Object, e As EventArgs) Handles ComboBox3.TextChanged, ComboBox3.SelectedIndexChanged
        ' startFlug stays False while the form is being set up, so filling the combo at startup
        ' does not overwrite the saved speed. The same guard appears in all four combo handlers.
        If startFlug = False Then
            Exit Sub
        End If
        ' Val reads the leading number, so "1.5x" gives 1.5 and text with no number gives 0. The
        ' same value goes to the handler's own speed field and to the SAPI speed field, so both
        ' engines share it.
        Speed_N = Val(ComboBox3.Text)
        sapi_speed_N = Val(ComboBox3.Text)
        My.Settings.myspeed = Speed_N
        ' Only the two speed handlers turn Label51 red. The volume handlers leave it unchanged.
        Label51.ForeColor = Color.Red
    End Sub

    Private Sub ComboBox4_TextChanged(sender As Object, e As EventArgs) Handles ComboBox4.TextChanged, ComboBox4.SelectedIndexChanged
        If startFlug = False Then
            Exit Sub
        End If
        Speed_N_Eng = Val(ComboBox4.Text)
        sapi_speed_N_eng = Val(ComboBox4.Text)
        My.Settings.myspeed_eng = Speed_N_Eng
        Label51.ForeColor = Color.Red
    End Sub

    Private Sub ComboBox5_TextChanged(sender As Object, e As EventArgs) Handles ComboBox5.TextChanged, ComboBox5.SelectedIndexChanged
        If startFlug = False Then
            Exit Sub
        End If
        ' Volume follows the same pattern as speed: one Val result goes to both the handler's own
        ' volume field and the SAPI volume field, and then into My.Settings.
        myVolume = Val(ComboBox5.Text)
        sapi_vol = Val(ComboBox5.Text)
        My.Settings.vol = myVolume
    End Sub

    Private Sub ComboBox6_TextChanged(sender As Object, e As EventArgs) Handles ComboBox6.TextChanged, ComboBox6.SelectedIndexChanged
        If startFlug = False Then
            Exit Sub
        End If
        myVolume_eng = Val(ComboBox6.Text)
        sapi_vol_eng = Val(ComboBox6.Text)
        My.Settings.vol_eng = myVolume_eng
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click

        stopFL = False
        ' The combo texts are read again here rather than trusting the fields, because the
        ' TextChanged handlers skip updates until startFlug is set. The text is converted
        ' implicitly, so text that is not a number throws here.
        myVolume = ComboBox5.Text
        Speed_N = ComboBox3.Text
        sapi_vol = myVolume
        sapi_speed_N = Speed_N

        ' mykoe_kubun picks the engine: "0" uses s_Hatusei and "2" uses the SAPI path. Any other
        ' value plays nothing.
        If mykoe_kubun = "0" Then
            Call s_Hatusei("こんにちわ、おはようございます。", 888)
        ElseIf mykoe_kubun = "2" Then

            ' sapi_set is called only when the selected SAPI voice differs from the one last
            ' loaded, so repeated tests do not reload the voice.
            If sapi_koe_Name <> set_sapi_koe_name Then
                Call sapi_set(set_sapi_koe_name)
            End If
            Call spi_hasei("こんにちわ、おはようございます。", 888)
        End If

    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        stopFL = False
        myVolume_eng = ComboBox6.Text
        Speed_N_Eng = ComboBox4.Text
        sapi_vol_eng = myVolume_eng
        sapi_speed_N_eng = Speed_N_Eng
        ' In English the rule is reversed: only "4" takes the SAPI path, and every other value
        ' falls to s_Hatusei_eng after copying the chosen voice name.
        If mykoe_kubun_eng = "4" Then
            'sapiのドキュメント音声設定を取得してから、読み上げへ設定
            If sapi_koe_Name_eng <> set_sapi_koe_name_eng Then
                Call sapi_set(set_sapi_koe_name_eng)
            End If
            Call spi_hasei_eng("good morning", 888)
        Else
            myKoe_name_Eng = set_mykoe_name_Eng
            Call s_Hatusei_eng("good morning", 999)
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        ' The checked state shows or hides GroupBox21, and the button colour mirrors the state.
        If CheckBox4.Checked = True Then
            CheckBox4.BackColor = Color.HotPink
            GroupBox21.Visible = True
        Else
            CheckBox4.BackColor = Color.DimGray
            GroupBox21.Visible = False
        End If
    End Sub

    '入力テキストボックス選択されているフォルダから動画開く
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        Dim extensionCheckFLBool As Boolean
        Dim code0 As Long
        Dim hwndG As Long
        Dim codeFL As Boolean
        Dim hwndGFL As Boolean

        ' Both the video path (TextBox8) and the recording folder name (TextBox9) are needed,
        ' because the folder path and its parent are built from them.
        If TextBox8.Text = "" Then
            Exit Sub
        End If

        If TextBox9.Text = "" Then
            Exit Sub
        End If

        ' holder_open_Fl is set once a window has been moved below, and only Button15 clears it.
        ' Until then a second open is refused.
        If holder_open_Fl = True Then
            MessageBox.Show("ファイルは開いてます")
            Exit Sub
        End If


        Dim code0Str = ""
        Dim code0StrParent = ""
        Dim objIE0

        ' The parent folder is that of the video file, and it is opened too when CheckBox3 is
        ' checked.
        code0StrParent = My.Computer.FileSystem.GetParentPath(TextBox8.Text)
        Dim WKtabPageIdx As Integer = 0

        If TabControl1.SelectedIndex > 0 Then
            WKtabPageIdx = TabControl1.SelectedIndex
        End If

        ' Tab index 2 selects the per-item recordings folder and any other tab selects the main
        ' one. For example, myHolderPath "C:\app" and TextBox9 "abc" on tab 0 give
        ' "C:\app\録音\abc".
        If WKtabPageIdx = 2 Then
            code0Str = myHolderPath + "\個別録音\" + TextBox9.Text
            If Not System.IO.Directory.Exists(code0Str) Then
                'ディレクトリが存在しない場合

                MessageBox.Show("録音データがありません")
                extensionCheckFLBool = True
                Exit Sub
            End If
        Else
            code0Str = myHolderPath + "\録音\" + TextBox9.Text
            If Not System.IO.Directory.Exists(code0Str) Then
                'ディレクトリが存在しない場合
                MessageBox.Show("録音データがありません")
                extensionCheckFLBool = True
                Exit Sub
            End If
        End If

        ' The user is warned that Explorer windows showing these folders may be closed. Cancel
        ' stops the method before anything is closed or opened.
        Dim answer As Long =
        MessageBox.Show("開いてあるフォルダーを閉じる場合がありますのでご注意ください。", "",
                             MessageBoxButtons.OKCancel)

        If answer = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        'Checking existing Explorer window
        objIE0 = GetObject("new:9BA05972-F6A8-11CF-A442-00A0C90A8F39")
        Dim objExp As Object
        ' This first pass closes each open Explorer window that already shows the recording folder
        ' or its parent. That way, the windows found after the new launch below are the new ones.
        For i As Integer = 0 To objIE0.Count - 1
            objExp = Nothing
            objExp = objIE0.Item(i)
            Dim Identifier0 As Long = objExp.hwnd

            ' A window with no file location, such as the computer overview, is no folder window
            ' and is passed over.
            Dim path0 As Uri = Nothing
            If Not Uri.TryCreate(objExp.LocationURL, UriKind.Absolute, path0) Then Continue For

            Dim objexpolUrl As String = objExp.LocationURL
            Dim objexpolUrlARR() As String = objexpolUrl.Split("/")
            ' Only the last URL segment is compared. Where it is percent-encoded, such as a
            ' Japanese folder name, only the part before the first % is kept. An empty segment (a
            ' drive root, or a name encoded from its first letter) matches no folder.
            Dim objexpolUrlStr As String = objexpolUrlARR(UBound(objexpolUrlARR))
            Debug.WriteLine(Identifier0)
            Debug.WriteLine(path0)
            If objexpolUrlStr.Contains("%") Then
                Dim objexpolUrlARR2() As String = objexpolUrlStr.Split("%")
                objexpolUrlStr = objexpolUrlARR2(0)
            End If

            ' The match is by substring, so a window whose last segment is "ab" is also closed for
            ' a folder named "abc".
            If objexpolUrlStr <> "" AndAlso (code0Str.Contains(objexpolUrlStr) Or code0StrParent.Contains(objexpolUrlStr)) Then
                objExp.Quit()
            End If

        Next

        ' The parent window is opened first, and the fixed 1500 ms waits give each Explorer window
        ' time to register before the second scan. If a window registers later, it is not found or
        ' moved.
        If CheckBox3.Checked = True Then
            Process.Start("EXPLORER.EXE", """" & code0StrParent & """") 'Open the folder in an Explorer window

            'Threading suspends the thread, 1500 is a millisecond, this gives the explorer time to open before we again check for existing windows
            System.Threading.Thread.Sleep(1500)
        End If

        Process.Start("EXPLORER.EXE", """" & code0Str & """") 'Open the folder in an Explorer window

        'Threading suspends the thread, 1500 is a millisecond, this gives the explorer time to open before we again check for existing windows
        System.Threading.Thread.Sleep(1500)
        ' Both target paths are split on backslashes, so their last elements can be compared with
        ' the last element of each window's path.
        code0Str = code0Str.Replace("/", "\")
        Dim code0StrArr() As String = code0Str.Split("\")

        code0StrParent = code0StrParent.Replace("/", "\")
        Dim code0StrParentArr() As String = code0StrParent.Split("\")


        Dim objIE As Object
        Try
            objIE = GetObject("new:9BA05972-F6A8-11CF-A442-00A0C90A8F39")
            Dim obj As Object

            For i As Integer = 0 To objIE.Count - 1
                obj = Nothing
                Try
                    obj = objIE.Item(i)

                    ' Uri.ToString gives the unescaped form, so non-ASCII folder names can match
                    ' code0Str after the slashes are flipped. A window with no file location is
                    ' passed over, as above.
                    Dim path As Uri = Nothing
                    If Not Uri.TryCreate(obj.LocationURL, UriKind.Absolute, path) Then Continue For

                    Dim pathWK As String = path.ToString
                    pathWK = pathWK.Replace("/", "\")
                    Dim pathWKArr() As String = pathWK.Split("\")

                    ' A window counts as the parent folder when its path contains the parent path
                    ' and ends in the same folder name. hwndGFL ensures that only the first such
                    ' window is recorded and moved.
                    If CheckBox3.Checked = True Then
                        If pathWK.Contains(code0StrParent) Then
                            If code0StrParentArr(UBound(code0StrParentArr)) = pathWKArr(UBound(pathWKArr)) Then
                                If hwndGFL = True Or hwndG = obj.HWND Then
                                Else
                                    hwndGFL = True
                                    hwndG = obj.HWND
                                    ' The handle, name, position and size before the move are kept
                                    ' in the shared hol fields. The parent window is then moved to
                                    ' the top-left corner at 200 by 300.
                                    holHWNG1 = hwndG
                                    holH1_name = code0StrParentArr(UBound(code0StrParentArr))
                                    holX1 = obj.Left
                                    holY1 = obj.Top
                                    holW1 = obj.Width
                                    holH1 = obj.Height
                                    MoveWindow(hwndG, 0, 0, 200, 300, 1)
                                    holder_open_Fl = True
                                End If
                            End If
                        End If
                    End If


                    If extensionCheckFLBool = True Then
                    Else
                        If pathWK.Contains(code0Str) Then
                            If code0StrArr(UBound(code0StrArr)) = pathWKArr(UBound(pathWKArr)) Then
                                If codeFL = True Or code0 = obj.hwnd Then
                                Else
                                    codeFL = True
                                    code0 = obj.HWND
                                    holHWNG = code0
                                    holH_name = code0StrArr(UBound(code0StrArr))
                                    holX = obj.Left
                                    holY = obj.Top
                                    holW = obj.Width
                                    holH = obj.Height
                                    MoveWindow(code0, 0, 350, 200, 300, 1)
                                    holder_open_Fl = True
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' An error on one window shows a message, and the loop then goes on to the
                    ' next window.
                    MessageBox.Show("開けませんでした。")

                Finally
                    ' Each item and the collection are released explicitly so the COM references
                    ' to the shell windows are not held by the form. Only COM objects can be
                    ' released; anything else (the shell stand-in off Windows) is left to the GC.
                    If Not obj Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
                        obj = Nothing
                    End If
                End Try
            Next
        Finally
            If Not objIE Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objIE) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objIE)
                objIE = Nothing
            End If
        End Try

    End Sub

    '■クリップボードのチェック
    Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click

        '一番最初に、クリップボードにデータがあるかどうか調べる
        Dim iData As System.Windows.Forms.IDataObject = Clipboard.GetDataObject()
        Dim iSet As Integer = 0
        ' The clipboard is read only when it offers text. Otherwise the method adds nothing.
        If Not (iData Is Nothing) AndAlso
                    iData.GetDataPresent(DataFormats.Text) Then
            iSet = 1
        End If

        If iSet = 1 Then


            Dim clpData As String = Clipboard.GetText

            ' Splitting is done in stages: lines on CR, then "。", then ".", then "？". In each
            ' split, every piece except the last gets its mark back and has LF removed and spaces
            ' trimmed. The last piece is passed on unchanged to the next stage.
            Dim clpAr() As String = clpData.Split(vbCr)
            For i = 0 To UBound(clpAr)

                Dim clpAr2() As String = clpAr(i).Split("。")
                For y = 0 To UBound(clpAr2) - 1
                    If clpAr2(y) <> "" Then
                        clpAr2(y) = clpAr2(y) & "。"
                        clpAr2(y) = clpAr2(y).Replace(vbLf, "")
                        clpAr2(y) = clpAr2(y).Trim()
                    End If
                Next

                ' Worked example: "今日は晴れ。明日は雨？" splits into "今日は晴れ。" and "明日は雨？". The "？" split of
                ' the second piece leaves an empty tail, which is skipped, so two items are added.
                For y = 0 To UBound(clpAr2)
                    Dim clpAr3() As String = clpAr2(y).Split(".")
                    For x = 0 To UBound(clpAr3) - 1
                        If clpAr3(x) <> "" Then
                            clpAr3(x) = clpAr3(x) & "."
                            clpAr3(x) = clpAr3(x).Replace(vbLf, "")
                            clpAr3(x) = clpAr3(x).Trim()
                        End If
                    Next

                    For x = 0 To UBound(clpAr3)
                        Dim clpAr4() As String = clpAr3(x).Split("？")
                        For y2 = 0 To UBound(clpAr4) - 1
                            If clpAr4(y2) <> "" Then
                                clpAr4(y2) = clpAr4(y2) & "？"
                                clpAr4(y2) = clpAr4(y2).Replace(vbLf, "")
                                clpAr4(y2) = clpAr4(y2).Trim()
                            End If
                        Next

                        For y2 = 0 To UBound(clpAr4)
                            ' Only non-empty pieces become list items, so doubled marks and
                            ' trailing marks add no blank rows.
                            If clpAr4(y2) <> "" Then
                                ListView2.Items.Add(clpAr4(y2))
                            End If
                        Next
                    Next

                Next
            Next
        End If

    End Sub

    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        Dim finalDr As Long =
        MessageBox.Show("チェックしてある文章以外をすべて削除します。よろしいでしょうか？" + vbCrLf + vbCrLf + "取り止め場合は「いいえ]ボタンを押す。", "",
                             MessageBoxButtons.YesNo)

        ' Anything but Yes leaves the list untouched.
        If finalDr = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Items are removed from the end backwards, so each removal does not shift the indexes
        ' still to be visited.
        For i = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items().Item(i).Checked = False Then
                ListView2.Items.RemoveAt(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads the list that s_copyshunou saves. The file is read as Shift_JIS, and a "##" prefix
    ''' marks an item that was saved as checked.
    ''' </summary>
    Private Sub s_copyData()
        Dim FileW As String = myHolderPath + "\data\tmp\copydata.txt"
        Dim sr As System.IO.StreamReader = Nothing
        Dim x As Integer
        Dim arrOut() As String

        x = 0
        sr = New System.IO.StreamReader(FileW, System.Text.Encoding.GetEncoding("shift_jis"))
        Do While sr.EndOfStream = False

            Dim out As String = sr.ReadLine

            ' ReadLine already strips the line ending, so arrOut(0) is normally the whole line.
            arrOut = out.Split(vbCr)


            ' Empty lines are skipped and do not advance x. This keeps x equal to the index of the
            ' item just added, which Items(x) relies on.
            If arrOut(0) = "" Then
            Else
                ' Lines shorter than two characters are compared whole. An item whose own text
                ' begins with "##" would come back checked, with those two characters removed.
                Dim wkFirst As String = If(arrOut(0).Length >= 2, arrOut(0).Substring(0, 2), arrOut(0))

                If wkFirst = "##" Then
                    arrOut(0) = arrOut(0).Substring(2)
                    ListView2.Items.Add(arrOut(0))
                    ListView2.Items(x).Checked = True
                Else
                    ListView2.Items.Add(arrOut(0))
                End If

                x = x + 1
            End If
        Loop

        If sr IsNot Nothing Then
            sr.Close()
            sr.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Writes every ListView2 item, one per CRLF line in Shift_JIS, and overwrites any earlier
    ''' file. Checked items get a "##" prefix that s_copyData reads back as the checked state.
    ''' </summary>
    Private Sub s_copyshunou()
        Try

            Dim writingFile As System.IO.StreamWriter = Nothing
            Dim i As Int16
            Dim dt As String = ""
            writingFile = New System.IO.StreamWriter(myHolderPath & "\data\tmp\copydata.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))

            For i = 0 To ListView2.Items.Count - 1
                If ListView2.Items(i).Checked = True Then
                    dt += "##" & ListView2.Items(i).Text & vbCrLf
                Else
                    dt += ListView2.Items(i).Text & vbCrLf
                End If
            Next

            writingFile.Write(dt)
            If writingFile IsNot Nothing Then
                writingFile.Close()
                writingFile.Dispose()
            End If

        Catch ex As Exception
            'エラーの時は、例外エラーを出力
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each selected sentence is appended to TextBox1. When a selection is cleared the event also
    ''' fires, but with no selected item it appends nothing.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView2.SelectedIndexChanged
        Dim sentence As String = ""

        If ListView2.SelectedItems.Count > 0 Then
            sentence = ListView2.SelectedItems(0).Text

        End If

        TextBox1.Text = TextBox1.Text + sentence

        ' Line feeds are removed from the whole box, not only from the new sentence, and the
        ' clipboard is then emptied.
        TextBox1.Text = TextBox1.Text.Replace(vbLf, "")
        Clipboard.Clear()


    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        ' The Explorer parent-folder option is saved in My.Settings as soon as it changes.
        My.Settings.douga_out = CheckBox3.Checked

    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        ' The windows are closed only if Button32 recorded them. Clearing the flag then allows the
        ' folders to be opened again.
        If holder_open_Fl = True Then
            Call Hol_close()
            holder_open_Fl = False
        End If
    End Sub


    ''' <summary>
    ''' Paints each tab of an owner-drawn tab control: white text on blue for the selected tab and
    ''' gray on white for the others, centred in the tab's bounds.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem

        Dim myTab As TabControl = DirectCast(sender, TabControl)
        Dim myBack As Brush
        Dim myFore As Brush
        Dim myPage As TabPage = myTab.TabPages(e.Index)
        Dim myText As String = myPage.Text

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            myFore = Brushes.White                      ' フォアカラー
            myBack = Brushes.Blue                       ' バックカラー
        Else
            myFore = Brushes.Gray
            myBack = Brushes.White
        End If

        Dim myStringFormat = New StringFormat
        myStringFormat.Alignment = StringAlignment.Center       ' 文字 中央
        myStringFormat.LineAlignment = StringAlignment.Center   ' 行   中央

        e.Graphics.FillRectangle(myBack, e.Bounds)                      ' タブの背景色
        e.Graphics.DrawString(myText, e.Font, myFore, e.Bounds, myStringFormat)
    End Sub
    ''' <summary>
    ''' Same painting rule as TabControl1, applied to TabControl2.
    ''' </summary>
    Private Sub TabControl2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl2.DrawItem

        Dim myTab As TabControl = DirectCast(sender, TabControl)
        Dim myBack As Brush
        Dim myFore As Brush
        Dim myPage As TabPage = myTab.TabPages(e.Index)
        Dim myText As String = myPage.Text

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            myFore = Brushes.White                      ' フォアカラー
            myBack = Brushes.Blue                       ' バックカラー
        Else
            myFore = Brushes.Gray
            myBack = Brushes.White
        End If

        Dim myStringFormat = New StringFormat
        myStringFormat.Alignment = StringAlignment.Center       ' 文字 中央
        myStringFormat.LineAlignment = StringAlignment.Center   ' 行   中央

        e.Graphics.FillRectangle(myBack, e.Bounds)                      ' タブの背景色
        e.Graphics.DrawString(myText, e.Font, myFore, e.Bounds, myStringFormat)
    End Sub

    Private Sub Button23_Click_2(sender As Object, e As EventArgs) Handles Button23.Click
        ' TextBox.Copy puts only the selected text of TextBox1 on the clipboard before Form7 is
        ' shown.
        TextBox1.Copy()
        Form7.Show()
    End Sub

    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        Dim finalDr As Long
        ' The output goes to the desktop as "Onsei_" plus TextBox11. For example, "demo" gives
        ' Onsei_demo.mp4, and an empty box gives Onsei_.mp4.
        Dim pathStr As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) + "\Onsei_" + TextBox11.Text
        Dim pathName As String = pathStr + ".mp4"

        ' Characters that Windows does not allow in file names are rejected before any check or
        ' prompt.
        If TextBox11.Text.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then
            MessageBox.Show("ファイル名に使用できない文字が含まれています")
            Exit Sub
        End If

        ' An existing output is never replaced. The user must move or delete it first, even though
        ' ffmpeg is given -y.
        If System.IO.File.Exists(pathName) Then
            'ファイルが存在する場合
            MessageBox.Show("同一動画が出力されています。移動または削除してから実施ください", "注意",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            '確認
            finalDr =
            MessageBox.Show("録音音声を動画へ結合し、合成動画をディスクトップへ出力しますが、よろしいでしょうか？", "",
                             MessageBoxButtons.YesNo)

            If finalDr = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Try
                Button34.Enabled = False
                Dim ffmpegpath As String = myHolderPath + "\data\ffmpeg\ffmpeg.exe"
                'input file
                Dim in1 As String = TextBox8.Text

                If Not System.IO.File.Exists(in1) Then
                    MessageBox.Show("動画データがありません")
                    Button34.Enabled = True
                    Exit Sub
                End If

                ' The recording is always taken from the main recordings folder, as
                ' <name>\<name>.wav, whatever tab is selected.
                Dim in2Dir As String = myHolderPath + "\録音\" + TextBox9.Text
                Dim in2 As String = in2Dir + "\" + TextBox9.Text + ".wav"

                If Not System.IO.File.Exists(in2) Then
                    MessageBox.Show("録音データがありません")
                    Button34.Enabled = True
                    Exit Sub
                End If

                Label33.Visible = True
                Dim arguments As String = ""

                ' With CheckBox5 checked, the video stream is copied unchanged and only the
                ' recording, encoded as AAC, is used as audio, so the video's own sound is
                ' dropped. Otherwise the video's audio at volume 1.0 is mixed with the recording
                ' at 2.0. A video with no audio stream then makes ffmpeg fail.
                If CheckBox5.Checked = True Then
                    arguments = String.Format(
                         "-i ""{0}"" -i ""{1}"" -c:v copy -c:a aac -map 0:v:0 -map 1:a:0 -y ""{2}""", in1, in2, pathName)
                Else
                    arguments = String.Format(
                    "-i ""{0}"" -i ""{1}"" -filter_complex  ""[0:a]volume=1.0[0a];[1:a]volume=2.0[1a];[0a][1a]amix"" -y ""{2}""", in1, in2, pathName)
                End If

                Dim p = New Process()
                p.StartInfo.FileName = ffmpegpath
                p.StartInfo.Arguments = arguments
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.Start()
                ' The UI thread waits here until ffmpeg exits. A failed run goes to the merge
                ' error below.
                p.WaitForExit()
                ' A non-zero exit code is turned into an exception, so every ffmpeg failure
                ' reaches the single error message. That message tells the user to switch to the
                ' video editor.
                If p.ExitCode <> 0 Then Throw New ApplicationException("ffmpeg: " & p.ExitCode)
                Label33.Visible = False
                MessageBox.Show("結合した動画をディスクトップへ出力しましたので確認ください。")
                Button34.Enabled = True
            Catch ex As Exception
                MessageBox.Show("＜結合エラー発生＞　本機能は利用できませんので、「ビデオエデタ利用「OFF」ボタンを押して、ビデオエデタで実施ください。（操作方法は取り扱い説明書参照）")
                Button34.Enabled = True
                Label33.Visible = False
            End Try
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged

        ' CheckBox6 switches between the built-in merge button and the video editor group: exactly
        ' one of Button34 and GroupBox1 is visible.
        If CheckBox6.Checked = True Then
            Button34.Visible = False
            GroupBox1.Visible = True
            CheckBox6.BackColor = Color.HotPink
            CheckBox6.Text = "ビデオエデタ利用「ON」"
        Else
            Button34.Visible = True
            GroupBox1.Visible = False
            CheckBox6.BackColor = Color.DodgerBlue
            CheckBox6.Text = "ビデオエデタ利用「OFF」"
        End If
    End Sub

End Class
