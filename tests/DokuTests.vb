Imports System.Reflection

''' <summary>The incident documentation: FrmEDoku and its windows, logged in to the server stand-in (port 12001).</summary>
Public Class DokuTests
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
        Ui(Sub()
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
           End Sub)
        Dim eid As String = Ui(Function() EDAkt.EID)
        Quittiert(Ui(Function() Zeile(15)), "B1 Kleinbrand")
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
                         Assert.Contains("Nord", D.cmbMeldungAbschnitt.Items.Cast(Of Object).Select(Function(x) x.ToString))
                         Return Zeile(31)
                     End Function), "Meier")
        Ui(Sub()
               p.Close()
               a.Close()
           End Sub)
    End Sub
End Class
