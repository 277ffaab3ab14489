' 代用品: SAPI の COM クラス（SAPI.SpVoice, SAPI.SpObjectTokenCategory, SAPI.SpFileStream）。
' Module1 が遅延バインディングで呼ぶメンバーだけ。声は espeak-ng の日本語と米語。
Imports System.Runtime.InteropServices
Imports System.Speech.Synthesis

Namespace SpeechLib

    <ProgId("SAPI.SpObjectTokenCategory")>
    Public Class SpObjectTokenCategory
        Public Property Id As String = ""
        ''' <summary>
        ''' SetID just stores the id, and EnumerateTokens gives the two eSpeak voices whatever the
        ''' category, unlike SAPI, which lists that category's tokens.
        ''' </summary>
        Public Sub SetID(id As String, createIfNotExist As Boolean)
            Me.Id = id
        End Sub
        Public Function EnumerateTokens() As Collections.IEnumerable
            Dim tokens As New Collections.Generic.List(Of SpObjectToken)
            For Each v As EspeakVoice In Espeak.Sapi
                tokens.Add(New SpObjectToken(v))
            Next
            Return tokens
        End Function
    End Class

    Public Class SpObjectToken
        Friend ReadOnly Voice As EspeakVoice
        Friend Sub New(voice As EspeakVoice)
            Me.Voice = voice
        End Sub
        ' 「名前 - 言語 (国)」の形
        Public Function GetDescription(Optional locale As Integer = 0) As String
            Return Voice.Name & " - " & Voice.Country
        End Function
        Public Function GetAttribute(attributeName As String) As String
            If attributeName = "Name" Then Return Voice.Name
            ' Language here is a culture name such as ja-JP, whereas SAPI voice tokens hold a
            ' hexadecimal language ID.
            If attributeName = "Language" Then Return Voice.Culture.Name
            Return ""
        End Function
    End Class

    Public Class SpAudioFormat
        Public Property Type As Integer = 22
    End Class

    <ProgId("SAPI.SpFileStream")>
    Public Class SpFileStream
        Public ReadOnly Property Format As New SpAudioFormat
        Friend FileName As String = ""
        Public Sub Open(fileName As String, Optional fileMode As Integer = 0, Optional doEvents As Boolean = False)
            Me.FileName = fileName
        End Sub
        ''' <summary>
        ''' Close does nothing and Open only keeps the name; unlike SAPI, no file is opened until
        ''' Speak has ffmpeg write it.
        ''' </summary>
        Public Sub Close()
        End Sub
        ' SAFT の番号から標本化周波数と bit 数を出す（4/6 = 8kHz, 16/18 = 16kHz, 20/22 = 22kHz; 偶数 + 2 が 16bit）
        Friend ReadOnly Property SampleRate As Integer
            Get
                Select Case Format.Type
                    Case 4, 6 : Return 8000
                    Case 16, 18 : Return 16000
                    Case Else : Return 22050
                End Select
            End Get
        End Property
        Friend ReadOnly Property Bits As Integer
            Get
                Return If(Format.Type = 4 OrElse Format.Type = 16 OrElse Format.Type = 20, 8, 16)
            End Get
        End Property
    End Class

    <ProgId("SAPI.SpVoice")>
    Public Class SpVoice
        Private ReadOnly _engine As New Espeak
        Private _voice As EspeakVoice = Espeak.Sapi(0)

        Public Property Priority As Integer
        Public Property Volume As Integer = 100
        Public Property Rate As Integer
        Public Property AudioOutputStream As Object

        Public Property Voice As Object
            Get
                Return New SpObjectToken(_voice)
            End Get
            Set(value As Object)
                _voice = CType(value, SpObjectToken).Voice
            End Set
        End Property

        ' flags: 1 = 非同期, 2 = 話している分を捨てる
        Public Function Speak(text As String, Optional flags As Integer = 0) As Integer
            If (flags And 2) <> 0 Then _engine.Cancel()
            If text = "" Then Return 0
            Dim stream As SpFileStream = TryCast(AudioOutputStream, SpFileStream)
            If stream IsNot Nothing Then
                _engine.Start(text, _voice, Rate, Volume, stream.FileName, stream.SampleRate, stream.Bits)
            Else
                _engine.Start(text, _voice, Rate, Volume, "", 0, 0)
            End If
            If (flags And 1) = 0 Then _engine.Wait(-1)
            Return 1
        End Function

        Public Function WaitUntilDone(msTimeout As Integer) As Boolean
            Return _engine.Wait(msTimeout)
        End Function
    End Class

End Namespace
