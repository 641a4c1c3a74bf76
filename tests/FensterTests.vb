''' <summary>Smaller windows: coordinates and address search, phone book.</summary>
Public Class FensterTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        EinsatzSchliessen()
    End Sub

    <Fact>
    Public Sub GeoUmrechnenSuchenZielSetzen()
        Karte()
        Dim g = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmGeo)
        Ui(Sub()
               g.Show()
               g.SetzeDEC(50.2, 9.185)
           End Sub)
        ' 50.2 N = 50° 12' 0'', 9.185 E = 9° 11' 6''; UTM/MGRS zone 32U.
        Assert.Equal("50 12 0 9 11 6", Ui(Function() String.Join(" ", g.txtSGMSNg.Text, g.txtSGMSNm.Text, g.txtSGMSNs.Text, g.txtSGMSEg.Text, g.txtSGMSEm.Text, g.txtSGMSEs.Text)))
        Assert.Equal("32U", Ui(Function() g.txtSUTMZ.Text))
        ' Address search (Nominatim through the proxy) lists the street; set target takes its position.
        Ui(Sub()
               g.txtAdresse.Text = "Schulstraße Musterstadt"
               g.btnGeoCodeOSM.PerformClick()
           End Sub)
        Assert.Contains("Schulstraße", Ui(Function() g.lvwResults.Items(0).SubItems(1).Text))
        Ui(Sub() g.btnSetzeZiel.PerformClick())
        Assert.Equal(50.2, Ui(Function() EinsatzAkt.ZielN), 1)
        Assert.Equal(9.17, Ui(Function() EinsatzAkt.ZielE), 1)
        Ui(Sub() g.Hide())
    End Sub

    <Fact>
    Public Sub TelefonbuchFuelltEigentuemer()
        Dim ed = TELTests.EinsatzOeffnen()
        Dim t = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuTelefon)
        Ui(Sub()
               t.EinsatzIDTelefon = EDAkt.EID
               t.Show()
               t.txtName.Text = "Mustermann"
               t.txtOrt.Text = "Musterstadt"
               t.txtStrasse.Text = ""
               t.txtNr.Text = ""
               t.btnSuche.PerformClick()
               t.lstErgebnis.SelectedIndex = 0
               t.btnEigent.PerformClick()
           End Sub)
        Assert.Contains("Max Mustermann, Hauptstraße 12, Musterstadt", Ui(Function() ed.txtEigentümer.Text))
        Assert.True(TELTests.ServerSah(Ui(Function() EDAkt.EID), 22, "Mustermann"))
        Ui(Sub() t.Close())
    End Sub
    <Fact>
    Public Sub AnmeldungSpeichernStartwerteVerbinden()
        Dim ed As FrmEDoku = TELTests.EinsatzOeffnen()
        Dim l As FrmLogin = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmLogin)
        Try
            ' Another user: the documentation link is dropped and logs in again with it.
            Ui(Sub()
                   l.Show()
                   l.chkEdSpeichern.Checked = False
                   l.txtEdUser.Text = "einsatz1" : l.txtEdPasswort.Text = "geheim1"
                   l.btnSpeichern.PerformClick()
               End Sub)
            Assert.Equal("einsatz1", EDUserName)
            Assert.Equal(0, Ui(Function() EDAkt.Aktiv))
            Assert.True(Warte(Function() ed.cl.IsConnected And ed.lblClientStatus.Text.StartsWith("Online")))
            ' The start values come from the configuration file.
            Ui(Sub()
                   l.btnEdStarteinstellungen.PerformClick()
                   Assert.Equal("127.0.0.1:12001", l.cmbEdServer1.Text)
                   Assert.Equal("test", l.txtEdUser.Text)
                   l.btnSpeichern.PerformClick()
               End Sub)
            Assert.Equal("test", EDUserName)
        Finally
            Ui(Sub() l.Hide())
        End Try
    End Sub
    <Fact>
    Public Sub SchnelltastenOeffnenDieFenster()
        TELTests.EinsatzOeffnen()
        Dim q As FrmQuickButton = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmQuickButton)
        Dim fenster() As Form = Ui(Function() New Form() {Global.MITARO.My.MyProject.Forms.FrmEDokuLage, Global.MITARO.My.MyProject.Forms.FrmEDokuPersonal, Global.MITARO.My.MyProject.Forms.FrmEDokuPatienten, Global.MITARO.My.MyProject.Forms.FrmEDokuEinheiten})
        Try
            Ui(Sub()
                   q.Show()
                   q.btnLage.PerformClick() : q.btnPersonal.PerformClick() : q.btnPatienten.PerformClick() : q.btnEinheiten.PerformClick()
               End Sub)
            Assert.True(Ui(Function() fenster.All(Function(f) f.Visible)))
        Finally
            Ui(Sub()
                   For Each f As Form In fenster : f.Hide() : Next
                   q.btnClose.PerformClick()
               End Sub)
        End Try
    End Sub
    <Fact>
    Public Sub SdsAnFahrzeugUeberStatusserver()
        Dim f As Form1 = Karte()
        Assert.True(Warte(Function() f.cl.IsConnected))
        ' A second status client hears what the server relays (an SDS comes back as SDSIN).
        Dim Gehoert As New Text.StringBuilder, Zweiter As New TCPClientAHK
        AddHandler Zweiter.ReceivedData, Sub(d)
                                             SyncLock Gehoert
                                                 Gehoert.Append(d)
                                             End SyncLock
                                         End Sub
        Zweiter.Connect("127.0.0.1", 12000)
        Dim s As FrmSDS = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmSDS)
        Try
            Ui(Sub()
                   ' A TETRA device in mode 0, as the TETRAcontrol link reports it.
                   TCdev.Add(New TETRAgeraetClass With {.Idx = 2, .Mode = 0})
                   s.Show()
                   s.cmbSDSEmpf.SelectedItem = "Florian Musterstadt 1/19-1"
                   Assert.Equal("2345678", s.lblISSI.Text)
                   s.txtSDStext.Text = "Bitte melden"
                   s.btnSenden.PerformClick()
               End Sub)
            Assert.True(Warte(Function()
                                  SyncLock Gehoert
                                      Return Gehoert.ToString.Contains(":TC:" & Delimiter & "SDSIN" & Delimiter & "0" & Delimiter & "2345678" & Delimiter & "Bitte melden")
                                  End SyncLock
                              End Function))
        Finally
            Zweiter.Disconnect()
            Ui(Sub()
                   TCdev.Clear()
                   s.Hide()
               End Sub)
        End Try
    End Sub
    <Fact>
    Public Sub KreisZeichnenUndSpeichern()
        TELTests.EinsatzOeffnen()
        Dim f As Form1 = Karte()
        Dim z As FrmZeichnen = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmZeichnen)
        Dim maus As Action(Of String, Point) = Sub(m, p)
                                                   ' The map reads the real cursor position, so it is moved first.
                                                   Cursor.Position = f.PictureBox1.PointToScreen(p)
                                                   GetType(Control).GetMethod(m, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
                                               End Sub
        Try
            Ui(Sub()
                   z.Show()
                   z.btnKreis.PerformClick()
                   Dim m As Point = f.PictureBox1.PointToClient(f.Panel1.PointToScreen(New Point(f.Panel1.Width \ 2, f.Panel1.Height \ 2)))
                   maus("OnMouseDown", m)
                   maus("OnMouseMove", m + New Size(60, 0))
                   maus("OnMouseUp", m + New Size(60, 0))
                   Assert.StartsWith("Kreis", z.txtDaten.Text)
                   z.btnSpeichern.PerformClick()
               End Sub)
            ' The circle goes out as type 66 and comes back from the server into the list.
            Assert.True(TELTests.ServerSah(Ui(Function() EDAkt.EID), 66, ""))
            Assert.True(Warte(Function() edZeichnenColl.Any(Function(o) o.Typ = 1)))
        Finally
            Ui(Sub() z.Hide())
        End Try
    End Sub
End Class
