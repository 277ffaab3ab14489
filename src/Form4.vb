''' <summary>
''' Dialog for entering an English translation of Form1's text: it shows that text, and OK with a
''' non-empty answer writes the answer into Form1's box and checks RadioButton2.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '翻訳する日本語
        TextBox1.Text = Form1.TextBox1.Text
        ActiveControl = TextBox2
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '　OK：英文を外（英語）の行として入力欄へ戻す（空ならキャンセルと同じ）
        If TextBox2.Text <> "" Then
            Form1.TextBox1.Text = TextBox2.Text
            Form1.RadioButton2.Checked = True
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '　キャンセル
        Me.Close()
    End Sub

End Class
