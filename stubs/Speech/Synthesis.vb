' 代用品: System.Speech（Mono にはない）の、Module1 が呼ぶ System.Speech.Synthesis と
' System.Speech.AudioFormat の部分だけ。声は espeak-ng の日本語（ja-JP）と米語（en-US）。
Imports System.Collections.ObjectModel
Imports System.Linq

Namespace System.Speech.AudioFormat
    Public Enum AudioBitsPerSample
        Eight = 8
        Sixteen = 16
    End Enum

    Public Enum AudioChannel
        Mono = 1
        Stereo = 2
    End Enum

    Public Class SpeechAudioFormatInfo
        Public ReadOnly Property SamplesPerSecond As Integer
        Public ReadOnly Property BitsPerSample As Integer
        Public ReadOnly Property ChannelCount As Integer
        Public Sub New(samplesPerSecond As Integer, bitsPerSample As AudioBitsPerSample, channel As AudioChannel)
            Me.SamplesPerSecond = samplesPerSecond
            Me.BitsPerSample = bitsPerSample
            Me.ChannelCount = channel
        End Sub
    End Class
End Namespace

Namespace System.Speech.Synthesis

    Public Enum SynthesizerState
        Ready = 0
        Speaking = 1
        Paused = 2
    End Enum

    Public Class VoiceInfo
        Friend ReadOnly Voice As EspeakVoice
        Friend Sub New(voice As EspeakVoice)
            Me.Voice = voice
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Voice.Name
            End Get
        End Property
        Public ReadOnly Property Culture As Globalization.CultureInfo
            Get
                Return Voice.Culture
            End Get
        End Property
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Private ReadOnly _engine As New Espeak
        Private _voice As EspeakVoice = Espeak.Desktop(0)
        Private _outFile As String = ""
        Private _format As AudioFormat.SpeechAudioFormatInfo

        ''' <summary>
        ''' Neither property has a range check here; the real SpeechSynthesizer rejects Rate outside
        ''' -10 to 10 and Volume outside 0 to 100 with ArgumentOutOfRangeException.
        ''' </summary>
        Public Property Rate As Integer
        Public Property Volume As Integer = 100

        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Return New ReadOnlyCollection(Of InstalledVoice)(
                Espeak.Desktop.Select(Function(v) New InstalledVoice(New VoiceInfo(v))).ToList())
        End Function

        Public Sub SelectVoice(name As String)
            Dim found As EspeakVoice = Espeak.Desktop.FirstOrDefault(Function(v) v.Name = name)
            If found Is Nothing Then Throw New ArgumentException("Cannot set voice. No matching voice is installed or the voice was disabled.", "name")
            _voice = found
        End Sub

        ' 書き出し先のファイルをここで作る（フォルダーがなければ例外）
        Public Sub SetOutputToWaveFile(path As String, formatInfo As AudioFormat.SpeechAudioFormatInfo)
            IO.File.Create(path.Replace("\", "/")).Dispose()
            _outFile = path
            _format = formatInfo
        End Sub

        ''' <summary>
        ''' Returns no Prompt, unlike the library's SpeakAsync, and the format's ChannelCount is
        ''' ignored because the engine always writes mono.
        ''' </summary>
        Public Sub SpeakAsync(textToSpeak As String)
            If _outFile = "" Then
                _engine.Start(textToSpeak, _voice, Rate, Volume, "", 0, 0)
            Else
                _engine.Start(textToSpeak, _voice, Rate, Volume, _outFile, _format.SamplesPerSecond, _format.BitsPerSample)
            End If
        End Sub

        Public ReadOnly Property State As SynthesizerState
            Get
                ' Never Paused here, as this class has no Pause method.
                Return If(_engine.Busy, SynthesizerState.Speaking, SynthesizerState.Ready)
            End Get
        End Property

        Public Sub SpeakAsyncCancelAll()
            _engine.Cancel()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _engine.Cancel()
        End Sub
    End Class

End Namespace
