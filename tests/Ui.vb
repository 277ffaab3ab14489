Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

' テストの下回り: 本体のフォームを一つの UI スレッドで動かし、メッセージボックスとファイルダイアログに答える。
Public Module Ui
    ''' <summary>
    ''' Created on the first Run and then kept, so every test runs on the same thread against the
    ''' same default form.
    ''' </summary>
    Private uiThread As Thread
    ''' <summary>
    ''' A control owned by the UI thread; Invoke and BeginInvoke through it run code on that thread.
    ''' </summary>
    Private invoker As Control
    ''' <summary>
    ''' Set by UiLoop only after invoker exists, so Run never calls Invoke on a missing control.
    ''' </summary>
    Private ReadOnly started As New ManualResetEvent(False)
    ''' <summary>次に出るメッセージボックスで押すボタン（"Yes" "No" "OK" "Cancel"）。ないときは OK か Yes。</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>次に出るファイルダイアログに入れるパス。ないときは取消。</summary>
    Public ReadOnly Files As New Queue(Of String)
    ''' <summary>
    ''' True while a click or dialog handler is queued. It stops the timer from answering the same
    ''' form again before that action runs.
    ''' </summary>
    Private pending As Boolean
    ''' <summary>本体の他のフォームが開いたときに一度だけ呼ぶ（Form4 など）。</summary>
    Public OnDialog As Action(Of Form)
    ''' <summary>出たメッセージボックスの文。</summary>
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>
    ''' The body runs synchronously on the UI thread with the queues and Shown emptied first. Any
    ''' exception is caught there and rethrown on the calling thread.
    ''' </summary>
    Public Sub Run(body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf UiLoop) With {.IsBackground = True}
            ' WinForms, the clipboard and the ActiveX player all require a single-threaded
            ' apartment.
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            started.WaitOne()
        End If
        Dim err As Exception = Nothing
        ' Invoke blocks until body returns. Modal boxes opened inside body pump messages, which
        ' lets the timer answer them meanwhile.
        invoker.Invoke(Sub()
                           Answers.Clear()
                           Files.Clear()
                           Shown.Clear()
                           OnDialog = Nothing
                           Try
                               body()
                           Catch ex As Exception
                               err = ex
                           End Try
                       End Sub)
        ' ExceptionDispatchInfo rethrows with the original stack trace kept.
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub UiLoop()
        ' 設定は既定値から（Mono の Reset は前回保存した user.config の値を残すので、一つずつ戻す）
        Dim settings = Global.nareter.My.MySettings.Default
        For Each p As Configuration.SettingsProperty In settings.Properties
            ' Each default value is stored as an invariant string, and the property type's
            ' converter turns it back into a typed value.
            settings(p.Name) = ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(CStr(p.DefaultValue))
        Next
        invoker = New Control
        ' CreateControl forces the handle into existence, because Invoke throws on a control
        ' without one.
        invoker.CreateControl()
        ' A 100 ms WinForms timer on this thread polls for open dialogs; it also fires inside the
        ' nested loops of modal boxes.
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, AddressOf Answer
        tm.Start()
        started.Set()
        ' Application.Run without a form keeps the message loop alive; as a background thread it
        ' does not hold up process exit.
        Application.Run()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        If pending Then Return
        ' The forms are copied to an array first, because clicks can open or close forms while the
        ' loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.IsDisposed OrElse Not f.Visible Then Continue For
            Dim buttons As Button() = f.Controls.OfType(Of Button).ToArray()
            Dim want As String
            If f.GetType().Name = "MessageBoxForm" Then
                ' The text comes from the private field msgbox_text and is recorded before
                ' choosing which button to press.
                Shown.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                ' If the front answer matches no button, it stays queued for a later box, and OK
                ' (or else Yes) is pressed instead.
                If Answers.Count > 0 AndAlso buttons.Any(Function(b) b.Text = Answers.Peek()) Then
                    want = Answers.Dequeue()
                Else
                    want = If(buttons.Any(Function(b) b.Text = "OK"), "OK", "Yes")
                End If
            ElseIf f.GetType().Name = "DialogForm" Then
                ' An empty queue and an empty path both lead to Cancel.
                Dim path As String = If(Files.Count > 0, Files.Dequeue(), "")
                want = "Cancel"
                If path <> "" Then
                    ' The path goes into the form's editable combo box, and then Save or Open is
                    ' pressed, whichever button exists.
                    f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                    want = If(buttons.Any(Function(b) b.Text = "Save"), "Save", "Open")
                End If
            ElseIf OnDialog IsNot Nothing AndAlso f.GetType().Assembly Is GetType(Global.nareter.Form1).Assembly AndAlso f.Modal Then
                ' The handler is taken out and OnDialog cleared before queueing, so each
                ' assignment fires at most once.
                Dim handler As Action(Of Form) = OnDialog
                OnDialog = Nothing
                pending = True
                invoker.BeginInvoke(Sub()
                                        pending = False
                                        handler(f)
                                    End Sub)
                Return
            Else
                Continue For
            End If
            ' 押すのはタイマーの外で（押した先で次のダイアログが出ても答えられるように）
            Dim target As Button = buttons.First(Function(b) b.Text = want)
            pending = True
            invoker.BeginInvoke(Sub()
                                    pending = False
                                    target.PerformClick()
                                End Sub)
            Return
        Next
    End Sub

    ''' <summary>本体の主フォーム（My.Forms の既定のインスタンス）。初めは表示して Load を通す。</summary>
    Public ReadOnly Property F As Global.nareter.Form1
        Get
            ' Once the form is disposed, this default instance is replaced by a new Form1. The
            ' Show and DoEvents calls run Load before the form is returned.
            Dim main As Global.nareter.Form1 = Global.nareter.My.MyProject.Forms.Form1
            If Not main.Visible Then
                main.Show()
                Application.DoEvents()
            End If
            Return main
        End Get
    End Property

    ''' <summary>
    ''' Polls every 20 ms while pumping messages. It returns True as soon as the condition holds and
    ''' False once the time limit is passed.
    ''' </summary>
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
        ' Reads a private instance field by name through F, so the form is shown and loaded first;
        ' SetPriv writes one the same way.
        Return GetType(Global.nareter.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    Public Sub SetPriv(name As String, value As Object)
        GetType(Global.nareter.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, value)
    End Sub

    ''' <summary>コントロールの保護されたイベント発生メソッド（OnMouseDown, OnKeyDown など）を呼ぶ。</summary>
    Public Sub Raise(target As Control, method As String, args As EventArgs)
        ' Calling the protected On method runs the control's handlers synchronously, just as real
        ' input would.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Public Sub Click(target As Control, x As Integer)
        ' The same arguments at y = 20 serve for both the press and the release, so the click
        ' lands at one point.
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, 20, 0)
        Raise(target, "OnMouseDown", args)
        Raise(target, "OnMouseUp", args)
    End Sub

    Public Sub Key(code As Keys)
        Raise(F, "OnKeyDown", New KeyEventArgs(code))
    End Sub
