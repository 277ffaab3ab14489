' 代用品の共通部分: espeak-ng で声を WAV に合成し、ffmpeg で求める形式に変える。
' 音の出る装置はないので、話している間（クリップの実際の長さ）だけ「話し中」のままにする。
Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Threading.Tasks

Namespace System.Speech.Synthesis

    Friend Class EspeakVoice
        Public ReadOnly Name As String
        Public ReadOnly Culture As Globalization.CultureInfo
        Public ReadOnly Code As String
        Public ReadOnly Country As String
        Public Sub New(name As String, culture As String, code As String, country As String)
            Me.Name = name
            Me.Culture = New Globalization.CultureInfo(culture)
            Me.Code = code
            Me.Country = country
        End Sub
    End Class

    Friend Class Espeak
        Public Shared ReadOnly Desktop As EspeakVoice() = {
            New EspeakVoice("eSpeak Japanese", "ja-JP", "ja", "Japanese (Japan)"),
            New EspeakVoice("eSpeak English", "en-US", "en-us", "English (United States)")}
        Public Shared ReadOnly Sapi As EspeakVoice() = {
            New EspeakVoice("eSpeak SAPI Japanese", "ja-JP", "ja", "Japanese (Japan)"),
            New EspeakVoice("eSpeak SAPI English", "en-US", "en-us", "English (United States)")}

        Private _task As Task = Task.CompletedTask
        Private _cancel As New CancellationTokenSource

        Public ReadOnly Property Busy As Boolean
            Get
                Return Not _task.IsCompleted
            End Get
        End Property

        ' 話す（outFile が空なら長さの分だけ待つ）か、WAV に書く（rateHz と bits の形式で）
        Public Sub Start(text As String, voice As EspeakVoice, rate As Integer, volume As Integer,
                         outFile As String, rateHz As Integer, bits As Integer)
            Cancel()
            Dim token As CancellationToken = _cancel.Token
            _task = Task.Run(Sub() Work(text, voice, rate, volume, outFile, rateHz, bits, token))
        End Sub

        Public Sub Cancel()
            _cancel.Cancel()
            _cancel = New CancellationTokenSource
        End Sub

        Public Function Wait(ms As Integer) As Boolean
            Return _task.Wait(ms)
        End Function

        Private Shared Sub Work(text As String, voice As EspeakVoice, rate As Integer, volume As Integer,
                                outFile As String, rateHz As Integer, bits As Integer, token As CancellationToken)
            Dim txt As String = Path.GetTempFileName()
            Dim wav As String = txt & ".wav"
            Try
                File.WriteAllText(txt, text, New Text.UTF8Encoding(False))
                ' Rate and volume are clamped here to -10..10 and 0..100, whereas the Rate and
                ' Volume properties of System.Speech's SpeechSynthesizer throw
                ' ArgumentOutOfRangeException for values outside those ranges.
                Dim wpm As Integer = CInt(175 * Math.Pow(3, Math.Max(-10, Math.Min(10, rate)) / 10.0))
                Run("espeak-ng", String.Format("-v {0} -s {1} -a {2} -w ""{3}"" -f ""{4}""",
                                               voice.Code, wpm, Math.Max(0, Math.Min(100, volume)) * 2, wav, txt))
                If outFile <> "" Then
                    Run("ffmpeg", String.Format("-y -loglevel error -i ""{0}"" -ac 1 -ar {1} -c:a {2} ""{3}""",
                                                wav, rateHz, If(bits = 8, "pcm_u8", "pcm_s16le"), outFile.Replace("\", "/")))
                Else
                    Dim info As New FileInfo(wav)
                    ' espeak-ng の出力は 22050 Hz 16 bit モノラル
                    Dim seconds As Double = If(info.Exists, Math.Max(0, info.Length - 44) / 44100.0, 0)
                    token.WaitHandle.WaitOne(TimeSpan.FromSeconds(seconds))
                End If
            Finally
                File.Delete(txt)
                File.Delete(wav)
            End Try
        End Sub

        Private Shared Sub Run(exe As String, args As String)
            Dim psi As New ProcessStartInfo(exe, args)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            Using p As Process = Process.Start(psi)
                p.StandardError.ReadToEnd()
                p.WaitForExit()
            End Using
        End Sub
    End Class

End Namespace
