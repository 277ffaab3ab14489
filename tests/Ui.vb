Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

' テストの下回り: 本体のフォームを一つの UI スレッドで動かし、メッセージボックスとファイルダイアログに答える。
Public Module Ui
    Private uiThread As Thread
    Private invoker As Control
    Private ReadOnly started As New ManualResetEvent(False)
    ''' <summary>次に出るメッセージボックスで押すボタン（"Yes" "No" "OK" "Cancel"）か、ファイルダイアログに入れるパス（"" は取消）。</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>出たメッセージボックスの文。</summary>
    Public ReadOnly Shown As New List(Of String)

    Public Sub Run(body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf UiLoop) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            started.WaitOne()
        End If
        Dim err As Exception = Nothing
        invoker.Invoke(Sub()
                           Answers.Clear()
                           Shown.Clear()
                           Try
                               body()
                           Catch ex As Exception
                               err = ex
                           End Try
                       End Sub)
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub UiLoop()
        Global.nareter.My.MySettings.Default.Reset()
        Dim dir As String = IO.Path.GetDirectoryName(GetType(Ui).Assembly.Location)
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        invoker = New Control
        invoker.CreateControl()
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, AddressOf Answer
        tm.Start()
        started.Set()
        Application.Run()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.IsDisposed OrElse Not f.Visible Then Continue For
            Dim buttons As Button() = f.Controls.OfType(Of Button).ToArray()
            Dim want As String
            If f.GetType().Name = "MessageBoxForm" Then
                Shown.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                If Answers.Count > 0 AndAlso buttons.Any(Function(b) b.Text = Answers.Peek()) Then
                    want = Answers.Dequeue()
                Else
                    want = If(buttons.Any(Function(b) b.Text = "OK"), "OK", "Yes")
                End If
            ElseIf f.GetType().Name = "DialogForm" Then
                Dim path As String = If(Answers.Count > 0, Answers.Dequeue(), "")
                want = "Cancel"
                If path <> "" Then
                    f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                    want = If(buttons.Any(Function(b) b.Text = "Save"), "Save", "Open")
                End If
            Else
                Continue For
            End If
            buttons.First(Function(b) b.Text = want).PerformClick()
        Next
    End Sub

    ''' <summary>本体の主フォーム（My.Forms の既定のインスタンス）。初めは表示して Load を通す。</summary>
    Public ReadOnly Property F As Global.nareter.Form1
        Get
            Dim main As Global.nareter.Form1 = Global.nareter.My.MyProject.Forms.Form1
            If Not main.Visible Then
                main.Show()
                Application.DoEvents()
            End If
            Return main
        End Get
    End Property

    Public Function WaitFor(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Public Function Priv(name As String) As Object
        Return GetType(Global.nareter.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    Public Sub SetPriv(name As String, value As Object)
        GetType(Global.nareter.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, value)
    End Sub

    ''' <summary>コントロールの保護されたイベント発生メソッド（OnMouseDown, OnKeyDown など）を呼ぶ。</summary>
    Public Sub Raise(target As Control, method As String, args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Public Sub Click(target As Control, x As Integer)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, 20, 0)
        Raise(target, "OnMouseDown", args)
        Raise(target, "OnMouseUp", args)
    End Sub

    Public Sub Key(code As Keys)
        Raise(F, "OnKeyDown", New KeyEventArgs(code))
    End Sub
End Module
