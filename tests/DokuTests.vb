Imports System.Reflection

''' <summary>The incident documentation: FrmEDoku and its windows, logged in to the server stand-in (port 12001).</summary>
Public Class DokuTests
    Implements IDisposable

    ''' <summary>After each test no incident is open, as before it (the map's other tests draw without one).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               D.EinsatzDokuDatenLoeschen()
               D.EinsatzDokuFelderAktiv(False)
           End Sub)
    End Sub

    Private Shared ReadOnly Property D As FrmEDoku
        Get
            Return Global.MITARO.My.MyProject.Forms.FrmEDoku
        End Get
    End Property

    ''' <summary>Shows the documentation window and waits for its connect timer to log in (user test/test).</summary>
    Private Shared Sub Anmelden()
        Karte()
        Ui(Sub() D.Show())
        ' The login (type 4) goes out in the same step that sets "Online 1".
        Assert.True(Warte(Function() D.lblClientStatus.Text.StartsWith("Online ")))
    End Sub

    ''' <summary>Calls a non-public member (event raisers, private handlers) on the UI thread's objects.</summary>
    Private Shared Function Rufe(o As Object, Name As String, ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, a.Select(Function(x) x.GetType).ToArray, Nothing).Invoke(o, a)
    End Function

    ''' <summary>The send queue (ZuSenden) line of this type for the open incident, or Nothing.</summary>
    Private Shared Function Zeile(Typ As Integer) As String
        Dim q As Collection = GetType(FrmEDoku).GetField("ZuSenden", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(D)
        Return q.Cast(Of String).LastOrDefault(Function(z) z.StartsWith(EDAkt.EID & Delimiter) And z.Split(Delimiter)(3) = CStr(Typ))
    End Function

    ''' <summary>The line was queued; the server's echo takes it out of the queue.</summary>
    Private Shared Sub Quittiert(z As String, Inhalt As String)
        Assert.NotNull(z)
        Assert.Contains(Inhalt, z)
        Dim q As Collection = Ui(Function() GetType(FrmEDoku).GetField("ZuSenden", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(D))
        Assert.True(Warte(Function() Not q.Contains(z)))
    End Sub

    ''' <summary>A fresh incident opened as FrmNeuerEinsatz opens it (EinsatzNeuAnlegen); returns its EID.</summary>
    Private Shared Function Einsatz(Ort As String) As String
        Anmelden()
        Return Ui(Function()
                      D.EinsatzDokuDatenLoeschen()
                      EDAkt.Aktiv = 1
                      EDAkt.EID = Now.ToString("yyyyMMddHHmmssfff") & EigeneID
                      EDAkt.Ort = Ort
                      EDAkt.ZeitBeginn = Now
                      D.EinsatzNeuAnlegen()
                      Return EDAkt.EID
                  End Function)
    End Function

    <Fact>
    Public Sub NeuerEinsatzWirdAngelegtUndQuittiert()
        Anmelden()
        Dim n As FrmNeuerEinsatz = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmNeuerEinsatz)
        Ui(Sub()
               D.btnEinsaetze.PerformClick()
               Global.MITARO.My.MyProject.Forms.FrmEDokuEListe.btnEinsatzNeu.PerformClick()
           End Sub)
        Dim z As String = Ui(Function()
               Assert.True(n.Visible)
               Assert.Contains("Nachbardorf", n.cmbOrt.Items.Cast(Of String))
               Assert.Contains("B1 Kleinbrand", n.cmbStichwort.Items.Cast(Of String))
               n.cmbOrt.Text = "musterstadt"
               Rufe(n, "UpdateStrasse", False)
               Assert.Equal("Musterstadt", n.cmbOrt.Text)
               Assert.Contains("Schulstrasse", n.cmbStrasse.Items.Cast(Of String))
               n.cmbStrasse.Text = "Schulstrasse"
               n.txtHausnr.Text = "7"
               n.cmbStichwort.Text = "B1 Kleinbrand"
               n.chkHaupteinsatz.Checked = False
               n.btnOkay.PerformClick()
               Assert.False(n.Visible)
               Assert.Equal("Schulstrasse", EinsatzAkt.Strasse)
               Assert.Equal("Musterstadt", EDAkt.Ort)
               Assert.Equal("Schulstrasse", D.cmbStrasse.Text)
               Return Zeile(15)
           End Function)
        Dim eid As String = Ui(Function() EDAkt.EID)
        Quittiert(z, "B1 Kleinbrand")
        ' The server lists the new incident (type 3) in the incident list.
        Assert.True(Warte(Function() EListe.Any(Function(e) e IsNot Nothing AndAlso e.EID = eid AndAlso e.Strasse = "Schulstrasse")))
    End Sub

    <Fact>
    Public Sub EinsatzAusListeOeffnenFilternSortieren()
        Dim eid As String = Einsatz("Nachbardorf")
        Quittiert(Ui(Function()
                         D.MeldungAdd("", "Info", "ELW", "Leitstelle", "", "Listentest")
                         Return Zeile(51)
                     End Function), "Listentest")
        Dim eid2 As String = Einsatz("Musterstadt")
        Assert.True(Warte(Function() EListe.Any(Function(e) e IsNot Nothing AndAlso e.EID = eid2 AndAlso e.Ort = "Musterstadt")))
        Dim l As FrmEDokuEListe = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuEListe)
        Ui(Sub()
               D.btnEinsaetze.PerformClick()
               l.txtFilter.Text = "Nachbardorf"
           End Sub)
        Assert.True(Warte(Function() l.lvwEListe.Items.Count > 0 AndAlso l.lvwEListe.Items.Cast(Of ListViewItem).All(Function(i) i.SubItems(2).Text = "Nachbardorf")))
        Ui(Sub()
               l.txtFilter.Text = ""
               l.UpdateListView()
               Rufe(l.lvwEListe, "OnColumnClick", New ColumnClickEventArgs(2))
               Assert.StartsWith("> ", l.ColOrt.Text)
               Assert.NotEqual("Nachbardorf", l.lvwEListe.Items(0).SubItems(2).Text)
               Assert.Equal("Nachbardorf", l.lvwEListe.Items(l.lvwEListe.Items.Count - 1).SubItems(2).Text)
               l.lvwEListe.Items.Cast(Of ListViewItem).First(Function(i) i.Tag.ToString = eid).Selected = True
               l.btnUebernehmen.PerformClick()
               Assert.Equal(eid, EDAkt.EID)
               Assert.False(l.Visible)
           End Sub)
        ' Opening (type 1) makes the server replay the incident's log.
        Assert.True(Warte(Function() D.cmbOrt.Text = "Nachbardorf" And D.lvwMeldungen.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(5).Text = "Listentest")))
    End Sub

    <Fact>
    Public Sub KopfdatenUndMeldungen()
        Einsatz("Musterstadt")
        Quittiert(Ui(Function()
                         D.txtHausnr.Text = "12"
                         Rufe(D.txtHausnr, "OnLeave", EventArgs.Empty)
                         Assert.Equal("12", EDAkt.Hausnummer)
                         Return Zeile(13)
                     End Function), "12")
        Quittiert(Ui(Function()
                         For Each t As String In {"Zweite", "Erste"}
                             D.cmbMeldungTyp.Text = "Info"
                             D.cmbMeldungText.Text = t
                             D.btnMeldungAdd.PerformClick()
                         Next
                         Assert.Contains(EDAkt.Meldungen, Function(m) m IsNot Nothing AndAlso m.EndsWith("Zweite" & Delimiter2))
                         Return Zeile(51)
                     End Function), "Erste")
        Ui(Sub()
               Rufe(D.lvwMeldungen, "OnColumnClick", New ColumnClickEventArgs(5))
               Assert.Equal("Erste", D.lvwMeldungen.Items(0).SubItems(5).Text)
               D.lvwMeldungen.Items(1).Selected = True
               Rufe(D.lvwMeldungen, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal("Zweite", D.cmbMeldungText.Text)
               Assert.Equal("Zweite", Global.MITARO.My.MyProject.Forms.FrmEDokuMeldungEdit.txtMeldungText.Text)
           End Sub)
        Quittiert(Ui(Function()
                         D.btnZeitEndeNow.PerformClick()
                         Assert.InRange(Now.Subtract(EDAkt.ZeitEnde).TotalSeconds, 0, 5)
                         Assert.Equal(Now.ToString("dd.MM.yy HH:mm"), D.txtZeitEnde.Text)
                         Return Zeile(17)
                     End Function), EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm"))
    End Sub
    <Fact>
    Public Sub EinheitenPersonalMaterialGruppen()
        Einsatz("Musterstadt")
        Dim f As FrmEDokuEinheiten = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuEinheiten)
        Quittiert(Ui(Function()
                         D.btnEinheiten.PerformClick()
                         f.cmbRufname.Text = "ELW 1"
                         f.txtStaerke.Text = "1/2/3"
                         Rufe(f.lblZeitS3, "OnClick", EventArgs.Empty)
                         Assert.Equal(Now.ToString("HH:mm"), f.mtxtS3Zeit.Text)
                         f.btnOK.PerformClick()
                         Assert.Contains(f.lvwEinheiten.Items.Cast(Of ListViewItem), Function(i) i.Text = "ELW 1")
                         Return Zeile(42)
                     End Function), "ELW 1" & Delimiter2 & "1/2/3")
        Assert.NotEqual("", Ui(Function() GetElem(EDAkt.Einheiten.First(Function(x) x IsNot Nothing AndAlso x.StartsWith("ELW 1")), 6, Delimiter2)))
        Dim p As FrmEDokuPersonal = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuPersonal)
        Quittiert(Ui(Function()
                         D.btnPersonal.PerformClick()
                         p.cmbName.Text = "Max Muster"
                         p.cmbEinheit.Text = "ELW 1"
                         p.btnOK.PerformClick()
                         Assert.Contains(EDAkt.Personal, Function(x) x IsNot Nothing AndAlso x.StartsWith("Max Muster" & Delimiter2 & "ELW 1"))
                         Assert.Equal(1, p.lvwPersonal.Items.Count)
                         Return Zeile(43)
                     End Function), "Max Muster")
        Dim m As FrmEDokuMat = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuMat)
        Quittiert(Ui(Function()
                         D.btnMaterial.PerformClick()
                         m.cmbMaterial.Text = "Schlauch B"
                         m.txtAnzahl.Text = "3"
                         m.btnOK.PerformClick()
                         Assert.Contains(EDAkt.Material, Function(x) x IsNot Nothing AndAlso x.StartsWith("Schlauch B" & Delimiter2 & "3"))
                         Return Zeile(44)
                     End Function), "Schlauch B")
        ' Groups come from the server (type 7); the dialog's OK sets what mnuBerechtigungen then sends as 111.
        Quittiert(Ui(Function()
                         D.ProcData(Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & "SERVER" & Delimiter & "7" & Delimiter & "+" & Delimiter & "G1" & Delimiter & "G2")
                         Dim g As FrmEDokuGruppen = Global.MITARO.My.MyProject.Forms.FrmEDokuGruppen
                         g.Show()
                         g.cmbGruppePRI.SelectedIndex = 0
                         g.clbGruppenRW.SetItemChecked(1, True)
                         g.btnOK.PerformClick()
                         g.Hide()
                         D.SendeUpdate(MitaroListTyp.Gruppen)
                         Return Zeile(111)
                     End Function), "G1" & Delimiter2 & "$G2$" & Delimiter2)
        Ui(Sub()
               f.Close()
               p.Close()
               m.Close()
           End Sub)
    End Sub
    <Fact>
    Public Sub PatientenAuftraegeAbschnitte()
        Einsatz("Musterstadt")
        Dim p As FrmEDokuPatienten = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuPatienten)
        Quittiert(Ui(Function()
                         D.mnuFenPatienten.PerformClick()
                         p.btnNeu.PerformClick()
                         Assert.NotEqual("", p.txtNummer.Text)
                         p.txtNachname.Text = "Muster"
                         p.rbnLeicht.Checked = True
                         p.btnOK.PerformClick()
                         Assert.Contains(EDAkt.Patienten, Function(x) x IsNot Nothing AndAlso x.Contains("Muster"))
                         Return Zeile(46)
                     End Function), "Muster")
        Dim a As FrmEDokuAuftraege = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuAuftraege)
        Quittiert(Ui(Function()
                         D.btnAuftraege.PerformClick()
                         a.btnNeu.PerformClick()
                         a.txtAuftrag.Text = "Wasser holen"
                         Rufe(a.txtAuftrag, "OnLeave", EventArgs.Empty)
                         a.btnZeitTermin30.PerformClick()
                         a.btnOkay.PerformClick()
                         Dim au As EDokuAuftragClass = AuftrColl.Cast(Of EDokuAuftragClass).Single(Function(x) x.AuftrText = "Wasser holen")
                         Assert.InRange(au.AuftrZeitTermin.Subtract(Now).TotalMinutes, 29, 30)
                         Return Zeile(45)
                     End Function), "Wasser holen")
        Dim ab As FrmEDokuAbschnitte = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuAbschnitte)
        Quittiert(Ui(Function()
                         D.btnAbschnitt.PerformClick()
                         ab.cmbName1.Text = "Nord"
                         ab.txtLeiter1.Text = "Meier"
                         ab.btnOkay.PerformClick()
                         Assert.StartsWith("Nord" & Delimiter2, EDAkt.Abschnitte(1))
                         Assert.Contains("1: Nord", D.cmbMeldungAbschnitt.Items.Cast(Of Object).Select(Function(x) x.ToString))
                         Return Zeile(31)
                     End Function), "Meier")
        Ui(Sub()
               p.Close()
               a.Close()
           End Sub)
    End Sub
    <Fact>
    Public Sub ExportUndImport()
        Dim eid As String = Einsatz("Nachbardorf")
        Quittiert(Ui(Function()
                         D.MeldungAdd("", "Info", "ELW", "Leitstelle", "", "Exporttest")
                         Return Zeile(51)
                     End Function), "Exporttest")
        Dim f As String = IO.Path.Combine(IO.Path.GetTempPath, "doku_export.mitaro")
        Ui(Sub()
               Dim x As FrmEDokuEinsExport = Global.MITARO.My.MyProject.Forms.FrmEDokuEinsExport
               x.Show()
               x.chk11.Checked = False
               Rufe(x, "EinsatzExport", f)
               x.Close()
               For Each a In {"XML", "JSON"}
                   Rufe(D, "EinsatzExport" & a, f & "." & a)
               Next
               Rufe(D, "MeldungenExportCSV", f & ".csv")
           End Sub)
        Dim z() As String = IO.File.ReadAllLines(f, Text.Encoding.Default)
        Assert.Contains(z, Function(l) l.StartsWith(eid & Delimiter) And l.EndsWith("Exporttest" & Delimiter2))
        Assert.DoesNotContain(z, Function(l) l.Split(Delimiter)(3) = "11")
        For Each a In {".XML", ".JSON", ".csv"}
            Assert.Contains("Exporttest", IO.File.ReadAllText(f & a))
            IO.File.Delete(f & a)
        Next
        ' Template (1): a new incident from the file; add (2): the file's records go into the open incident.
        Assert.True(Ui(Function() D.EinsatzImport(f, 1, Now)) > 0)
        Assert.True(Warte(Function() EinsatzColl.Cast(Of EDokuClass).Any(Function(e) e.EID <> eid And e.Meldungen.Any(Function(m) m IsNot Nothing AndAlso m.Contains("Exporttest")))))
        Einsatz("Musterstadt")
        Assert.True(Ui(Function() D.EinsatzImport(f, 2, Now)) > 0)
        Assert.True(Warte(Function() D.lvwMeldungen.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(5).Text = "Exporttest")))
    End Sub

    <Fact>
    Public Sub MailUndZweiterClient()
        Dim eid As String = Einsatz("Musterstadt")
        ' A second client (user einsatz1) gets what this one sends and its own lines reach this one.
        Dim c As New TCPClientAHK
        Dim empfangen As New Text.StringBuilder
        AddHandler c.ReceivedData, Sub(t)
                                       SyncLock empfangen
                                           empfangen.Append(t)
                                       End SyncLock
                                   End Sub
        c.Connect(EDServer1Adr, EDServer1Port)
        c.SendData(Encrypt(Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & "ZWEI" & Delimiter & "4" & Delimiter & "+" & Delimiter & "einsatz1" & Delimiter2 & "geheim1" & Delimiter2 & "Zwei" & Delimiter2 & "0", edServerKey) & vbCrLf)
        Assert.True(Warte(Function() empfangen.ToString.Contains("MAIL0")))
        Ui(Sub() D.MeldungAdd("", "Info", "ELW", "Leitstelle", "", "An alle"))
        Assert.True(Warte(Function() empfangen.ToString.Contains("An alle")))
        c.SendData(Encrypt(eid & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & "ZWEI" & Delimiter & "51" & Delimiter & "+" & Delimiter & "Info" & Delimiter2 & Delimiter2 & "RTW" & Delimiter2 & "ELW" & Delimiter2 & "Vom Zweiten" & Delimiter2, edServerKey) & vbCrLf)
        Assert.True(Warte(Function() D.lvwMeldungen.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(5).Text = "Vom Zweiten")))
        c.Disconnect()
        ' Mail request (type 8): the server gets the incident, the options and the addresses.
        Dim aus As New IO.StringWriter
        Dim alt As IO.TextWriter = Console.Out
        Console.SetOut(aus)
        Try
            Ui(Sub()
                   Dim m As FrmEDokuSendeMail = Global.MITARO.My.MyProject.Forms.FrmEDokuSendeMail
                   m.MailEID = EDAkt.EID
                   m.Show()
                   m.lvwEmpf.Items.Add("wehr@example.org", "wehr@example.org", 0)
                   m.btnSenden.Enabled = True
                   m.btnSenden.PerformClick()
               End Sub)
            Assert.True(Warte(Function() aus.ToString.Contains(eid & Delimiter) AndAlso aus.ToString.Contains(Delimiter & "8" & Delimiter & CInt(MailOptionen.Alle) & Delimiter & "wehr@example.org")))
        Finally
            Console.SetOut(alt)
        End Try
    End Sub
    <Fact>
    Public Sub LagebildAbschnitteFahrzeugeMeldungenPatienten()
        Einsatz("Musterstadt")
        Dim l As FrmEDokuLage = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDokuLage)
        Dim Feld = Function(n As String) GetType(FrmEDokuLage).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic)
        Ui(Sub()
               D.EinheitenUpdate("HLF 1" & Delimiter2 & "0/1/8" & Delimiter2 & "1: ", True)
               D.mnuFenLage.PerformClick()
           End Sub)
        Assert.True(Warte(Function() l.flpFzgA1.Controls.Cast(Of Control).Any(Function(c) c.Tag.ToString = "HLF 1") And l.lblStaerkeA1.Text = "0/1/8"))
        ' The unit's menus (as a click on its label opens them): to section 2, then status 3 with a message.
        Quittiert(Ui(Function()
                         Feld("FzgSelected").SetValue(l, "HLF 1")
                         Feld("AbschnSelected").SetValue(l, l.flpFzgA2.Tag)
                         l.mniFzgAbschnitt2.PerformClick()
                         l.mniFzgStatus3.PerformClick()
                         Return Zeile(42)
                     End Function), "HLF 1" & Delimiter2 & "0/1/8" & Delimiter2 & "2:")
        Assert.True(Warte(Function() l.flpFzgA2.Controls.Cast(Of Control).Any(Function(c) c.Tag.ToString = "HLF 1")))
        Ui(Sub()
               D.MeldungAdd("", "Info", "ELW", "Leitstelle", "1: ", "Abschnitt eins")
               Rufe(l.lblA2Name, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               Assert.Equal(1, l.lvwMeldungen.Items.Count)
               Assert.StartsWith("Status 3", l.lvwMeldungen.Items(0).SubItems(5).Text)
               Rufe(l.lblA2Name, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               Assert.Equal(2, l.lvwMeldungen.Items.Count)
               D.PatientenUpdate("1" & Delimiter2 & "Muster" & Delimiter2 & "" & Delimiter2 & "" & Delimiter2 & "1", True)
           End Sub)
        Assert.True(Warte(Function() l.lblAnzLeicht.Text = "1"))
        Ui(Sub() l.Close())
    End Sub
End Class
