Public Class StartTests
    <Fact>
    Public Sub MainWindowListsVoicesSettingsSoundsAndSentences()
        Ui.Run(Sub()
                   Dim f = Ui.F
                   Assert.True(f.ListView6.Items.Count >= 2)
                   Assert.Equal("eSpeak Japanese", Global.nareter.Module1.myKoe_name)
                   Assert.Equal("5", f.ComboBox1.Text)
                   Assert.Contains(f.ListView3.Items.Cast(Of ListViewItem), Function(i) i.Text = "chime.wav" AndAlso i.SubItems(1).Text = "1")
               End Sub)
    End Sub
End Class
