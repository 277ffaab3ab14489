Imports System.Text

' 翻訳（Form4）、バージョン（Form5）、読み替え表（Form6）、簡単漢字読み変換（Form7）
Public Class DialogTests

    ''' <summary>
    ''' The test plays the Form4 dialog through Ui.OnDialog. It checks that the dialog receives the
    ''' Japanese text from TextBox1 and that the English it returns replaces that text. It also
    ''' checks that an OK with an empty English box, or a Cancel, leaves TextBox1 as it was.
    ''' </summary>
    <Fact>
    Public Sub TranslationHandsBackAnEnglishLine()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Work.Rows()
                   f.TabControl2.SelectedIndex = 0
                   f.RadioButton1.Checked = True
                   f.TextBox1.Text = "おはよう"
                   Dim japanese As String = Nothing
                   ' The handler must close the dialog itself with Button1 (OK) or Button2
                   ' (Cancel). The assertions after the Button31 click rely on the handler having
                   ' already run, because they read the captured `japanese` value and the returned
                   ' text.
                   Ui.OnDialog = Sub(d)
                                     Dim t = DirectCast(d, Global.nareter.Form4)
                                     japanese = t.TextBox1.Text
                                     t.TextBox2.Text = "Good morning"
                                     t.Button1.PerformClick()
                                 End Sub
                   f.Button31.PerformClick()
                   Assert.Equal("おはよう", japanese)
                   Assert.True(f.Visible)
                   Assert.Equal("Good morning", f.TextBox1.Text)
                   ' An English result switches the line type to 外. F2 then stores 外 in column 2
                   ' and the English text in column 3 of row 1.
                   Assert.Equal("外", f.TextBox7.Text)
                   ' A start time is required before F2 will add the line.
                   ' SpeechLineNeedsTextAndStart shows that an empty TextBox5 is refused.
                   f.TextBox5.Text = "2"
                   Ui.Key(Keys.F2)
                   Assert.Equal({"外", "Good morning"}, {f.sinDatas(2, 1), f.sinDatas(3, 1)})

                   ' 英文が空の OK と取消は何も変えない
                   Ui.OnDialog = Sub(d) DirectCast(d, Global.nareter.Form4).Button1.PerformClick()
                   f.Button31.PerformClick()
                   Assert.Equal("Good morning", f.TextBox1.Text)
                   Ui.OnDialog = Sub(d) DirectCast(d, Global.nareter.Form4).Button2.PerformClick()
                   f.Button31.PerformClick()
                   Assert.Equal("Good morning", f.TextBox1.Text)
                   ' The language choice goes back to RadioButton1. The English result left the
                   ' type at 外, which LineTests ties to RadioButton2.
                   f.RadioButton1.Checked = True
               End Sub)
    End Sub

    ''' <summary>
    ''' Opening the version dialog from ToolStripMenuItem4 fills its labels from the application
    ''' info. Button1 must dispose the form, not just hide it.
    ''' </summary>
    <Fact>
    Public Sub VersionDialogOpensAndCloses()
        Ui.Run(Sub()
                   Ui.F.ToolStripMenuItem4.PerformClick()
                   Dim v = Global.nareter.My.MyProject.Forms.Form5
                   Assert.True(v.Visible)
                   Dim info = Global.nareter.My.MyProject.Application.Info
                   Assert.Equal(info.ProductName, v.Label1.Text)
                   Assert.Equal("バージョン " & info.Version.ToString(), v.Label2.Text)
                   v.Button1.PerformClick()
                   ' After disposal, the next access to My.MyProject.Forms.Form5 builds a fresh
                   ' default instance.
                   Assert.True(v.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>
    ''' Quick registration through Form7 writes an entry into the real data/yomi.txt. That is why
    ''' the file is restored in Finally.
    ''' </summary>
    <Fact>
    Public Sub QuickRegistrationAddsAReadingThatTheTableShowsAndKeeps()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Dim table As String = f.myHolderPath & "/data/yomi.txt"
                   ' The raw bytes are kept rather than the text, so the shift_jis file comes back
                   ' byte for byte even if an assertion fails.
                   Dim original As Byte() = IO.File.ReadAllBytes(table)
                   Try
                       f.音声翻訳ToolStripMenuItem.PerformClick()
                       Dim t = Global.nareter.My.MyProject.Forms.Form6
                       ' yomi_Onsei holds one entry per index of its second dimension, starting at
                       ' 0. So the count of entries is UBound + 1, and it must match the number of
                       ' ListView rows.
                       Assert.Equal(UBound(f.yomi_Onsei, 2) + 1, t.ListView1.Items.Count)
                       Assert.Equal({"今日", "きょう"}, {t.ListView1.Items(0).Text, t.ListView1.Items(0).SubItems(1).Text})

                       ' 文の中の語を選んで「漢字読み登録」: 語がクリップボード経由で Form7 に入る
                       f.TabControl2.SelectedIndex = 0
                       f.TextBox1.Text = "読替試験です"
                       ' Select(0, 4) picks the first four characters of 読替試験です, which gives 読替試験.
                       f.TextBox1.Select(0, 4)
                       f.Button23.PerformClick()
                       Dim q = Global.nareter.My.MyProject.Forms.Form7
                       Assert.Equal("読替試験", q.TextBox1.Text)
                       ' Label1 shows the entry count from before the new word is added.
                       Assert.Equal(CStr(UBound(f.yomi_Onsei, 2) + 1), q.Label1.Text)
                       ' Button23 passes the word to Form7 through the clipboard and then empties
                       ' it.
                       Assert.False(Clipboard.ContainsText())
                       q.TextBox2.Text = "よみかえしけん"
                       q.Button3.PerformClick()
                       Assert.True(q.IsDisposed)
                       ' Each entry is stored as "word,reading" in shift_jis, the same encoding
                       ' ProjectTests uses for save files.
                       Assert.Contains("読替試験,よみかえしけん", IO.File.ReadAllText(table, Encoding.GetEncoding("shift_jis")))
                       ' Form6 gains the new entry while it is still open, without being reopened.
                       Assert.Contains(t.ListView1.Items.Cast(Of ListViewItem), Function(i) i.Text = "読替試験")
                       t.Close()

                       ' 次の起動で読み戻す
                       f.ToolStripMenuItem1.PerformClick()
                       ' g is fetched from Ui.F again after ToolStripMenuItem1, rather than
                       ' reusing f, so the check sees the table as loaded from the file.
                       Dim g = Ui.F
                       Assert.Contains("読替試験", Enumerable.Range(0, UBound(g.yomi_Onsei, 2) + 1).Select(Function(i) g.yomi_Onsei(0, i)))
                   Finally
                       IO.File.WriteAllBytes(table, original)
                   End Try
               End Sub)
    End Sub
End Class
