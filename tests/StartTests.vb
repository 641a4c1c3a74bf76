''' <summary>The start: the map window reads the sample configuration and data files.</summary>
Public Class StartTests
    <Fact>
    Public Sub KarteStartetMitFahrzeugenUndTimern()
        Dim f As Form1 = Karte()
        Assert.Equal("HLF 20", Ui(Function() Fzg(0).Name))
        Assert.Equal("Florian Musterstadt 1/33-1", Ui(Function() Fzg(1).Funkrufname))
        Assert.Equal("Wache", Ui(Function() f.mniFzgUebersicht1.Text))
        Assert.True(Ui(Function() f.TimerUpdate.Enabled And f.TimerCheckConnect.Enabled))
        Assert.Contains("DEMO", Ui(Function() f.Text))
        ' The status server link comes up from the connect timer.
        Assert.True(Warte(Function() f.cl.IsConnected))
        Assert.True(Ui(Function() Orte(0).Ort = "Musterstadt" And OrteStr(0) IsNot Nothing))
    End Sub
End Class

''' <summary>The configuration file sets the settings; no key or setting opens the licence.</summary>
Public Class KonfigurationTests
    <Fact>
    Public Sub LizenzBleibtGeschlossen()
        Karte()
        Dim datei As String = IO.Path.GetTempFileName
        IO.File.WriteAllLines(datei, {"# Test", "Lizenz=ABCDE-12345-FGHIJ", "DemoMode=0", "DemoRunTime=99999", "EDServer2Port=12345", "edFarbeAbschn1=#FF0000", "HeimatPosition=51.5000;7.2500"})
        Dim alt As String = FileNameConfigFULL, altLic As LicenceClass = Lic, altFarbe As Color = edFarbeAbschn1
        Try
            Ui(Sub()
                   FileNameConfigFULL = datei
                   KonfigurationLaden()
               End Sub)
            Assert.Equal(12345, EDServer2Port)
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb, edFarbeAbschn1.ToArgb)
            Assert.Equal(51.5F, HeimatPosition.Y)
            Assert.Equal("ABCDE-12345-FGHIJ", Lic.KeyString)
            Assert.False(Lic.TELModul)
            Assert.Contains("DEMO", Lic.Name)
            Assert.True(DemoMode > 0 And DemoRunTime = 60)
        Finally
            Ui(Sub()
                   FileNameConfigFULL = alt
                   EDServer2Port = 0 : Lic = altLic : edFarbeAbschn1 = altFarbe
                   KonfigurationLaden()
               End Sub)
            IO.File.Delete(datei)
        End Try
    End Sub
End Class