End Module

' 動画を使うテストの下ごしらえ
Public Module Work
    ''' <summary>6 秒の小さな試験用動画（音あり）を ffmpeg で作る。</summary>
    Public Function TestVideo(Optional seconds As Integer = 6) As String
        ' Cached in the temp folder by length and created only if the file does not exist yet.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "nareter_test" & seconds & ".mp4")
        If Not IO.File.Exists(path) Then
            ' A 160x90 gray picture at 5 fps with a 300 Hz tone, both lasting the given seconds;
            ' -shortest ends the file at the shorter stream.
            Dim p As Process = Process.Start(New ProcessStartInfo("ffmpeg", String.Format(
                "-loglevel error -y -f lavfi -i color=c=gray:s=160x90:r=5:d={0} -f lavfi -i sine=frequency=300:duration={0} -c:v libx264 -pix_fmt yuv420p -c:a aac -shortest ""{1}""", seconds, path)) With {.UseShellExecute = False})
            p.WaitForExit()
        End If
        Return path
    End Function

    ''' <summary>seconds 秒の単純な音を path に ffmpeg で書く。</summary>
    Public Sub Tone(path As String, seconds As Integer)
        Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -y -f lavfi -i sine=duration=" & seconds & " """ & path & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>新規作成で動画を読み込み、長さが出るまで待つ。</summary>
    Public Sub NewProject(Optional seconds As Integer = 6)
        Dim f = Ui.F
        ' Waits up to 15 s for any earlier playback to stop before loading.
        Ui.WaitFor(Function() f.AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPlaying, 15)
        ' Label4 is cleared so the wait below can only succeed on the new length.
        f.Label4.Text = ""
        ' The queued path answers the file dialog that the menu item opens.
        Ui.Files.Enqueue(TestVideo(seconds))
        f.新規作成ToolStripMenuItem.PerformClick()
        Assert.True(Ui.WaitFor(Function() f.Label4.Text = CStr(seconds), 15))
    End Sub

    ''' <summary>表の行を直接並べて一覧を作り直す（開始,長さ,区分,文,速度,音量,エンジン,話者）。</summary>
    Public Sub Rows(ParamArray lines As String())
        Dim f = Ui.F
        ' 修正中の状態を解く
        f.Label17.Visible = False
        f.Label17.Text = ""
        f.Button1.Enabled = True
        f.Button2.Enabled = True
        f.Button14.Enabled = True
        Ui.SetPriv("Gyoselected", "")
        ' Without Preserve the old table is discarded. Columns run from 0 to 10 and rows from 0 to
        ' n; row 0 stays empty and line i fills row i, so no lines gives an upper bound of 0.
        ReDim f.sinDatas(10, lines.Length)
        For i As Integer = 1 To lines.Length
            Dim items() As String = lines(i - 1).Split(","c)
            For j As Integer = 0 To items.Length - 1
                f.sinDatas(j, i) = items(j)
            Next
        Next
        ' Rebuilds the lists from the new table.
        f.s_filetolist()
    End Sub
End Module
