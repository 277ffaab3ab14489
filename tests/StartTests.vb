''' <summary>
''' Checks what the main window shows once loaded: at least two voices in ListView6 with eSpeak
''' Japanese current, 21 speed choices in ComboBox3, exactly the two English voices by their second
''' column, and chime.wav listed with "1" beside it.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowListsVoicesSettingsSoundsAndSentences()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Assert.True(f.ListView6.Items.Count >= 2)
                   Assert.Equal("eSpeak Japanese", Global.nareter.Module1.myKoe_name)
                   Assert.Equal(21, f.ComboBox3.Items.Count)
                   Assert.Equal({"eSpeak English", "eSpeak SAPI English"}, f.ListView7.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
                   Assert.Contains(f.ListView3.Items.Cast(Of ListViewItem), Function(i) i.Text = "chime.wav" AndAlso i.SubItems(1).Text = "1")
               End Sub)
    End Sub
End Class
