' 代用品: Windows Media Player コントロール（AxWMPLib.AxWindowsMediaPlayer, WMPLib.WMPPlayState）。
' 音の出る装置がないので時計だけを持つ。再生中は位置が進み（早送り・早戻し中は速く）、終端で
' MediaEnded になる（ループ指定なら先頭に戻る）。長さは ffprobe で読む。
Imports System.Diagnostics
Imports System.Globalization

Namespace WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsScanReverse = 5
        wmppsBuffering = 6
        wmppsWaiting = 7
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
        wmppsReconnecting = 11
    End Enum
End Namespace

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control

        Private _url As String = ""
        Private _state As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Private _basePos As Double = 0
        Private _speed As Double = 1
        Private ReadOnly _clock As New Stopwatch
        Friend _duration As Double = 0

        Public ReadOnly Property Ctlcontrols As New PlayerControls(Me)
        Public ReadOnly Property settings As New PlayerSettings(Me)
        Public ReadOnly Property currentMedia As New PlayerMedia(Me)
        ''' <summary>
        ''' enableContextMenu and fullScreen, like settings.volume and mute, are only stored in this
        ''' stub and have none of the effects they have on the real control.
        ''' </summary>
        Public Property enableContextMenu As Boolean = True
        Public Property fullScreen As Boolean

        Public Sub New()
            BackColor = System.Drawing.Color.Black
        End Sub

        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                _url = value
                _clock.Reset()
                _basePos = 0
                ' Loading finishes before the setter returns, blocking while ffprobe runs, whereas
                ' the real control loads asynchronously through transitional states.
                _duration = ProbeDuration(value)
                If _duration <= 0 Then
                    ' 実物と同じく、開けないファイルでは何も読み込まれない
                    _state = WMPLib.WMPPlayState.wmppsUndefined
                    Return
                End If
                _state = WMPLib.WMPPlayState.wmppsReady
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                ' Reaching the end is only noticed when playState or a position is read, and no
                ' PlayStateChange event is raised as the real control does, so callers must poll.
                Advance()
                Return _state
            End Get
        End Property

        Friend Property Position As Double
            Get
                Advance()
                Return _basePos + If(_clock.IsRunning, _clock.Elapsed.TotalSeconds * _speed, 0)
            End Get
            Set(value As Double)
                _basePos = Math.Max(0, Math.Min(value, _duration))
                If _clock.IsRunning Then _clock.Restart()
            End Set
        End Property

        Friend Sub Run(state As WMPLib.WMPPlayState, speed As Double)
            If _duration <= 0 Then Return
            _basePos = Position
            If _state = WMPLib.WMPPlayState.wmppsMediaEnded Then _basePos = 0
            _state = state
            _speed = speed
            _clock.Restart()
        End Sub

        Friend Sub Halt(state As WMPLib.WMPPlayState, Optional toStart As Boolean = False)
            If _duration <= 0 Then Return
            _basePos = If(toStart, 0, Position)
            _clock.Reset()
            _state = state
        End Sub

        ' 時計を読み、終端に来ていれば終了（ループならやり直し）にする
        Private Sub Advance()
            If Not _clock.IsRunning Then Return
            Dim pos As Double = _basePos + _clock.Elapsed.TotalSeconds * _speed
            If pos >= _duration Then
                If settings.loopMode AndAlso _speed > 0 Then
                    _basePos = 0
                    _clock.Restart()
                Else
                    _basePos = _duration
                    _clock.Reset()
                    _state = WMPLib.WMPPlayState.wmppsMediaEnded
                End If
            ElseIf pos <= 0 Then
                _basePos = 0
                _speed = 1
                _clock.Restart()
                _state = WMPLib.WMPPlayState.wmppsPlaying
            End If
        End Sub

        Private Shared Function ProbeDuration(path As String) As Double
            If String.IsNullOrEmpty(path) Then Return 0
            path = path.Replace("\", "/")
            If Not IO.File.Exists(path) Then Return 0
            Try
                Dim psi As New ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & path & """")
                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.RedirectStandardError = True
                Using p As Process = Process.Start(psi)
                    Dim text As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    Dim d As Double
                    If Double.TryParse(text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
                End Using
            Catch ex As Exception
            End Try
            Return 0
        End Function

        Public Class PlayerControls
            Private ReadOnly p As AxWindowsMediaPlayer
            Friend Sub New(owner As AxWindowsMediaPlayer)
                p = owner
            End Sub
            Public Sub play()
                p.Run(WMPLib.WMPPlayState.wmppsPlaying, 1)
            End Sub
            Public Sub pause()
                p.Halt(WMPLib.WMPPlayState.wmppsPaused)
            End Sub
            Public Sub [stop]()
                p.Halt(WMPLib.WMPPlayState.wmppsStopped, True)
            End Sub
            Public Sub fastForward()
                p.Run(WMPLib.WMPPlayState.wmppsScanForward, 5)
            End Sub
            Public Sub fastReverse()
                p.Run(WMPLib.WMPPlayState.wmppsScanReverse, -5)
            End Sub
            Public Property currentPosition As Double
                Get
                    Return p.Position
                End Get
                Set(value As Double)
                    p.Position = value
                End Set
            End Property
        End Class

        Public Class PlayerSettings
            Private ReadOnly p As AxWindowsMediaPlayer
            Friend loopMode As Boolean
            Friend Sub New(owner As AxWindowsMediaPlayer)
                p = owner
            End Sub
            Public Property autoStart As Boolean = True
            Public Property volume As Integer = 50
            Public Property mute As Boolean
            Public Sub setMode(mode As String, value As Boolean)
                ' Only the loop mode is handled; other modes the real control accepts, such as
                ' shuffle, are ignored.
                If mode = "loop" Then loopMode = value
            End Sub
        End Class

        Public Class PlayerMedia
            Private ReadOnly p As AxWindowsMediaPlayer
            Friend Sub New(owner As AxWindowsMediaPlayer)
                p = owner
            End Sub
            Public ReadOnly Property duration As Double
                Get
                    Return p._duration
                End Get
            End Property
            Public ReadOnly Property durationString As String
                Get
                    Dim t As TimeSpan = TimeSpan.FromSeconds(Math.Round(p._duration))
                    If t.Hours > 0 Then Return t.ToString("h\:mm\:ss")
                    Return t.ToString("mm\:ss")
                End Get
            End Property
        End Class
    End Class

End Namespace
