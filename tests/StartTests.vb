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
