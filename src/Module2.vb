' Plays audio files through the Windows MCI string interface, using one shared device alias,
' MySound, so only one sound is open at a time and s_Teishi can stop and close whichever one is.
' s_saisei opens, plays and polls a sound until it ends, while s_oto_Nagasa reads the length of
' the currently open MySound and writes it to Form1. s_saisei_shutoku opens a file muted only to
' obtain that length. Any procedure that queries MySound needs it opened first.
Imports System.Runtime.InteropServices
Module Module2
    '音声再生用ほか
    Private iVol2 As Integer = 1000

    ''' <summary>
    ''' True while s_saisei is playing a sound, and set back to False after it stops and closes
    ''' MySound.
    ''' </summary>
    Public h_Naka As Boolean = False


    ''' <summary>
    ''' The command and reply strings are passed as VB by-ref strings, so the caller must pre-size
    ''' the reply buffer and pass its length.
    ''' </summary>
    Friend Declare Function mciSendString Lib "winmm.dll" _
    Alias "mciSendStringA" _
    (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpstrCommand As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpstrReturnString As String, _
    ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Length in seconds, rounded to one decimal, set by s_oto_Nagasa only when n is 1.
    ''' </summary>
    Public oto_nagasa As Single = 0

    '音声（waveファイル）の再生
    Public Sub s_saisei(ByVal otoName As String, ByVal n As Int16)

        Dim rv As Integer
        Dim tmp1 As String
        Dim stmp As String
        Dim sstate As String
        Dim mode As String

        Try
            h_Naka = True

            stmp = Form1.myHolderPath & "\data\tmp\testonsei\" & otoName

            tmp1 = String.Format("open ""{0}"" alias MySound type mpegvideo", stmp)
            ' The mpegvideo type lets MCI play wave files and also accept the setaudio volume
            ' command.
            rv = mciSendString(tmp1, "", 0, 0)
            tmp1 = "setaudio MySound Volume to " & iVol2
            rv = mciSendString(tmp1, "", 0, 0)
            tmp1 = "play MySound"
            rv = mciSendString(tmp1, "", 0, 0)

            sstate = New String(Microsoft.VisualBasic.Chr(0), 255)
            tmp1 = "status MySound mode"
            rv = mciSendString(tmp1, sstate, Len(sstate), 0)
            ' Strips the null padding of the 255-character buffer, leaving only the mode word,
            ' such as "playing".
            mode = Replace(sstate, Chr(0), "")
            ' Waits briefly after play starts so the device can report a length.
            Threading.Thread.Sleep(100)
            Call s_oto_Nagasa(n)

            ' An empty mode means the status query returned nothing, so the loop ends instead of
            ' polling forever.
            Do While mode <> "stopped" And mode <> ""
                System.Threading.Thread.Sleep(100)
                ' Keeps Form1 responsive while waiting, which also lets Form1.stopFL be set during
                ' playback.
                Application.DoEvents()
                tmp1 = "status MySound mode"
                rv = mciSendString(tmp1, sstate, Len(sstate), 0)
                mode = Replace(sstate, Chr(0), "")
                ' The stop flag only ends playback when n is above 0; with n equal to 0 the sound
                ' always plays to the end.
                If Form1.stopFL = True And n > 0 Then
                    Exit Do
                End If
            Loop

            '終わり(エラー対策）
            tmp1 = "stop MySound"
            ' Stop and close run even after a normal finish, so the MySound alias is free for the
            ' next open.
            rv = mciSendString(tmp1, "", 0, 0)
            tmp1 = "close MySound"
            rv = mciSendString(tmp1, "", 0, 0)

            h_Naka = False

        Catch ex As Exception
        End Try
    End Sub

    Public Sub s_Teishi()
        Dim tmp1 As String
        Dim rv As Integer

        tmp1 = "stop MySound"
        rv = mciSendString(tmp1, "", 0, 0)
        tmp1 = "close MySound"
        rv = mciSendString(tmp1, "", 0, 0)
    End Sub

    Public Sub s_oto_Nagasa(ByVal n As Int16)
        Dim rv As Integer
        Dim sstate As String
        Dim tmp1 As String
        Dim nagas As Double


        'Length 
        sstate = New String(Microsoft.VisualBasic.Chr(0), 255)
        tmp1 = "status MySound length"
        rv = mciSendString(tmp1, sstate, Len(sstate), 0)
        ' Val reads only the leading digits, so the null padding is ignored; a length of 2345 ms
        ' gives 2.345 seconds.
        nagas = Val(sstate) / 1000
        ' A zero or unreadable length is shown as 1 second.
        If nagas = 0 Then
            nagas = 1
        End If


        If n = 0 Then
            ' 2.345 rounds to 2.3; 2.35 rounds away from zero to 2.4.
            Form1.Label2.Text = Math.Round(nagas, 1, MidpointRounding.AwayFromZero)
        ElseIf n = 1 Then
            Form1.TextBox6.Text = Math.Round(nagas, 1, MidpointRounding.AwayFromZero)
            oto_nagasa = Math.Round(nagas, 1, MidpointRounding.AwayFromZero)
        End If

    End Sub

    Public Sub s_state()
        Dim tmp1 As String
        Dim rv As Integer
        Dim sstate As String
        Dim mode As String

        sstate = New String(Microsoft.VisualBasic.Chr(0), 255)
        tmp1 = "status MySound mode"
        rv = mciSendString(tmp1, sstate, Len(sstate), 0)
        mode = Replace(sstate, Chr(0), "")

        ' Shows the raw mode text of MySound, with empty meaning nothing is open.
        MsgBox(mode)

    End Sub

    Public Sub s_saisei_shutoku(ByVal otoName As String, ByVal n As Int16)

        Dim rv As Integer
        Dim tmp1 As String
        Dim stmp As String

        oto_nagasa = 0
        Try
            stmp = Form1.myHolderPath & "\data\oto\test\" & otoName
            tmp1 = String.Format("open ""{0}"" alias MySound type mpegvideo", stmp)
            rv = mciSendString(tmp1, "", 0, 0)
            tmp1 = "play MySound"
            rv = mciSendString(tmp1, "", 0, 0)
            ' Volume is set to 0 after play starts, so the file plays muted while its length is
            ' read.
            tmp1 = "setaudio MySound Volume to 0 "
            rv = mciSendString(tmp1, "", 0, 0)
            ' Gives the device 400 ms to start before its length is queried.
            Threading.Thread.Sleep(400)
            Call s_oto_Nagasa(n)
            tmp1 = "stop MySound"
            rv = mciSendString(tmp1, "", 0, 0)
            tmp1 = "close MySound"
            rv = mciSendString(tmp1, "", 0, 0)

        Catch ex As Exception
            ' Any failure leaves the length at 0.
            oto_nagasa = 0
        End Try
    End Sub

    Public Function GetLength(ByVal FileName As String) As Double
        Dim Length As String '長さを表すstring
        Dim strtmp As String
        Dim tmp As String ' 長さを取得するコマンド

        Length = New String(Microsoft.VisualBasic.Chr(0), 255)
        ' Uses the quoted file path itself as the device name instead of MySound, so it does not
        ' disturb the shared alias.
        tmp = "status " & """" & FileName & """" & " length"
        strtmp = "open " & """" & FileName & """"
        mciSendString(strtmp, "", 0, 0)
        mciSendString(tmp, Length, Len(Length), 0) '戻り値lengthに長さが返される
        strtmp = "close " & """" & FileName & """"
        mciSendString(strtmp, "", 0, 0)
        Return Val(Length) / 1000
    End Function
End Module
