' Speaks text and writes it to WAV files through two engines: late-bound SAPI COM voices read from
' the OneCore voice registry key, and System.Speech desktop voices. Japanese and English each keep
' their own voice name, rate and volume fields, and the voices found are listed into Form1's
' ListView6 and ListView7. sapi_start, sapi_start_eng and sapi_start_wav must run before the
' listing and selection routines, because those enumerate cat, cat2 and cat3. Playback routines
' pump the message loop while they wait, so Form1.stopFL can cancel speech, and they store the
' elapsed time in myTime, n_JIkan or e_JIkan.
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Speech.Synthesis

Module Module1
    ''' <summary>
    ''' sw times spi_hasei, spi_hasei_eng and s_Hatusei; sw2 times only s_Hatusei_eng.
    ''' </summary>
    Public sw As New System.Diagnostics.Stopwatch
    Public sw2 As New System.Diagnostics.Stopwatch
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Int16
    ''' <summary>
    ''' Format for System.Speech WAV output: any bitRate other than 8 gives 16-bit, so the defaults
    ''' produce 22050 Hz, 16-bit mono.
    ''' </summary>
    Public sampleRate As Integer = 22050
    Public bitRate As Integer = 16
    ''' <summary>
    ''' Passed straight to SpeechSynthesizer.Rate, which accepts -10 to 10; a value outside that
    ''' range throws, and the playback routines catch it and show a message.
    ''' </summary>
    Public Speed_N As Short = 0
    Public Speed_N_Eng As Short = 0

    ''' <summary>
    ''' SpeechSynthesizer.Volume accepts 0 to 100.
    ''' </summary>
    Public myVolume As Short = 100
    Public myVolume_eng As Short = 100
    ''' <summary>
    ''' Last measured speaking time in seconds, cut to one decimal by the playback routines.
    ''' </summary>
    Public myTime As Single
    Public myKoe_name As String
    Public set_myKoe_name As String
    Public myKoe_name_Eng As String
    Public set_mykoe_name_Eng As String
    Public mykoe_kubun As String
    Public mykoe_kubun_eng As String
    Public onse_Rec_save As String
    ''' <summary>
    ''' Whole seconds measured by calls made with kubun 999: Japanese into n_JIkan, English into
    ''' e_JIkan.
    ''' </summary>
    Public n_JIkan As Integer
    Public e_JIkan As Integer
    ''' <summary>
    ''' Set True only by the desktop playback routines once speaking starts; every playback routine
    ''' clears it on exit.
    ''' </summary>
    Public oNse_Haseinaka_Flag As Boolean = False

    ''' <summary>
    ''' SpVoice and token-category pairs: sapi plays Japanese, sapi2 plays English, and sapi3
    ''' renders WAV files for both languages.
    ''' </summary>
    Public sapi As Object
    Public cat As Object
    Public sapi2 As Object
    Public cat2 As Object
    Public sapi3 As Object
    Public cat3 As Object
    ''' <summary>
    ''' Both are raised by 1 before being assigned to SpVoice.rate, so the default 0 becomes rate 1.
    ''' </summary>
    Public sapi_speed_N As Short = 0
    Public sapi_speed_N_eng As Short = 0

    Public sapi_vol As Short = 100
    Public sapi_vol_eng As Short = 100

    ''' <summary>
    ''' SAPI audio format type values; Form1.sapi_Rate is compared against these to choose the WAV
    ''' file format.
    ''' </summary>
    Friend Const SAFT8kHz8BitMono As Integer = 4
    Friend Const SAFT8kHz16BitMono As Integer = 6
    Friend Const SAFT16kHz8BitMono As Integer = 16
    Friend Const SAFT16kHz16BitMono As Integer = 18
    Friend Const SAFT22kHz8BitMono As Integer = 20
    Friend Const SAFT22kHz16BitMono As Integer = 22
    ''' <summary>
    ''' SAPI speak flag that purges queued speech; speaking an empty string with it stops the
    ''' current utterance.
    ''' </summary>
    Private Const SVSFPurgeBeforeSpeak As Integer = 2

    Public Sub sapi_end()
        sapi = Nothing
        sapi2 = Nothing
        sapi3 = Nothing
    End Sub
    Public sapi_koe_Name As String
    Public set_sapi_koe_name As String


    Public sapi_koe_Name_eng As String
    Public set_sapi_koe_name_eng As String

    Public sapi_wav_Name As String
    ''' <summary>
    ''' Creates the Japanese playback voice and points its category at the OneCore voices key, which
    ''' spi_koe_hyoji and sapi_set enumerate.
    ''' </summary>
    Public Sub sapi_start()
        sapi = CreateObject("SAPI.SpVoice")
        cat = CreateObject("SAPI.SpObjectTokenCategory")
        cat.SetID("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Speech_OneCore\Voices", False)
        sapi.Priority = 2
        sapi.volume = 100
    End Sub
    Public Sub sapi_start_eng()
        sapi2 = CreateObject("SAPI.SpVoice")
        cat2 = CreateObject("SAPI.SpObjectTokenCategory")
        cat2.SetID("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Speech_OneCore\Voices", False)
        sapi2.Priority = 2
        sapi2.volume = 100
    End Sub
    ''' <summary>
    ''' Unlike the playback voices, the WAV voice gets no priority setting; cat3 must exist before
    ''' sapi_set_wav is called.
    ''' </summary>
    Public Sub sapi_start_wav()
        sapi3 = CreateObject("SAPI.SpVoice")
        cat3 = CreateObject("SAPI.SpObjectTokenCategory")
        cat3.SetID("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Speech_OneCore\Voices", False)
        sapi3.volume = 100

    End Sub
    ''' <summary>
    ''' Appends one row per matching OneCore voice to ListView6, marked "2", with the token Name and
    ''' a language column. Indexing starts at the current row count, so these rows follow any rows
    ''' already added by s_Koechange.
    ''' </summary>
    Public Sub spi_koe_hyoji()
        Dim qq As Short
        qq = Form1.ListView6.Items.Count
        Dim f As Short = qq
        Dim name1 As String
        Dim token As Object
        '話者の種類表示
        For Each token In cat.EnumerateTokens()
            Dim l() As String
            name1 = token.GetDescription()

            ' Keeps voices whose description mentions Japan and does not contain "Haruka".
            If (name1.Contains("Japanese") Or name1.Contains("Japan")) And Not name1.Contains("Haruka") Then
                ' Each kept description must contain a hyphen: the text after the first one, with
                ' spaces removed, becomes the language column. "Voice A - Japanese (Japan)" gives
                ' "Japanese(Japan)".
                l = Split(name1, "-")
                l(1) = Replace(l(1), " ", "")
                Form1.ListView6.Items.Add("2")
                Form1.ListView6.Items(qq).SubItems.Add(token.GetAttribute("Name"))
                Form1.ListView6.Items(qq).SubItems.Add(l(1))
                qq += 1
            End If
        Next
        ' When any row was added, the first new voice becomes the default for both playback and
        ' WAV output, which needs sapi and sapi3 already created.
        If Form1.ListView6.Items.Count > f Then
            sapi_koe_Name = Form1.ListView6.Items(f).SubItems(1).Text
            sapi_set(sapi_koe_Name)
            sapi_set_wav(sapi_koe_Name)
        End If
    End Sub
    Public Sub spi_koe_hyoji_eng()


        Dim qq As Integer
        qq = Form1.ListView7.Items.Count
        Dim f As Integer = qq
        Dim name1 As String
        Dim token As Object
        '話者の種類表示
        For Each token In cat2.EnumerateTokens()
            Dim l() As String
            name1 = token.GetDescription()
            ' Every description that does not mention Japan and does not contain "Zira" or "David"
            ' is listed as an English voice with marker "4".
            If Not (name1.Contains("Japanese") Or name1.Contains("Japan") Or name1.Contains("Zira") Or name1.Contains("David")) Then
                l = Split(name1, "-")
                l(1) = Replace(l(1), " ", "")
                Form1.ListView7.Items.Add("4")
                Form1.ListView7.Items(qq).SubItems.Add(token.GetAttribute("Name"))
                Form1.ListView7.Items(qq).SubItems.Add(l(1))
                qq += 1
            End If
        Next
        If Form1.ListView7.Items.Count > f Then
            sapi_koe_Name_eng = Form1.ListView7.Items(f).SubItems(1).Text
            sapi_set_eng(sapi_koe_Name_eng)
        End If

    End Sub
    ''' <summary>
    ''' Chooses the first token whose Name attribute equals tokenname exactly. With no match, the
    ''' voice and sapi_koe_Name stay unchanged.
    ''' </summary>
    Public Sub sapi_set(ByVal tokenname As String)
        Thread.Sleep(100)
        Dim token As Object
        '選択
        For Each token In cat.EnumerateTokens()
            If token.GetAttribute("Name") = tokenname Then
                sapi.Voice = token
                sapi_koe_Name = tokenname
                Exit For
            End If
        Next

    End Sub
    Public Sub sapi_set_eng(ByVal tokenname As String)
        Dim token As Object
        '選択
        For Each token In cat2.EnumerateTokens()
            If token.GetAttribute("Name") = tokenname Then
                sapi2.Voice = token
                sapi_koe_Name_eng = tokenname
                Exit For
            End If
        Next

    End Sub
    Public Sub sapi_set_wav(ByVal tokenname As String)
        Thread.Sleep(100)
        Dim token As Object
        '選択
        For Each token In cat3.EnumerateTokens()
            If token.GetAttribute("Name") = tokenname Then
                sapi3.Voice = token
                sapi_wav_Name = tokenname
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Renders Japanese text to a WAV file with sapi3, at the Japanese SAPI rate and volume.
    ''' </summary>
    Public Sub sapi_wav_out(ByVal onsei As String, ByVal sTyle As String, ByVal fNo As String, ByVal no As String)
        Dim i As Integer
        With Form1
            ' Form1.yomi_Onsei is a two-row table: row 0 holds the text to find and row 1 its
            ' replacement. Pairs apply in column order, so later pairs see earlier results, and
            ' CompareMethod.Text matches case-insensitively.
            For i = 0 To UBound(.yomi_Onsei, 2)
                onsei = Replace(onsei, .yomi_Onsei(0, i), .yomi_Onsei(1, i), , , CompareMethod.Text)
            Next

        End With
        Dim pus As String
        Dim fStream As Object
        ' Without the "audio" style, output always overwrites the same test file; with it, the
        ' file is named fNo inside a subfolder named no.
        pus = Form1.myHolderPath & "\data\oto\test\nihon"
        If sTyle = "audio" Then
            pus = Form1.myHolderPath & "\個別録音\" & no & "\" & fNo

        End If

        ' Uses the Japanese rate and volume fields.
        sapi3.rate = sapi_speed_N + 1
        sapi3.volume = sapi_vol
        fStream = CreateObject("SAPI.SpFileStream")
        ' If Form1.sapi_Rate matches none of the constants, the stream keeps its default format.
        Select Case Form1.sapi_Rate
            Case Is = SAFT22kHz16BitMono
                fStream.format.Type = SAFT22kHz16BitMono
            Case Is = SAFT22kHz8BitMono
                fStream.format.Type = SAFT22kHz8BitMono
            Case Is = SAFT16kHz16BitMono
                fStream.format.Type = SAFT16kHz16BitMono
            Case Is = SAFT16kHz8BitMono
                fStream.format.Type = SAFT16kHz8BitMono
            Case Is = SAFT8kHz16BitMono
                fStream.format.Type = SAFT8kHz16BitMono
            Case Is = SAFT8kHz8BitMono
                fStream.format.Type = SAFT8kHz8BitMono
        End Select
        ' Mode 3 creates the file for writing.
        fStream.open(pus & ".wav", 3, False)

        sapi3.AudioOutputStream = fStream

        ' Called without flags, Speak returns only after rendering finishes, so closing the stream
        ' next completes the file.
        sapi3.Speak(onsei)

        fStream.close()

    End Sub
    ''' <summary>
    ''' Same as sapi_wav_out but with the English rate and volume; it does not apply the replacement
    ''' table and still renders through sapi3 with whichever voice that object holds.
    ''' </summary>
    Public Sub sapi_wav_out_eng(ByVal onsei As String, ByVal sTyle As String, ByVal fNo As String, ByVal no As String)
        Dim fStream As Object
        Dim pus As String
        pus = Form1.myHolderPath & "\data\oto\test\eigo"
        If sTyle = "audio" Then
            pus = Form1.myHolderPath & "\個別録音\" & no & "\" & fNo
        End If
        sapi3.rate = sapi_speed_N_eng + 1
        sapi3.volume = sapi_vol_eng
        fStream = CreateObject("SAPI.SpFileStream")
        Select Case Form1.sapi_Rate
            Case Is = SAFT22kHz16BitMono
                fStream.format.Type = SAFT22kHz16BitMono
            Case Is = SAFT22kHz8BitMono
                fStream.format.Type = SAFT22kHz8BitMono
            Case Is = SAFT16kHz16BitMono
                fStream.format.Type = SAFT16kHz16BitMono
            Case Is = SAFT16kHz8BitMono
                fStream.format.Type = SAFT16kHz8BitMono
            Case Is = SAFT8kHz16BitMono
                fStream.format.Type = SAFT8kHz16BitMono
            Case Is = SAFT8kHz8BitMono
                fStream.format.Type = SAFT8kHz8BitMono
        End Select
        fStream.open(pus & ".wav", 3, False)
        sapi3.AudioOutputStream = fStream
        sapi3.Speak(onsei)
        fStream.close()
    End Sub
    ''' <summary>
    ''' Plays Japanese text with the SAPI voice. kubun 0 shows the elapsed seconds in
    ''' Form1.TextBox6, kubun 999 stores them rounded in n_JIkan, and other values skip timing.
    ''' </summary>
    Public Sub spi_hasei(ByVal onsei As String, ByVal kubun As Integer)
        Dim i As Integer
        With Form1
            For i = 0 To UBound(.yomi_Onsei, 2)
                ' Unlike the other Japanese routines, this uses String.Replace, which matches
                ' case-sensitively.
                onsei = onsei.Replace(.yomi_Onsei(0, i), .yomi_Onsei(1, i))
            Next

        End With

        Try
            sapi.rate = sapi_speed_N + 1
            sapi.volume = sapi_vol

            If kubun = 0 Or kubun = 999 Then
                sw.Reset()
                sw.Start()
            End If
            ' Flag 1 speaks asynchronously, so the loop below controls how long the call lasts.
            sapi.Speak(onsei, 1)
            ' Each pass pumps UI messages and waits up to 10 ms for speech to end, so a stop
            ' request from Form1 is seen within about one pass.
            Do

                Application.DoEvents()
                If Form1.stopFL = True Then
                    sapi.Speak("", SVSFPurgeBeforeSpeak)
                    Exit Do
                End If
            Loop While Not sapi.WaitUntilDone(10)
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  使用できない話者ですので設定確認してください")

        Finally
            If kubun = 0 Or kubun = 999 Then

                sw.Stop()
                Dim time_s As Integer = sw.ElapsedMilliseconds
                ' Example: 2340 ms formats as "2.3", so TextBox6 shows 2.3 and n_JIkan becomes 2.
                myTime = Format(time_s / 1000, "f1")
                If kubun = 0 Then
                    Form1.TextBox6.Text = Math.Round(myTime, 1, MidpointRounding.AwayFromZero)
                ElseIf kubun = 999 Then
                    n_JIkan = Math.Round(Math.Round(myTime, 1, MidpointRounding.AwayFromZero))
                End If
            End If
            oNse_Haseinaka_Flag = False
        End Try

    End Sub
    Public Sub spi_hasei_eng(ByVal onsei As String, ByVal kubun As Integer)
        ' The stopwatch restarts on every call, but only kubun 0 or 999 reads it in Finally.
        sw.Reset()
        sw.Start()
        Try
            sapi2.rate = sapi_speed_N_eng + 1
            sapi2.volume = sapi_vol_eng
            If kubun = 0 Or kubun = 999 Then
                sw.Reset()
                sw.Start()
            End If
            sapi2.Speak(onsei, 1)
            Do

                Application.DoEvents()
                If Form1.stopFL = True Then
                    sapi2.Speak("", SVSFPurgeBeforeSpeak)
                    Exit Do
                End If
            Loop While Not sapi2.WaitUntilDone(10)
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  使用できない話者ですので設定変更してください")
        Finally
            If kubun = 0 Or kubun = 999 Then
                sw.Stop()
                Dim time_s As Integer = sw.ElapsedMilliseconds
                myTime = Format(time_s / 1000, "f1")
                If kubun = 0 Then
                    Form1.TextBox6.Text = Math.Round(myTime, 1, MidpointRounding.AwayFromZero)
                ElseIf kubun = 999 Then
                    e_JIkan = Math.Round(Math.Round(myTime, 1, MidpointRounding.AwayFromZero))
                End If
            End If
            oNse_Haseinaka_Flag = False
        End Try



    End Sub

    ''' <summary>
    ''' Lists desktop voices whose culture is exactly ja-JP into ListView6 with marker "0". The row
    ''' index starts at 0, so subitems land on the right rows only if the list is empty on entry.
    ''' </summary>
    Public Sub s_Koechange()
        Dim s As New SpeechSynthesizer
        Try

            Dim Voice As InstalledVoice
            Dim qq As Short
            '話者の種類表示
            qq = 0
            For Each Voice In s.GetInstalledVoices
                If Voice.VoiceInfo.Culture.Name.Equals("ja-JP") Then
                    Form1.ListView6.Items.Add("0")
                    Form1.ListView6.Items(qq).SubItems.Add(Voice.VoiceInfo.Name)
                    Form1.ListView6.Items(qq).SubItems.Add("Japanese(Japan)")
                    qq += 1
                End If
            Next
            ' Finding no voice only shows a message; a failure to enumerate shows a separate
            ' message in the Catch block.
            If qq = 0 Then MessageBox.Show("disktop型の日本語発声できる音源がありません")

        Catch ex As Exception
            MessageBox.Show("日本語音声モジュールの検出ができなく、本ソフトの利用はできません。" & vbCrLf & "＊本ソフトを「管理者として実行」で起動実行を試してください。" & vbCrLf & "（これでも起動できない場合は、本PCでのご利用はできません）")
        Finally
            s.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' English counterpart for en-US voices in ListView7, with the same empty-list requirement for
    ''' its row index.
    ''' </summary>
    Public Sub s_Koechange_Eng()
        Dim s As New SpeechSynthesizer
        Try

            Dim Voice As InstalledVoice
            Dim qq As Short
            '話者の種類表示
            qq = 0
            For Each Voice In s.GetInstalledVoices
                If Voice.VoiceInfo.Culture.Name.Equals("en-US") Then
                    Form1.ListView7.Items.Add("外")
                    Form1.ListView7.Items(qq).SubItems.Add(Voice.VoiceInfo.Name)
                    Form1.ListView7.Items(qq).SubItems.Add("English(United States)")
                    qq += 1
                End If
            Next
            If qq = 0 Then MessageBox.Show("disktop型の英語の発声できる音源がありません。")
        Catch ex As Exception
            MessageBox.Show("英語音声モジュールの検出ができなく、本ソフトの利用はできません。" & vbCrLf & "＊本ソフトを「管理者として実行」で起動実行を試してください。" & vbCrLf & "（これでも起動できない場合は、本PCでのご利用はできません）")
        Finally
            s.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Plays Japanese text with the desktop voice named in myKoe_name; an unknown name makes
    ''' SelectVoice throw, which the Catch block reports.
    ''' </summary>
    Public Sub s_Hatusei(ByVal onsei As String, ByVal kuBun As Integer)
        Dim i As Integer
        With Form1
            For i = 0 To UBound(.yomi_Onsei, 2)
                onsei = Replace(onsei, .yomi_Onsei(0, i), .yomi_Onsei(1, i), , , CompareMethod.Text)
            Next

        End With
        If kuBun = 0 Or kuBun = 999 Then
            sw.Reset()
            sw.Start()
        End If
        Dim s As New SpeechSynthesizer
        Try
            s.Rate = Speed_N
            s.Volume = myVolume

            s.SelectVoice(myKoe_name)
            s.SpeakAsync(onsei)
            oNse_Haseinaka_Flag = True
            ' Pauses before the first state check; without it the loop could see Ready before
            ' speaking begins and return at once.
            Thread.Sleep(100)
            Do Until s.State = SynthesizerState.Ready
                Thread.Sleep(50)
                Application.DoEvents()
                ' A stop request cancels the queued speech and ends the wait early; Finally still
                ' records the elapsed time.
                If Form1.stopFL = True Then
                    s.SpeakAsyncCancelAll()
                    s.Dispose()
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  使用できない話者ですので設定変更してください")
        Finally
            oNse_Haseinaka_Flag = False
            s.Dispose()
            Select Case kuBun
                Case 0, 999
                    sw.Stop()
                    Dim time_s As Integer = sw.ElapsedMilliseconds
                    ' 200 ms is subtracted before converting: 3260 ms gives 3.06, formatted "3.1",
                    ' and n_JIkan becomes 3.
                    myTime = Format((time_s - 200) / 1000, "f1")
                    If kuBun = 0 Then
                        Form1.TextBox6.Text = Math.Round(myTime, 1, MidpointRounding.AwayFromZero)
                    ElseIf kuBun = 999 Then
                        n_JIkan = Math.Round(Math.Round(myTime, 1, MidpointRounding.AwayFromZero))
                    End If
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Renders Japanese text to a WAV file with the desktop voice, using the same paths as
    ''' sapi_wav_out but the module's sampleRate and bitRate.
    ''' </summary>
    Public Sub s_Hatusei_outWave(ByVal onsei As String, ByVal sTyle As String, ByVal fNo As String, ByVal no As String)
        Dim i As Integer
        With Form1
            For i = 0 To UBound(.yomi_Onsei, 2)
                onsei = Replace(onsei, .yomi_Onsei(0, i), .yomi_Onsei(1, i), , , CompareMethod.Text)
            Next

        End With
        Dim s As New SpeechSynthesizer
        Try
            s.Rate = Speed_N
            s.Volume = myVolume
            s.SelectVoice(myKoe_name)
            Dim pus As String
            pus = Form1.myHolderPath & "\data\oto\test\nihon"
            If sTyle = "audio" Then
                pus = Form1.myHolderPath & "\個別録音\" & no & "\" & fNo
            End If
            If bitRate = 8 Then
                s.SetOutputToWaveFile(pus & ".wav", New Speech.AudioFormat.SpeechAudioFormatInfo(sampleRate, Speech.AudioFormat.AudioBitsPerSample.Eight, Speech.AudioFormat.AudioChannel.Mono))
            Else
                s.SetOutputToWaveFile(pus & ".wav", New Speech.AudioFormat.SpeechAudioFormatInfo(sampleRate, Speech.AudioFormat.AudioBitsPerSample.Sixteen, Speech.AudioFormat.AudioChannel.Mono))
            End If
            ' The loop polls every 100 ms until the synthesizer returns to Ready; disposing it in
            ' Finally releases the wave file output.
            s.SpeakAsync(onsei)
            Thread.Sleep(100)
            Do Until s.State = SynthesizerState.Ready
                Thread.Sleep(100)
                Application.DoEvents()
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.Message & "  waveファイルを作成できませんでした")
        Finally
            s.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' English counterpart of s_Hatusei_outWave; it does not apply the replacement table.
    ''' </summary>
    Public Sub s_Hatusei_eng_outWave(ByVal onsei As String, ByVal sTyle As String, ByVal fNo As String, ByVal no As String)
        Dim s As New SpeechSynthesizer
        Try
            s.Rate = Speed_N_Eng
            s.Volume = myVolume_eng
            s.SelectVoice(myKoe_name_Eng)
            Dim pus As String
            pus = Form1.myHolderPath & "\data\oto\test\eigo"
            If sTyle = "audio" Then
                pus = Form1.myHolderPath & "\個別録音\" & no & "\" & fNo
            End If
            If bitRate = 8 Then
                s.SetOutputToWaveFile(pus & ".wav", New Speech.AudioFormat.SpeechAudioFormatInfo(sampleRate, Speech.AudioFormat.AudioBitsPerSample.Eight, Speech.AudioFormat.AudioChannel.Mono))
            Else
                s.SetOutputToWaveFile(pus & ".wav", New Speech.AudioFormat.SpeechAudioFormatInfo(sampleRate, Speech.AudioFormat.AudioBitsPerSample.Sixteen, Speech.AudioFormat.AudioChannel.Mono))
            End If
            s.SpeakAsync(onsei)
            Thread.Sleep(100)
            Do Until s.State = SynthesizerState.Ready
                Thread.Sleep(100)
                Application.DoEvents()
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.Message & "  waveファイルを作成できませんでした")
        Finally
            s.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' English desktop playback timed with sw2; results go to TextBox6 for kuBun 0 or to e_JIkan
    ''' for 999.
    ''' </summary>
    Public Sub s_Hatusei_eng(ByVal onsei As String, ByVal kuBun As Integer)
        If kuBun = 0 Or kuBun = 999 Then
            sw2.Reset()
            sw2.Start()
        End If
        Dim s As New SpeechSynthesizer
        Try
            s.Rate = Speed_N_Eng
            s.Volume = myVolume_eng
            s.SelectVoice(myKoe_name_Eng)
            s.SpeakAsync(onsei)
            oNse_Haseinaka_Flag = True
            Thread.Sleep(100)
            Do Until s.State = SynthesizerState.Ready
                Thread.Sleep(50)
                Application.DoEvents()
                If Form1.stopFL = True Then
                    s.SpeakAsyncCancelAll()
                    s.Dispose()
                    sw2.Stop()
                    Exit Do

                End If
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  使用できない話者ですので設定変更してください")
        Finally
            oNse_Haseinaka_Flag = False
            s.Dispose()
            Select Case kuBun
                Case 0, 999
                    sw2.Stop()
                    Dim time_s As Integer = sw2.ElapsedMilliseconds
                    ' Here 400 ms is subtracted: 3260 ms gives 2.86, formatted "2.9", and e_JIkan
                    ' becomes 3.
                    myTime = Format((time_s - 400) / 1000, "f1")
                    If kuBun = 0 Then
                        Form1.TextBox6.Text = Math.Round(myTime, 1, MidpointRounding.AwayFromZero)
                    ElseIf kuBun = 999 Then
                        e_JIkan = Math.Round(Math.Round(myTime, 1, MidpointRounding.AwayFromZero))
                    End If
            End Select
        End Try
    End Sub

End Module
