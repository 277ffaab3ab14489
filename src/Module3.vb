' Plays a file from the data\oto folder in Form1's embedded media player.
Option Explicit On
Module Module3

    Public Sub s_AXsaisei(ByVal otoName As String)
        Dim fn As String
        fn = Form1.myHolderPath & "\data\oto\" & otoName
        Form1.AxWindowsMediaPlayer2.URL = fn
    End Sub

End Module
