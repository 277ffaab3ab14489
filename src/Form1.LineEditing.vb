' Records audio through MCI wave commands and manages the editing of rows in the line list. Rows
' live as columns of sinDatas and are shown in ListView1. The selected row is kept in Gyoselected
' as a 1-based number string, and the visible Label17 marks edit mode, which blocks reselection
' and deletion. Button14 loads a row into the controls for its type, s_reset leaves edit mode, and
' Button7 removes a row by shifting later columns down before rebuilding the list with
' s_filetolist. Recording must run s_Start before s_Stop, because both address the same MCI alias
' "file".
Imports AxWMPLib
Imports Microsoft.VisualBasic.FileIO
Imports System.Speech.Synthesis


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub s_Start()
        Dim Bytepersec As Long
        Dim Alignment As Long

        ' The byte rate and block alignment follow from the sample format; for example, 16 bits, 2
        ' channels and 44100 Hz give 16*2*44100/8 = 176400 bytes per second and 16*2/8 = 4 bytes
        ' per block.
        Bytepersec = BitperSample * Channels * SampleRate / 8
        Alignment = BitperSample * Channels / 8

        'Waveファイル作成
        Dim WavType As String

        ' Builds a single MCI "set" command that fixes the time format and every PCM format field
        ' before recording starts.
        WavType = "set file time format milliseconds channels " & Channels & " "
        WavType = WavType & "samplespersec " & SampleRate & " "
        WavType = WavType & "bytespersec " & Bytepersec & " "
        WavType = WavType & "alignment " & Alignment & " "
        WavType = WavType & "bitspersample " & BitperSample

        '無圧縮オープン
        Dim OpenStr As String
        Dim RtStr As String

        ' Opens a new, unnamed waveaudio device under the alias "file", which the set, record,
        ' stop, save and close commands all refer to.
        OpenStr = "open new type waveaudio alias file"
        RtStr = ""
        mciSendString(OpenStr, RtStr, 0, Nothing)

        'フォーマット指定
        RtStr = ""
        ' The format is applied after open and before record, since the device must exist first
        ' and the format has to be fixed before any samples are captured.
        mciSendString(WavType, RtStr, 0, Nothing)

        '録音開始
        OpenStr = "record file"
        RtStr = ""
        mciSendString(OpenStr, RtStr, 0, Nothing)

    End Sub


    Sub s_Stop()
        ' The target path comes from onse_Rec_save and is also kept in _PathWaveFile.
        _PathWaveFile = onse_Rec_save
        Dim StopStr As String
        Dim RtStr As String

        '録音停止
        StopStr = "stop file"
        RtStr = ""
        mciSendString(StopStr, RtStr, 0, Nothing)

        '保存
        StopStr = "save file " & ControlChars.Quote & _PathWaveFile & ControlChars.Quote
        RtStr = ""
        mciSendString(StopStr, RtStr, 0, Nothing)

        'クローズ
        StopStr = "close file"
        RtStr = ""
        mciSendString(StopStr, RtStr, 0, Nothing)

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        s_Stop()
    End Sub

    ''' <summary>
    ''' Both radio buttons route to wago, because switching the pair raises CheckedChanged on each
    ''' of them.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        wago()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        wago()

    End Sub

    ''' <summary>
    ''' Applies the display for the selected mode. RadioButton2 writes "外" into TextBox7, colors
    ''' yellow and shows GroupBox12, while the other mode writes "0", colors lime and shows
    ''' GroupBox14. It then puts the caret at the end of TextBox1 for continued typing.
    ''' </summary>
    Sub wago()

        If RadioButton2.Checked = True Then

            TextBox7.Text = "外"
            TextBox1.BackColor = System.Drawing.Color.Yellow

            GroupBox14.Visible = False
            GroupBox12.Visible = True

            RadioButton1.BackColor = System.Drawing.Color.Lavender
            RadioButton2.BackColor = System.Drawing.Color.Yellow
        Else
            TextBox7.Text = "0"
            TextBox1.BackColor = System.Drawing.Color.Lime

            GroupBox14.Visible = True
            GroupBox12.Visible = False
            RadioButton1.BackColor = System.Drawing.Color.Lime
            RadioButton2.BackColor = System.Drawing.Color.Lavender

        End If


        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub Button23_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TextBox5.Text = "0"
        TextBox5.Focus()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Until startFlug is set, changes such as those made while filling the combo are not
        ' written to My.Settings.ido.
        If startFlug = False Then
            Exit Sub
        End If
        My.Settings.ido = ComboBox1.Text

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        Try
            ' While GyoFlug is set or an edit is open (Label17 visible), selection changes are
            ' ignored, so the row being edited stays fixed.
            If GyoFlug = True Then Exit Sub

            If Label17.Visible = True Then Exit Sub

            If Gyoselected <> "" Then
                ' Gyoselected is 1-based, so subtracting 1 gives the ListView index of the
                ' previously highlighted row, which is reset to Ivory.
                ListView1.Items(CInt(Val(Gyoselected) - 1)).BackColor = System.Drawing.Color.Ivory
            End If

            ' When the selection is cleared, the handler leaves here and Gyoselected keeps its old
            ' value.
            If ListView1.SelectedItems.Count = 0 Then Exit Sub

            Gyoselected = ListView1.SelectedIndices(0).ToString


            If Gyoselected = "" Then
                Exit Sub
            End If

            ' Highlights the 0-based index and then stores it as 1-based; clicking the third row
            ' gives index 2 and Gyoselected "3".
            ListView1.Items(CInt(Val(Gyoselected))).BackColor = System.Drawing.Color.HotPink
            Gyoselected = CStr(Val(Gyoselected) + 1)

            PictureBox1.Refresh()

        Catch ex As Exception
            MessageBox.Show("選択エラー")
        End Try

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        ' If video playback is running, it is stopped and s_sosa_start is called before the
        ' selected row is loaded.
        If douga_start_FL = True Then
            douga_start_FL = False
            AxWindowsMediaPlayer3.Ctlcontrols.stop()
            PictureBox2.Refresh()

            stopFL = False
            s_sosa_start()

        End If

        Try
            If Gyoselected = "" Then
                MessageBox.Show("編集する文章をクリックして選択してください")
                Exit Sub
            End If
            ' Field 2 of a sinDatas column holds the row type: "stop", "音", "bgm", or otherwise
            ' the value used for a text line.
            If sinDatas(2, Gyoselected) = "stop" Then
                MessageBox.Show("bgm Stopの編集はできません。削除処理をして新たに設定してください")
                Exit Sub
            End If
            If sinDatas(2, Gyoselected) = "音" Then
                TabControl2.SelectTab(1)
                RadioButton3.Checked = True
                TextBox12.Text = sinDatas(0, Gyoselected)
                TextBox2.Text = sinDatas(1, Gyoselected)
                Label31.Text = sinDatas(3, Gyoselected)
                Label2.Text = sinDatas(1, Gyoselected)
                ' Assigning field 5 to the track bar throws if the value is outside the bar's
                ' range, and the catch then reports "変更エラー".
                TrackBar2.Value = sinDatas(5, Gyoselected)
                Label36.Text = CStr(TrackBar2.Value)

                ' Only the ListView3 entry whose text equals field 3 is checked and shown in blue;
                ' every other entry is unchecked and reset.
                For i = 0 To ListView3.Items.Count - 1
                    If sinDatas(3, Gyoselected) = ListView3.Items.Item(i).Text Then
                        ListView3.Items(i).Checked = True
                        ListView3.Items.Item(i).BackColor = System.Drawing.Color.RoyalBlue
                        ListView3.Items.Item(i).ForeColor = System.Drawing.Color.White
                    Else
                        ListView3.Items(i).Checked = False
                        ListView3.Items.Item(i).BackColor = System.Drawing.Color.White
                        ListView3.Items.Item(i).ForeColor = System.Drawing.Color.Black
                    End If
                Next
                ' Entering edit mode shows the row number in Label17, disables Button14 and
                ' Button2, and leaves only Button1 usable for sound and bgm rows.
                Label17.Text = Gyoselected
                Label17.Visible = True
                Label19.Visible = True
                Button14.Enabled = False
                Button2.Enabled = False
                Button1.Enabled = True

                GroupBox4.BackColor = System.Drawing.Color.HotPink


            ElseIf sinDatas(2, Gyoselected) = "bgm" Then
                TabControl2.SelectTab(1)
                RadioButton4.Checked = True
                TextBox12.Text = sinDatas(0, Gyoselected)
                TextBox2.Text = sinDatas(1, Gyoselected)
                Label31.Text = sinDatas(3, Gyoselected)
                TrackBar1.Value = sinDatas(5, Gyoselected)
                Label37.Text = CStr(TrackBar1.Value)
                For i = 0 To ListView3.Items.Count - 1
                    If sinDatas(3, Gyoselected) = ListView3.Items.Item(i).Text Then
                        ListView3.Items(i).Checked = True
                        ListView3.Items.Item(i).BackColor = System.Drawing.Color.RoyalBlue
                        ListView3.Items.Item(i).ForeColor = System.Drawing.Color.White
                    Else
                        ListView3.Items(i).Checked = False
                        ListView3.Items.Item(i).BackColor = System.Drawing.Color.White
                        ListView3.Items.Item(i).ForeColor = System.Drawing.Color.Black
                    End If
                Next

                Label17.Text = Gyoselected
                Label17.Visible = True
                Label19.Visible = True
                Button14.Enabled = False
                Button2.Enabled = False
                Button1.Enabled = True
                GroupBox16.BackColor = System.Drawing.Color.HotPink

            Else
                TabControl2.SelectTab(0)
                TextBox5.Text = sinDatas(0, Gyoselected)
                TextBox1.Text = sinDatas(3, Gyoselected)
                TextBox6.Text = sinDatas(1, Gyoselected)
                TextBox7.Text = sinDatas(2, Gyoselected)

                If TextBox7.Text = "外" Then
                    ' Setting the radio raises CheckedChanged, which runs wago and rewrites
                    ' TextBox7 and the colors before the speaker fields are filled.
                    RadioButton2.Checked = True

                    ComboBox4.Text = sinDatas(4, Gyoselected)
                    ComboBox6.Text = sinDatas(5, Gyoselected)
                    mykoe_kubun_eng = sinDatas(6, Gyoselected)
                    Dim wasyaFound As Boolean = False
                    ' Selects the first ListView7 speaker whose second column matches field 7, and
                    ' warns if none matches.
                    For count_1 As Int16 = 0 To ListView7.Items.Count - 1
                        If ListView7.Items(count_1).SubItems(1).Text = sinDatas(7, Gyoselected) Then
                            ListView7.Items(count_1).Selected = True
                            wasyaFound = True
                            Exit For
                        End If
                    Next

                    If wasyaFound = False Then
                        MessageBox.Show("設定話者がありません")
                    End If
                Else
                    RadioButton1.Checked = True

                    ComboBox3.Text = sinDatas(4, Gyoselected)
                    ComboBox5.Text = sinDatas(5, Gyoselected)
                    mykoe_kubun = sinDatas(6, Gyoselected)

                    Dim wasyaFound As Boolean = False
                    ' Same speaker lookup as above, but against ListView6 for the other mode.
                    For count_1 As Int16 = 0 To ListView6.Items.Count - 1
                        If ListView6.Items(count_1).SubItems(1).Text = sinDatas(7, Gyoselected) Then
                            ListView6.Items(count_1).Selected = True
                            wasyaFound = True
                            Exit For
                        End If
                    Next

                    If wasyaFound = False Then
                        MessageBox.Show("設定話者がありません")
                    End If

                End If

                Label17.Text = Gyoselected
                Label17.Visible = True
                Label19.Visible = True
                Button14.Enabled = False
                ' Text rows enable Button2 and disable Button1, the reverse of the sound and bgm
                ' branches.
                Button2.Enabled = True
                Button1.Enabled = False

                ' Pink is set after wago has colored TextBox1. Setting Checked to the value it
                ' already has raises no CheckedChanged, so the reassignment below leaves this
                ' color unless the radio state actually changes.
                TextBox1.BackColor = System.Drawing.Color.HotPink

                If TextBox7.Text = "外" Then
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                End If

            End If


            Label51.ForeColor = System.Drawing.Color.Blue

        Catch ex As Exception
            MessageBox.Show("変更エラー")

        End Try
    End Sub


    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        s_reset()
    End Sub
    ''' <summary>
    ''' Clears the row selection and, if edit mode is open, restores the input controls and button
    ''' states. TextBox5 and TextBox12 take the current stop_pos.
    ''' </summary>
    Sub s_reset()



        If Gyoselected <> "" Then
            ListView1.Items(CInt(Gyoselected) - 1).BackColor = System.Drawing.Color.Ivory
        End If


        ' Clearing raises ListView1_SelectedIndexChanged while Gyoselected still holds the old
        ' row, which either exits at the edit-mode guard or un-highlights that row again.
        ListView1.SelectedItems.Clear()
        Gyoselected = ""
        PictureBox1.Refresh()

        If Label17.Visible = True Then

            Label17.Text = ""
            Label17.Visible = False
            Label19.Visible = False
            Button14.Enabled = True
            Button2.Enabled = True
            TextBox1.Text = ""
            TextBox6.Text = "0"
            TextBox7.Text = "0"
            TextBox1.Focus()
            TextBox5.Text = stop_pos
            TextBox12.Text = CStr(stop_pos)
            TextBox1.BackColor = System.Drawing.Color.Lime
            GroupBox4.BackColor = System.Drawing.Color.DimGray
            GroupBox16.BackColor = System.Drawing.Color.DimGray
            MessageBox.Show("編集機能をリセットしました")
        End If

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Deletion is refused during an edit, so the row shown in Label17 cannot be removed
        ' underneath it.
        If Label17.Visible = True Then
            Exit Sub
        End If
        If Gyoselected = "" Then
            MessageBox.Show("削除する行を選択してください")
            Exit Sub
        End If
        Dim Ret As DialogResult

        Ret = MessageBox.Show("削除してもよろしいですか？", "削除", MessageBoxButtons.YesNo)
        ' The highlight is removed whether or not the user confirms.
        If Gyoselected <> "" Then
            ListView1.Items(CInt(Gyoselected) - 1).BackColor = System.Drawing.Color.Ivory
        End If
        If Ret = Windows.Forms.DialogResult.No Then
            Gyoselected = ""
            PictureBox1.Refresh()
            Exit Sub
        End If

        ' Shifts fields 0 through 7 of each later column down by one. Deleting row 3 when UBound
        ' is 5 moves columns 4 and 5 to 3 and 4. Deleting the last column needs no shift.
        If CInt(Gyoselected) <> UBound(sinDatas, 2) Then
            For count_1 As Integer = Gyoselected To UBound(sinDatas, 2) - 1
                sinDatas(0, count_1) = sinDatas(0, count_1 + 1)
                sinDatas(1, count_1) = sinDatas(1, count_1 + 1)
                sinDatas(2, count_1) = sinDatas(2, count_1 + 1)
                sinDatas(3, count_1) = sinDatas(3, count_1 + 1)
                sinDatas(4, count_1) = sinDatas(4, count_1 + 1)
                sinDatas(5, count_1) = sinDatas(5, count_1 + 1)
                sinDatas(6, count_1) = sinDatas(6, count_1 + 1)
                sinDatas(7, count_1) = sinDatas(7, count_1 + 1)
            Next
        End If


        ' ReDim Preserve may change only the last dimension, so the first bound stays at 10 while
        ' the column count drops by one.
        ReDim Preserve sinDatas(10, UBound(sinDatas, 2) - 1)

        Gyoselected = ""
        ' Display counters and Label22 are cleared before s_filetolist rebuilds the list from the
        ' shortened array.
        hyoji_No = 0
        tmp_No = 0
        Label22.Text = ""
        s_filetolist()
        PictureBox1.Refresh()
    End Sub


    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub

    ''' <summary>
    ''' These WithEvents declarations let the Handles clauses above bind to the controls' events.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView7 As System.Windows.Forms.ListView
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label31 As System.Windows.Forms.Label

End Class
