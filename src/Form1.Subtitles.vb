' Drives the subtitle part of the form: it builds subtitle lines from the shared sinDatas table,
' lets the user rewrite or blank single lines, and writes the lines out as an SRT file.
' s_jimakuNewin fills jiData and ListView4 and sets jiFl, which the load and export buttons check.
' Edits go both to jiData and to column 10 of sinDatas, so a later load without Reset keeps them,
' while Reset reloads with newFL True and wipes them. The row being edited is tracked in
' JimakuGyoselected as a ListView4 index held in a string.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents Label46 As System.Windows.Forms.Label

    ''' <summary>
    ''' Subtitle lines, 1-based in the second dimension with column 0 unused; rows are 0 line
    ''' number, 1 source column in sinDatas, 2 start second, 3 end second, 4 text, 5 seconds added
    ''' to the end.
    ''' </summary>
    Public jiData(,) As String
    ''' <summary>
    ''' True once s_jimakuNewin has filled ListView4; checked before loading again and before
    ''' export, and cleared by Button36.
    ''' </summary>
    Private jiFl As Boolean
    ''' <summary>
    ''' Set after a line edit or a change of the extension value, and cleared by Button36.
    ''' </summary>
    Private jihen As Boolean

#Region " ListView3（選択） "
    ''' <summary>
    ''' Copies the selected item's text and its second column into Label31 and Label2, repaints the
    ''' list so that only the row at ichi is checked and highlighted, and, when a name was picked,
    ''' stores it in My.Settings before calling s_oto_Cange.
    ''' </summary>
    Private Sub ListView3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.SelectedIndexChanged

        Dim ichi As Integer = 0
        Label31.Text = "" '選択oto
        Label2.Text = "" '選択oto長さ
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            Label31.Text = ListView3.SelectedItems(i).Text
            Label2.Text = ListView3.SelectedItems(i).SubItems(1).Text
            ichi = ListView3.SelectedIndices(0)
        Next

        'ListView 色指定
        For n As Integer = 0 To ListView3.Items.Count - 1
            If ichi = n Then
                ListView3.Items(n).Checked = True  '指定値の行
                ListView3.Items(n).BackColor = Color.RoyalBlue
                ListView3.Items(n).ForeColor = Color.White
            Else
                ListView3.Items(n).Checked = False  '指定値以外の行
                ListView3.Items(n).BackColor = Color.White
                ListView3.Items(n).ForeColor = Color.Black
            End If
        Next n

        If Label31.Text = "" Then
            Exit Sub
        End If


        My.Settings.oto = Label31.Text

        s_oto_Cange() '選択音切り替え

        ' The length is stored only after s_oto_Cange has run.
        My.Settings.otonagasa = Label2.Text '選択oto記録

    End Sub

#End Region


#Region " 字幕実行 New読み込み "

    ''' <summary>
    ''' Loads the subtitle lines, keeping any earlier edits, since newFL is False.
    ''' </summary>
    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click

        If TextBox11.Text = "" Then
            MessageBox.Show("" & "動画データを呼び込みしてから実施ください。")
            Exit Sub
        End If

        '字幕データNew読み込み


        If jiFl = True Then
            MessageBox.Show("字幕データは呼び込み済みです。")
            Exit Sub
        End If

        s_jimakuNewin(False) 'new読み込み

    End Sub


