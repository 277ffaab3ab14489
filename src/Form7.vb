''' <summary>
''' Lets the user register a phrase and the reading to be spoken for it in the shared two-row table
''' Form1.yomi_Onsei, where row 0 holds phrases and row 1 holds readings, and shows that table in
''' ListView1. On load, clipboard text fills both text boxes and the reading box is converted by
''' sending keystrokes. The two speak buttons pass text to s_Hatusei, using the voice named in
''' Form1.ListView6. Registering either overwrites an existing phrase in place or appends it,
''' re-sorts the list and rebuilds the table from the list's order. It then calls
''' Form6.yomi_Kakikomi, announces the result and closes.
''' </summary>
Public Class Form7

    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '   クリップボードにある漢字をテキストボックスにコピー
        If Clipboard.ContainsText Then
            TextBox1.Text = Clipboard.GetText     '読み上げ用漢字
            TextBox2.Text = Clipboard.GetText     '入力用漢字
            TextBox2.SelectAll()        '　全域指定
            System.Threading.Thread.Sleep(300)       '待ち
            ' F6 then Enter go to whichever control has focus, so they act on the fully selected
            ' TextBox2; the pauses space the keystrokes apart.
            SendKeys.Send("{F6}")       '　　全てカタカナへ
            System.Threading.Thread.Sleep(300)       '待ち
            SendKeys.Send("{ENTER}")    '　　ひらがなへ置換え
            ' Clearing stops the same text from being loaded again the next time the form opens.
            Clipboard.Clear()           '　クリップボードクリア

        Else
            ActiveControl = TextBox1
        End If

        'リストビューの初期化
        Dim c As Integer
        ListView1.Columns.Add("字数", 40, HorizontalAlignment.Left)
        ListView1.Columns.Add("語句", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("発声語", 120, HorizontalAlignment.Left)

        '   登録済みの内容をリストビュー表示
        For c = 0 To UBound(Form1.yomi_Onsei, 2)
            ' Lengths are zero-padded to two digits so that, for lengths under 100, text order
            ' matches numeric order (for example "05" sorts before "12").
            If Form1.yomi_Onsei(0, c).Length < 10 Then
                ListView1.Items.Add("0" & Form1.yomi_Onsei(0, c).Length)
            Else
                ListView1.Items.Add(Form1.yomi_Onsei(0, c).Length)
            End If
            ListView1.Items.Item(c).SubItems.Add(Form1.yomi_Onsei(0, c))
            ListView1.Items.Item(c).SubItems.Add(Form1.yomi_Onsei(1, c))
        Next

        '現在の数表示
        Label1.Text = UBound(Form1.yomi_Onsei, 2) + 1
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '　ひらがな読み上げ
        Form1.stopFL = False
        Dim K As String = TextBox2.Text
        ' The voice name comes from the first row, second column of Form1.ListView6, so that list
        ' must have at least one item.
        myKoe_name = Form1.ListView6.Items.Item(0).SubItems(1).Text
        s_Hatusei(K, 0)       'VBSynth

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '　漢字読み上げ
        Form1.stopFL = False
        myKoe_name = Form1.ListView6.Items.Item(0).SubItems(1).Text
        s_Hatusei(TextBox1.Text, 0)       'VBSynth

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        '読み上げ用ひらがなクリア
        TextBox2.Text = ""
        TextBox2.Focus()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        '　キャンセル
        Me.Close()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        '　登録
        If (TextBox1.Text = "") Or (TextBox2.Text = "") Then
            MessageBox.Show("語句欄と音声語欄の両方に入力してください ")
            Exit Sub
        End If

        '　既存テーブルの変更の時
        Dim c As Integer
        Dim res As DialogResult

        For c = 0 To UBound(Form1.yomi_Onsei, 2)
            ' Only the phrase (row 0) is compared, and the loop stops at the first exact match.
            If TextBox1.Text = Form1.yomi_Onsei(0, c) Then
                res = MessageBox.Show("同一語が登録済みです。変更して登録しますか？" + vbCrLf + "登録済みの語句と音声語：" + Form1.yomi_Onsei(0, c) + " / " + Form1.yomi_Onsei(1, c), "",
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If res = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    Form1.yomi_Onsei(0, c) = TextBox1.Text
                    Form1.yomi_Onsei(1, c) = TextBox2.Text        'VBSynth

                    ' The whole list is rebuilt so the edited row shows its new reading.
                    ListView1.Items.Clear()

                    For d = 0 To UBound(Form1.yomi_Onsei, 2)
                        If Form1.yomi_Onsei(0, d).Length < 10 Then
                            ListView1.Items.Add("0" & Form1.yomi_Onsei(0, d).Length)
                        Else
                            ListView1.Items.Add(Form1.yomi_Onsei(0, d).Length)
                        End If

                        ListView1.Items.Item(d).SubItems.Add(Form1.yomi_Onsei(0, d))
                        ListView1.Items.Item(d).SubItems.Add(Form1.yomi_Onsei(1, d))
                    Next
                    Exit For
                End If
            End If
        Next

        ' res is still its default when no duplicate was found, so only a new phrase reaches this
        ' branch.
        If res <> Windows.Forms.DialogResult.Yes Then
            ' The count taken before adding is the new item's index and, after adding, the table's
            ' new upper bound.
            c = ListView1.Items.Count

            If TextBox1.Text.Length < 10 Then
                ListView1.Items.Add("0" & TextBox1.Text.Length)
            Else
                ListView1.Items.Add(TextBox1.Text.Length)
            End If

            ListView1.Items.Item(c).SubItems.Add(TextBox1.Text)
            ListView1.Items.Item(c).SubItems.Add(TextBox2.Text)

            '  ソートされたか？
            ListView1.BeginUpdate()
            ' A descending sort on the padded length text puts longer phrases first, for example
            ' "12" before "03"; switching back to None keeps that order for later additions.
            ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
            ListView1.Sorting = System.Windows.Forms.SortOrder.None
            ListView1.EndUpdate()

            '　yomi_Onsei様に大きさの再設定
            ReDim Form1.yomi_Onsei(1, c)

            '   この際に再度代入する
            For d = 0 To c
                Form1.yomi_Onsei(0, d) = ListView1.Items.Item(d).SubItems(1).Text
                Form1.yomi_Onsei(1, d) = ListView1.Items.Item(d).SubItems(2).Text
            Next
        End If

        TextBox1.Text = ""
        TextBox2.Text = ""

        'テーブルに書き込む
        Form6.yomi_Kakikomi()       'VBSynth

        ' Runs after the table is written, so a spoken confirmation follows each registration.
        myKoe_name = Form1.ListView6.Items.Item(0).SubItems(1).Text
        s_Hatusei("とうろくしました", 0)       'VBSynth

        '  終了
        Me.Close()
    End Sub

End Class
