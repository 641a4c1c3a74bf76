''' <summary>Web services through the program's proxy setting (the web stand-in): distance and weather for the incident.</summary>
Public Class WebTests
    <Fact>
    Public Sub EntfernungUndWetterKommenInDenEinsatz()
        ' An incident from the documentation server: its list row gives this client write permission.
        Dim d As FrmEDoku = TELTests.EinsatzOeffnen()
        Ui(Sub()
               EDAkt.Strasse = "Schulstrasse"
               EDAkt.ZielN = 50.206 : EDAkt.ZielE = 9.187
           End Sub)
        Try
            Assert.True(Warte(Function() EListe(EListeNr(EDAkt.EID)) IsNot Nothing AndAlso EListe(EListeNr(EDAkt.EID)).Berechtigung = 2))
            Ui(Sub()
                   ' https: the directions reply gives the distance from the station in km.
                   d.btnGetEntfernung.PerformClick()
                   ' The weather button sits on its own tab, which must be showing to be clicked.
                   Dim c As Control = d.btnGetWeather
                   Do Until TypeOf c Is TabPage : c = c.Parent : Loop
                   Dim reiter As TabControl = CType(c.Parent, TabControl), vorher As TabPage = reiter.SelectedTab
                   reiter.SelectedTab = CType(c, TabPage)
                   d.btnGetWeather.PerformClick()
                   reiter.SelectedTab = vorher
               End Sub)
            Assert.True(Ui(Function() Val(EDAkt.Entfernung.Replace(",", ".")) > 0))
            Assert.True(Warte(Function() EDAkt.Wetter.Contains("°C") And d.txtWetter.Text = EDAkt.Wetter))
        Finally
            EinsatzSchliessen()
        End Try
    End Sub
End Class