#Region " 字幕データreset "
    ''' <summary>
    ''' Reloads the lines after confirmation, discarding every edit stored in column 10 of sinDatas.
    ''' </summary>
    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click

        If TextBox11.Text = "" Then
            MessageBox.Show("" & "動画データを呼び込みしてから実施ください。")
            Exit Sub
        End If


        '字幕データreset

        Dim answer As Long = MessageBox.Show("字幕データの初期化します。変更した字幕も初期値に戻されますがよろしいでしょうか", "", _
        MessageBoxButtons.YesNo)

        If answer = vbNo Then
            Exit Sub
        End If

        '初期化
        ListView4.Items.Clear()

        ' ListView4 is cleared just before this call because the loader appends rows.
        s_jimakuNewin(True) 'new読み込み

        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"

        MessageBox.Show("字幕データを初期化しました。")
    End Sub

    ''' <summary>
    ''' Rebuilds jiData from sinDatas, applies the end-time extension chosen in ComboBox2, then
    ''' lists the result in ListView4.
    ''' </summary>
    Private Sub s_jimakuNewin(ByVal newFL As Boolean)

        '字幕データNew読み込み

        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"

        Dim jikazu As Integer = 0
        Dim jima As Short
        For i As Integer = 0 To UBound(sinDatas, 2)

            ' Only sinDatas columns whose row 2 holds "0" or "外" become subtitle lines.
            If sinDatas(2, i) = "0" Or sinDatas(2, i) = "外" Then

                jikazu += 1

                ' Preserve can only grow the last dimension, which is why lines run along the
                ' second index.
                ReDim Preserve jiData(5, jikazu)

                jiData(0, jikazu) = jikazu

                ' The sinDatas column this line came from.
                jiData(1, jikazu) = i

                jiData(2, jikazu) = Math.Floor(CType(sinDatas(0, i), Single))

                ' The end is the floored start plus the floored length: start 12.7 and length 3.6
                ' give 12 + 3 = 15.
                jiData(3, jikazu) = CInt(Math.Floor(CType(sinDatas(0, i), Single)) + Math.Floor(CType(sinDatas(1, i), Single)))

                ' A reset takes the original text from row 3 and clears the stored edit in row 10.
                If newFL = True Then
                    jiData(4, jikazu) = sinDatas(3, i)
                    sinDatas(10, i) = "" '初期化
                Else

                    ' Row 10 holds the user's edit: empty means none, "Non" means the line was
                    ' deleted and shows no text.
                    If sinDatas(10, i) = "" Then

                        jiData(4, jikazu) = sinDatas(3, i)

                    ElseIf sinDatas(10, i) = "Non" Then

                        jiData(4, jikazu) = ""

                    Else

                        jiData(4, jikazu) = sinDatas(10, i)

                    End If

                End If

            End If

        Next i

        ' ComboBox2 only offers numbers, so the conversion to Short succeeds. A value of 0 turns
        ' extension off.
        jima = ComboBox2.Text

        ' A value of 0 leaves every end time as loaded.
        If jima = 0 Then

        Else

            ' Each line but the last is extended by the largest of jima, jima-1 … jima-4 that is
            ' above 0 and fits the gap before the next start. Example: jima 3, end 12, next start
            ' 14 gives a gap of 2, so the end becomes 14 and 2 is stored. A gap of 0 gives no
            ' extension.
            For i As Integer = 1 To UBound(jiData, 2) - 1

                Dim sa As Integer = CInt(jiData(2, i + 1)) - CInt(jiData(3, i))

                If sa >= jima Then

                    jiData(3, i) = CInt(jiData(3, i)) + jima

                    jiData(5, i) = jima

                    sinDatas(9, CInt(jiData(1, i))) = jima

                ElseIf (sa >= jima - 1) AndAlso (jima - 1 > 0) Then

                    jiData(3, i) = CInt(jiData(3, i)) + jima - 1

                    jiData(5, i) = jima - 1

                    sinDatas(9, CInt(jiData(1, i))) = jima - 1

                ElseIf (sa >= jima - 2) AndAlso (jima - 2 > 0) Then

                    jiData(3, i) = CInt(jiData(3, i)) + jima - 2

                    jiData(5, i) = jima - 2

                    sinDatas(9, CInt(jiData(1, i))) = jima - 2

                ElseIf (sa >= jima - 3) AndAlso (jima - 3 > 0) Then

                    jiData(3, i) = CInt(jiData(3, i)) + jima - 3

                    jiData(5, i) = jima - 3

                    sinDatas(9, CInt(jiData(1, i))) = jima - 3

                ElseIf (sa >= jima - 4) AndAlso (jima - 4 > 0) Then

                    jiData(3, i) = CInt(jiData(3, i)) + jima - 4

                    jiData(5, i) = jima - 4

                    sinDatas(9, CInt(jiData(1, i))) = jima - 4

                End If

            Next i

            ' The last line has no successor, so its gap is measured to douga_Nagasa instead, with
            ' the same stepping down.
            If (douga_Nagasa - CInt(jiData(3, UBound(jiData, 2)))) >= jima Then

                jiData(3, UBound(jiData, 2)) = CInt(jiData(3, UBound(jiData, 2))) + jima

                jiData(5, UBound(jiData, 2)) = jima

                sinDatas(9, CInt(jiData(1, UBound(jiData, 2)))) = jima

            ElseIf ((douga_Nagasa - CInt(jiData(3, UBound(jiData, 2)))) >= jima - 1) AndAlso (jima - 1 > 0) Then

                jiData(3, UBound(jiData, 2)) = CInt(jiData(3, UBound(jiData, 2))) + jima - 1

                jiData(5, UBound(jiData, 2)) = jima - 1

                sinDatas(9, CInt(jiData(1, UBound(jiData, 2)))) = jima - 1

            ElseIf ((douga_Nagasa - CInt(jiData(3, UBound(jiData, 2)))) >= jima - 2) AndAlso (jima - 2 > 0) Then

                jiData(3, UBound(jiData, 2)) = CInt(jiData(3, UBound(jiData, 2))) + jima - 2

                jiData(5, UBound(jiData, 2)) = jima - 2

                sinDatas(9, CInt(jiData(1, UBound(jiData, 2)))) = jima - 2

            ElseIf ((douga_Nagasa - CInt(jiData(3, UBound(jiData, 2)))) >= jima - 3) AndAlso (jima - 3 > 0) Then

                jiData(3, UBound(jiData, 2)) = CInt(jiData(3, UBound(jiData, 2))) + jima - 3

                jiData(5, UBound(jiData, 2)) = jima - 3

                sinDatas(9, CInt(jiData(1, UBound(jiData, 2)))) = jima - 3

            ElseIf ((douga_Nagasa - CInt(jiData(3, UBound(jiData, 2)))) >= jima - 4) AndAlso (jima - 4 > 0) Then

                jiData(3, UBound(jiData, 2)) = CInt(jiData(3, UBound(jiData, 2))) + jima - 4

                jiData(5, UBound(jiData, 2)) = jima - 4

                sinDatas(9, CInt(jiData(1, UBound(jiData, 2)))) = jima - 4

            End If

        End If

        ' ListView row i-1 shows jiData line i, an offset Button35 relies on.
        For i As Integer = 1 To UBound(jiData, 2)

            ListView4.Items.Add(jiData(0, i))

            ListView4.Items(i - 1).SubItems.Add(jiData(1, i))
            ListView4.Items(i - 1).SubItems.Add(jiData(2, i))
            ListView4.Items(i - 1).SubItems.Add(jiData(3, i))
            ListView4.Items(i - 1).SubItems.Add(jiData(4, i))

        Next i

        jiFl = True

    End Sub


    ''' <summary>
    ''' Exports only after a load has filled jiData.
    ''' </summary>
    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click

        '＊＊＊新字幕 再書き出し＊＊＊

        If jiFl = False Then

            MessageBox.Show("データ呼び込みしてありません。確認ください。")
            Exit Sub

        End If

        'ListView4
        s_jimake()

    End Sub

    ''' <summary>
    ''' Builds SRT text from jiData and writes it either to the desktop or, when RadioButton9 is
    ''' checked, to the 字幕data folder under myHolderPath.
    ''' </summary>
    Private Sub s_jimake()

        Dim strJimarc As String = ""
        Dim ans As Long
        Dim rcPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\字幕_" & TextBox11.Text & ".srt"
        Dim StrOutput As String = "Disktop出力"


        If RadioButton9.Checked = True Then
            rcPath = myHolderPath & "\字幕data\" & TextBox11.Text & ".srt"
            StrOutput = "字幕dataフォルダー"
        End If

        ans = MessageBox.Show("字幕データを出力しますがよろしいでしょうか？。　出力先：" & StrOutput, "", MessageBoxButtons.YesNo)

        If ans = vbNo Then
            Exit Sub
        End If

        Dim strrc As String = ""

        Dim sTime As String = ""
        Dim eTime As String = ""
        Dim timeSeconds As String = ""
        Dim minutes As String = ""
        Dim hour As String = ""

        Dim timeSecondsF As String = ""
        Dim minutesF As String = ""
        Dim hourF As String = ""

        Dim koe As String = ""

        ' Whole seconds are split into hours, minutes and seconds: 3725 gives 3725 \ 3600 = 1, 125
        ' \ 60 = 2 and 125 Mod 60 = 5, so "01:02:05,000".
        For i As Integer = 1 To UBound(jiData, 2)

            hour = Format(CInt(jiData(2, i)) \ 3600, "00") '時
            minutes = Format((CInt(jiData(2, i)) Mod 3600) \ 60, "00") '分
            timeSeconds = Format((CInt(jiData(2, i)) Mod 3600) Mod 60, "00") '秒
            sTime = hour & ":" & minutes & ":" & timeSeconds & ",000"

            hourF = Format(CInt(jiData(3, i)) \ 3600, "00") '時
            minutesF = Format((CInt(jiData(3, i)) Mod 3600) \ 60, "00") '分
            timeSecondsF = Format((CInt(jiData(3, i)) Mod 3600) Mod 60, "00") '秒

            eTime = hourF & ":" & minutesF & ":" & timeSecondsF & ",000"

            koe = jiData(4, i)

            ' Each block is the number, the time range, the text and a blank line; deleted lines
            ' are still written, with empty text.
            strrc &= jiData(0, i) & vbCrLf & sTime & " --> " & eTime & vbCrLf & koe & vbCrLf & vbCrLf
        Next i

        '＊＊＊ファイル書込＊＊＊

        Try

            ' Passing False overwrites an existing file; any write error is only shown in a
            ' message box.
            My.Computer.FileSystem.WriteAllText(rcPath, strrc, False, System.Text.Encoding.GetEncoding("utf-8"))

            MessageBox.Show("字幕srtファイルを出力しました。" & vbCrLf & "ファイル名: " & TextBox11.Text & ".srt" & vbCrLf & "出力先: " & StrOutput)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    '字幕データリセット
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        ' Clears only the flags and the view; jiData and the edits in sinDatas column 10 stay, so
        ' a later load without Reset brings the edits back.
        jiFl = False
        jihen = False
        ListView4.Items.Clear()
        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"
    End Sub

    ''' <summary>
    ''' Ignored during start-up and before a load; otherwise it saves the new extension value, which
    ''' takes effect only on the next load.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        '一括変更

        If startFlug = False Then
            Exit Sub
        End If

        If jiFl = False Then
            Exit Sub
        End If

        My.Settings.jima = ComboBox2.Text

        MessageBox.Show("変更値を全ての字幕に適応するには、[Reset]して再呼び込みする必要があります。")

        jihen = True

    End Sub


    ''' <summary>
    ''' Marks the clicked row, restoring the previous one's colour first, and puts its text into
    ''' TextBox3 and its sinDatas column into Label46.
    ''' </summary>
    Private Sub ListView4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView4.SelectedIndexChanged
        '字幕選択

        Try

            If JimakuGyoselected <> "" Then
                ListView4.Items(CInt(Val(JimakuGyoselected))).BackColor = Color.Ivory
            End If

            ' Deselecting keeps JimakuGyoselected, so the last row stays the editing target.
            If ListView4.SelectedItems.Count = 0 Then '選択なし
                Exit Sub

            End If

            JimakuGyoselected = ListView4.SelectedIndices(0).ToString

            If JimakuGyoselected = "" Then
                Exit Sub
            End If

            ListView4.Items(CInt(Val(JimakuGyoselected))).BackColor = Color.HotPink '選択行色

            TextBox3.Text = ListView4.Items(CInt(Val(JimakuGyoselected))).SubItems(4).Text
            Label46.Text = ListView4.Items(CInt(Val(JimakuGyoselected))).SubItems(1).Text

        Catch ex As Exception
            MessageBox.Show("選択エラー")
        End Try

    End Sub

    '選択字幕修正
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click

        ' Applies TextBox3 to the selected line, or in delete mode (RadioButton7) marks it "Non"
        ' after confirmation.
        If JimakuGyoselected = "" Then
            Exit Sub
        End If

        If RadioButton7.Checked = True Then

            Dim answer As Long = MessageBox.Show("選択行の字幕を削除しますがよろしいでしょうか", "注意", _
MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If answer = vbNo Then

                ListView4.Items(CInt(Val(JimakuGyoselected))).BackColor = Color.Ivory
                TextBox3.Text = ""
                JimakuGyoselected = ""
                Exit Sub

            End If

            TextBox3.Text = "Non"

        End If

        ' Label46 holds the sinDatas column, so the edit is stored where a later load without
        ' reset reads it.
        sinDatas(10, CInt(Label46.Text)) = TextBox3.Text

        If TextBox3.Text = "Non" Then
            ListView4.Items(CInt(Val(JimakuGyoselected))).SubItems(4).Text = ""
            ' The list index is 0-based while jiData starts at 1, hence the +1.
            jiData(4, CDbl(JimakuGyoselected) + 1) = ""
        Else
            ListView4.Items(CInt(Val(JimakuGyoselected))).SubItems(4).Text = TextBox3.Text
            jiData(4, CDbl(JimakuGyoselected) + 1) = TextBox3.Text
        End If

        ListView4.Items(CInt(Val(JimakuGyoselected))).BackColor = Color.Ivory
        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"

        If RadioButton7.Checked = True Then
            MessageBox.Show("削除しました。")
        Else
            MessageBox.Show("修正しました。")
        End If

        jihen = True

    End Sub

    ''' <summary>
    ''' Cancels the current selection without storing anything.
    ''' </summary>
    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click

        If JimakuGyoselected = "" Then
            Exit Sub
        End If

        ListView4.Items(CInt(Val(JimakuGyoselected))).BackColor = Color.Ivory
        JimakuGyoselected = ""
        TextBox3.Text = ""
        Label46.Text = "0"

    End Sub


#End Region


#End Region


End Class
