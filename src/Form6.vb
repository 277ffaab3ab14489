''' <summary>
''' Shows Form1.yomi_Onsei as a phrase and reading list with its entry count when the form loads;
''' yomi_Kakikomi saves the array and then redraws the list, so callers change the array before
''' calling it.
''' </summary>
Public Class Form6

    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        s_ichiran()
    End Sub

    '読み替え表（Form1.yomi_Onsei）の一覧
    Private Sub s_ichiran()
        ListView1.Items.Clear()
        ' Row 0 holds phrases and row 1 readings, while dimension 2 indexes entries, so three
        ' entries give c = 0 to 2.
        For c As Integer = 0 To UBound(Form1.yomi_Onsei, 2)
            ListView1.Items.Add(Form1.yomi_Onsei(0, c)).SubItems.Add(Form1.yomi_Onsei(1, c))
        Next
        Label1.Text = "登録数 " & ListView1.Items.Count
    End Sub

    ''' <summary>
    ''' Form1.yomi_Onsei を data\yomi.txt に「語句,読み」の行で書く（Shift_JIS）。Form1_Load が読み戻す。
    ''' </summary>
    Public Sub yomi_Kakikomi()
        Dim text As String = ""
        For c As Integer = 0 To UBound(Form1.yomi_Onsei, 2)
            text &= Form1.yomi_Onsei(0, c) & "," & Form1.yomi_Onsei(1, c) & vbCrLf
        Next
        System.IO.File.WriteAllText(Form1.myHolderPath & "\data\yomi.txt", text, System.Text.Encoding.GetEncoding("shift_jis"))
        s_ichiran()
    End Sub

End Class
