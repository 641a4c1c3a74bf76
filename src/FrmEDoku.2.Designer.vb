Partial Class FrmEDoku
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDoku))
        Me.Menu1 = New System.Windows.Forms.MenuStrip()
        Me.MenuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDrucken = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEinsatzExportieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEinsatzImportieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXMLExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEinsatzMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeldungenSpeichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBerechtigungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSchliessen = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuGelöschteMeldungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZeitenBeiEinheiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTermineUeberwachen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAnsichtNavigationsleiste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAnsichtTTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenEinsaetze = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenPersEinh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenEinheiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenPersonal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenMaterial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenAufträge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenAbschnitte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenMeldungEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenLage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenTelefon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenPatienten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenTEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenNachrichten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenLive = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenSDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwMeldungen = New System.Windows.Forms.ListView()
        Me.ColZeit = New System.Windows.Forms.ColumnHeader()
        Me.ColTyp = New System.Windows.Forms.ColumnHeader()
        Me.ColAbschnitt = New System.Windows.Forms.ColumnHeader()
        Me.ColSrc = New System.Windows.Forms.ColumnHeader()
        Me.ColDest = New System.Windows.Forms.ColumnHeader()
        Me.ColText = New System.Windows.Forms.ColumnHeader()
        Me.mnuMeldungenListe = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniLoeschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpMeldungNeu = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSEtauschen = New System.Windows.Forms.Button()
        Me.cmbMeldungText = New System.Windows.Forms.ComboBox()
        Me.cmbMeldungAbschnitt = New System.Windows.Forms.ComboBox()
        Me.cmbMeldungTyp = New System.Windows.Forms.ComboBox()
        Me.cmbMeldungEmpf = New System.Windows.Forms.ComboBox()
        Me.lblMeldungEmpf = New System.Windows.Forms.Label()
        Me.lblMeldungText = New System.Windows.Forms.Label()
        Me.lblMeldungSender = New System.Windows.Forms.Label()
        Me.cmbMeldungSender = New System.Windows.Forms.ComboBox()
        Me.lblMeldungAbschnitt = New System.Windows.Forms.Label()
        Me.lblMeldungTyp = New System.Windows.Forms.Label()
        Me.btnMeldungAdd = New System.Windows.Forms.Button()
        Me.btnMeldungEdit = New System.Windows.Forms.Button()
        Me.btnDrucken = New System.Windows.Forms.Button()
        Me.cmbInfo = New System.Windows.Forms.ComboBox()
        Me.cmbStrasse = New System.Windows.Forms.ComboBox()
        Me.cmbOrt = New System.Windows.Forms.ComboBox()
        Me.txtHausnr = New System.Windows.Forms.TextBox()
        Me.cmbStichwort = New System.Windows.Forms.ComboBox()
        Me.grpAbschnitte = New System.Windows.Forms.GroupBox()
        Me.btnAbschnitt = New System.Windows.Forms.Button()
        Me.chkAbschnitt4 = New System.Windows.Forms.CheckBox()
        Me.chkAbschnitt3 = New System.Windows.Forms.CheckBox()
        Me.chkAbschnitt2 = New System.Windows.Forms.CheckBox()
        Me.chkAbschnitt1 = New System.Windows.Forms.CheckBox()
        Me.chkAbschnitt0 = New System.Windows.Forms.CheckBox()
        Me.btnEinheiten = New System.Windows.Forms.Button()
        Me.btnPersonal = New System.Windows.Forms.Button()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.TimerCheckConnect = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.tabEinsatzbericht = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnGetEntfernung = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEntfernung = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMaßnahmen = New System.Windows.Forms.TextBox()
        Me.txtLage = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkKostenpfl = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEinsatzNr = New System.Windows.Forms.Label()
        Me.btnZeitEndeNow = New System.Windows.Forms.Button()
        Me.txtZeitEnde = New System.Windows.Forms.TextBox()
        Me.txtZeitBeginn = New System.Windows.Forms.TextBox()
        Me.txtEinsatzNr = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BtnShowTelefon = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKennzeichen = New System.Windows.Forms.TextBox()
        Me.txtKostenträger = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGeschädigter = New System.Windows.Forms.TextBox()
        Me.txtEigentümer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMeldenderTelefon = New System.Windows.Forms.TextBox()
        Me.txtMeldenderName = New System.Windows.Forms.TextBox()
        Me.rbnSoSiJa = New System.Windows.Forms.RadioButton()
        Me.rbnSoSiNein = New System.Windows.Forms.RadioButton()
        Me.rbnSoSiKA = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAlarmschleifen = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnGetWeather = New System.Windows.Forms.Button()
        Me.txtWetter = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnEinsaetze = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblZiel = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtEigenesFzg = New System.Windows.Forms.Label()
        Me.mnuEigeneID = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnTEL = New System.Windows.Forms.Button()
        Me.lblClientStatus = New System.Windows.Forms.Label()
        Me.TimerDelayRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.btnAuftraege = New System.Windows.Forms.Button()
        Me.TimerTerminCheck = New System.Windows.Forms.Timer(Me.components)
        Me.btnEinhPers = New System.Windows.Forms.Button()
        Me.btnGeoCode = New System.Windows.Forms.Button()
        Me.TimerMeldungRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tlpEDoku = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Menu1.SuspendLayout()
        Me.mnuMeldungenListe.SuspendLayout()
        Me.tlpMeldungNeu.SuspendLayout()
        Me.grpAbschnitte.SuspendLayout()
        Me.tabEinsatzbericht.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlpEDoku.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Menu1
        '
        Me.Menu1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.Menu1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.Menu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDatei, Me.AnsichtToolStripMenuItem, Me.mnuFenster})
        Me.Menu1.Location = New System.Drawing.Point(0, 0)
        Me.Menu1.Name = "Menu1"
        Me.Menu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.Menu1.Size = New System.Drawing.Size(1390, 33)
        Me.Menu1.TabIndex = 0
        Me.Menu1.Text = "MenuStrip1"
        '
        'MenuDatei
        '
        Me.MenuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDrucken, Me.mnuEinsatzExportieren, Me.mnuEinsatzImportieren, Me.mnuXMLExport, Me.mnuEinsatzMail, Me.mnuMeldungenSpeichern, Me.mnuBerechtigungen, Me.mnuSchliessen})
        Me.MenuDatei.Name = "MenuDatei"
        Me.MenuDatei.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.MenuDatei.Size = New System.Drawing.Size(69, 29)
        Me.MenuDatei.Text = "Datei"
        '
        'MenuDrucken
        '
        Me.MenuDrucken.Name = "MenuDrucken"
        Me.MenuDrucken.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.MenuDrucken.Size = New System.Drawing.Size(332, 34)
        Me.MenuDrucken.Text = "Drucken..."
        '
        'mnuEinsatzExportieren
        '
        Me.mnuEinsatzExportieren.Name = "mnuEinsatzExportieren"
        Me.mnuEinsatzExportieren.Size = New System.Drawing.Size(332, 34)
        Me.mnuEinsatzExportieren.Text = "Einsatz Exportieren..."
        '
        'mnuEinsatzImportieren
        '
        Me.mnuEinsatzImportieren.Name = "mnuEinsatzImportieren"
        Me.mnuEinsatzImportieren.Size = New System.Drawing.Size(332, 34)
        Me.mnuEinsatzImportieren.Text = "Einsatz/Daten Importieren..."
        '
        'mnuXMLExport
        '
        Me.mnuXMLExport.Name = "mnuXMLExport"
        Me.mnuXMLExport.Size = New System.Drawing.Size(332, 34)
        Me.mnuXMLExport.Text = "XML/JSON Export..."
        '
        'mnuEinsatzMail
        '
        Me.mnuEinsatzMail.Enabled = False
        Me.mnuEinsatzMail.Name = "mnuEinsatzMail"
        Me.mnuEinsatzMail.Size = New System.Drawing.Size(332, 34)
        Me.mnuEinsatzMail.Text = "Einsatzmail versenden..."
        '
        'mnuMeldungenSpeichern
        '
        Me.mnuMeldungenSpeichern.Name = "mnuMeldungenSpeichern"
        Me.mnuMeldungenSpeichern.Size = New System.Drawing.Size(332, 34)
        Me.mnuMeldungenSpeichern.Text = "Meldungen Speichern..."
        '
        'mnuBerechtigungen
        '
        Me.mnuBerechtigungen.Enabled = False
        Me.mnuBerechtigungen.Name = "mnuBerechtigungen"
        Me.mnuBerechtigungen.Size = New System.Drawing.Size(332, 34)
        Me.mnuBerechtigungen.Text = "Berechtigungen..."
        '
        'mnuSchliessen
        '
        Me.mnuSchliessen.Name = "mnuSchliessen"
        Me.mnuSchliessen.Size = New System.Drawing.Size(332, 34)
        Me.mnuSchliessen.Text = "Schließen"
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuGelöschteMeldungen, Me.mnuZeitenBeiEinheiten, Me.mnuTermineUeberwachen, Me.mniAnsichtNavigationsleiste, Me.mniAnsichtTTS})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        Me.AnsichtToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(86, 29)
        Me.AnsichtToolStripMenuItem.Text = "Ansicht"
        '
        'MnuGelöschteMeldungen
        '
        Me.MnuGelöschteMeldungen.CheckOnClick = True
        Me.MnuGelöschteMeldungen.Name = "MnuGelöschteMeldungen"
        Me.MnuGelöschteMeldungen.Size = New System.Drawing.Size(286, 34)
        Me.MnuGelöschteMeldungen.Text = "Gelöschte Meldungen"
        '
        'mnuZeitenBeiEinheiten
        '
        Me.mnuZeitenBeiEinheiten.CheckOnClick = True
        Me.mnuZeitenBeiEinheiten.Name = "mnuZeitenBeiEinheiten"
        Me.mnuZeitenBeiEinheiten.Size = New System.Drawing.Size(286, 34)
        Me.mnuZeitenBeiEinheiten.Text = "Zeiten bei Einheiten"
        '
        'mnuTermineUeberwachen
        '
        Me.mnuTermineUeberwachen.Checked = True
        Me.mnuTermineUeberwachen.CheckOnClick = True
        Me.mnuTermineUeberwachen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTermineUeberwachen.Name = "mnuTermineUeberwachen"
        Me.mnuTermineUeberwachen.Size = New System.Drawing.Size(286, 34)
        Me.mnuTermineUeberwachen.Text = "Termine überwachen"
        '
        'mniAnsichtNavigationsleiste
        '
        Me.mniAnsichtNavigationsleiste.Name = "mniAnsichtNavigationsleiste"
        Me.mniAnsichtNavigationsleiste.Size = New System.Drawing.Size(286, 34)
        Me.mniAnsichtNavigationsleiste.Text = "Navigationsleiste"
        '
        'mniAnsichtTTS
        '
        Me.mniAnsichtTTS.Checked = True
        Me.mniAnsichtTTS.CheckOnClick = True
        Me.mniAnsichtTTS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniAnsichtTTS.Name = "mniAnsichtTTS"
        Me.mniAnsichtTTS.Size = New System.Drawing.Size(286, 34)
        Me.mniAnsichtTTS.Text = "Meldungen Sprechen"
        '
        'mnuFenster
        '
        Me.mnuFenster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFenEinsaetze, Me.mnuFenPersEinh, Me.mnuFenEinheiten, Me.mnuFenPersonal, Me.mnuFenMaterial, Me.mnuFenAufträge, Me.mnuFenAbschnitte, Me.mnuFenMeldungEdit, Me.mnuFenLage, Me.mnuFenTelefon, Me.mnuFenPatienten, Me.mnuFenTEL, Me.mnuFenNachrichten, Me.mnuFenLive, Me.mnuFenSDS})
        Me.mnuFenster.Name = "mnuFenster"
        Me.mnuFenster.Size = New System.Drawing.Size(85, 29)
        Me.mnuFenster.Text = "Fenster"
        '
        'mnuFenEinsaetze
        '
        Me.mnuFenEinsaetze.Image = CType(resources.GetObject("mnuFenEinsaetze.Image"), System.Drawing.Image)
        Me.mnuFenEinsaetze.Name = "mnuFenEinsaetze"
        Me.mnuFenEinsaetze.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenEinsaetze.Text = "Einsätze"
        '
        'mnuFenPersEinh
        '
        Me.mnuFenPersEinh.Name = "mnuFenPersEinh"
        Me.mnuFenPersEinh.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenPersEinh.Text = "Einheiten+Personal"
        '
        'mnuFenEinheiten
        '
        Me.mnuFenEinheiten.Image = CType(resources.GetObject("mnuFenEinheiten.Image"), System.Drawing.Image)
        Me.mnuFenEinheiten.Name = "mnuFenEinheiten"
        Me.mnuFenEinheiten.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenEinheiten.Text = "Einheiten"
        '
        'mnuFenPersonal
        '
        Me.mnuFenPersonal.Image = CType(resources.GetObject("mnuFenPersonal.Image"), System.Drawing.Image)
        Me.mnuFenPersonal.Name = "mnuFenPersonal"
        Me.mnuFenPersonal.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenPersonal.Text = "&Personal"
        '
        'mnuFenMaterial
        '
        Me.mnuFenMaterial.Image = CType(resources.GetObject("mnuFenMaterial.Image"), System.Drawing.Image)
        Me.mnuFenMaterial.Name = "mnuFenMaterial"
        Me.mnuFenMaterial.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenMaterial.Text = "&Material"
        '
        'mnuFenAufträge
        '
        Me.mnuFenAufträge.Image = CType(resources.GetObject("mnuFenAufträge.Image"), System.Drawing.Image)
        Me.mnuFenAufträge.Name = "mnuFenAufträge"
        Me.mnuFenAufträge.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenAufträge.Text = "Aufträge"
        '
        'mnuFenAbschnitte
        '
        Me.mnuFenAbschnitte.Image = CType(resources.GetObject("mnuFenAbschnitte.Image"), System.Drawing.Image)
        Me.mnuFenAbschnitte.Name = "mnuFenAbschnitte"
        Me.mnuFenAbschnitte.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenAbschnitte.Text = "&Abschnitte"
        '
        'mnuFenMeldungEdit
        '
        Me.mnuFenMeldungEdit.Image = CType(resources.GetObject("mnuFenMeldungEdit.Image"), System.Drawing.Image)
        Me.mnuFenMeldungEdit.Name = "mnuFenMeldungEdit"
        Me.mnuFenMeldungEdit.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenMeldungEdit.Text = "Meldungen erweitert"
        '
        'mnuFenLage
        '
        Me.mnuFenLage.Image = CType(resources.GetObject("mnuFenLage.Image"), System.Drawing.Image)
        Me.mnuFenLage.Name = "mnuFenLage"
        Me.mnuFenLage.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenLage.Text = "&Lageübersicht"
        '
        'mnuFenTelefon
        '
        Me.mnuFenTelefon.Image = CType(resources.GetObject("mnuFenTelefon.Image"), System.Drawing.Image)
        Me.mnuFenTelefon.Name = "mnuFenTelefon"
        Me.mnuFenTelefon.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenTelefon.Text = "Telefonbuch"
        Me.mnuFenTelefon.Visible = False
        '
        'mnuFenPatienten
        '
        Me.mnuFenPatienten.Image = CType(resources.GetObject("mnuFenPatienten.Image"), System.Drawing.Image)
        Me.mnuFenPatienten.Name = "mnuFenPatienten"
        Me.mnuFenPatienten.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenPatienten.Text = "Patienten"
        '
        'mnuFenTEL
        '
        Me.mnuFenTEL.Image = CType(resources.GetObject("mnuFenTEL.Image"), System.Drawing.Image)
        Me.mnuFenTEL.Name = "mnuFenTEL"
        Me.mnuFenTEL.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenTEL.Text = "TEL Modul"
        '
        'mnuFenNachrichten
        '
        Me.mnuFenNachrichten.Name = "mnuFenNachrichten"
        Me.mnuFenNachrichten.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenNachrichten.Text = "Nachrichten"
        Me.mnuFenNachrichten.Visible = False
        '
        'mnuFenLive
        '
        Me.mnuFenLive.Image = CType(resources.GetObject("mnuFenLive.Image"), System.Drawing.Image)
        Me.mnuFenLive.Name = "mnuFenLive"
        Me.mnuFenLive.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenLive.Text = "Einsatz!LIVE"
        '
        'mnuFenSDS
        '
        Me.mnuFenSDS.Image = CType(resources.GetObject("mnuFenSDS.Image"), System.Drawing.Image)
        Me.mnuFenSDS.Name = "mnuFenSDS"
        Me.mnuFenSDS.Size = New System.Drawing.Size(277, 34)
        Me.mnuFenSDS.Text = "SDS Senden"
        '
        'lvwMeldungen
        '
        Me.lvwMeldungen.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvwMeldungen.AllowColumnReorder = True
        Me.lvwMeldungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMeldungen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColZeit, Me.ColTyp, Me.ColAbschnitt, Me.ColSrc, Me.ColDest, Me.ColText})
        Me.tlpEDoku.SetColumnSpan(Me.lvwMeldungen, 2)
        Me.lvwMeldungen.ContextMenuStrip = Me.mnuMeldungenListe
        Me.lvwMeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwMeldungen.FullRowSelect = True
        Me.lvwMeldungen.GridLines = True
        Me.lvwMeldungen.HideSelection = False
        Me.lvwMeldungen.Location = New System.Drawing.Point(5, 605)
        Me.lvwMeldungen.Margin = New System.Windows.Forms.Padding(5, 5, 1, 5)
        Me.lvwMeldungen.MultiSelect = False
        Me.lvwMeldungen.Name = "lvwMeldungen"
        Me.lvwMeldungen.Size = New System.Drawing.Size(1379, 298)
        Me.lvwMeldungen.TabIndex = 50
        Me.lvwMeldungen.UseCompatibleStateImageBehavior = False
        Me.lvwMeldungen.View = System.Windows.Forms.View.Details
        '
        'ColZeit
        '
        Me.ColZeit.Text = "Datum/Zeit"
        Me.ColZeit.Width = 77
        '
        'ColTyp
        '
        Me.ColTyp.Text = "Typ"
        '
        'ColAbschnitt
        '
        Me.ColAbschnitt.Text = "Abschnitt"
        '
        'ColSrc
        '
        Me.ColSrc.Text = "Sender"
        Me.ColSrc.Width = 63
        '
        'ColDest
        '
        Me.ColDest.Text = "Empfänger"
        '
        'ColText
        '
        Me.ColText.Text = "Meldung / Text "
        Me.ColText.Width = 500
        '
        'mnuMeldungenListe
        '
        Me.mnuMeldungenListe.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuMeldungenListe.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniLoeschen, Me.mniClipboard, Me.mniBearbeiten})
        Me.mnuMeldungenListe.Name = "mnuEinsatzliste"
        Me.mnuMeldungenListe.Size = New System.Drawing.Size(277, 100)
        '
        'mniLoeschen
        '
        Me.mniLoeschen.Image = CType(resources.GetObject("mniLoeschen.Image"), System.Drawing.Image)
        Me.mniLoeschen.Name = "mniLoeschen"
        Me.mniLoeschen.Size = New System.Drawing.Size(276, 32)
        Me.mniLoeschen.Text = "Löschen / Ausblenden"
        '
        'mniClipboard
        '
        Me.mniClipboard.Image = CType(resources.GetObject("mniClipboard.Image"), System.Drawing.Image)
        Me.mniClipboard.Name = "mniClipboard"
        Me.mniClipboard.Size = New System.Drawing.Size(276, 32)
        Me.mniClipboard.Text = "Liste in Zwischenablage"
        '
        'mniBearbeiten
        '
        Me.mniBearbeiten.Image = CType(resources.GetObject("mniBearbeiten.Image"), System.Drawing.Image)
        Me.mniBearbeiten.Name = "mniBearbeiten"
        Me.mniBearbeiten.Size = New System.Drawing.Size(276, 32)
        Me.mniBearbeiten.Text = "Löschen -> Neu"
        '
        'tlpMeldungNeu
        '
        Me.tlpMeldungNeu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMeldungNeu.ColumnCount = 9
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.530018!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.89693!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.38662!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0474!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.13903!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 131.0!))
        Me.tlpMeldungNeu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpMeldungNeu.Controls.Add(Me.btnSEtauschen, 2, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.cmbMeldungText, 5, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.cmbMeldungAbschnitt, 4, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.cmbMeldungTyp, 0, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.cmbMeldungEmpf, 3, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.lblMeldungEmpf, 3, 0)
        Me.tlpMeldungNeu.Controls.Add(Me.lblMeldungText, 5, 0)
        Me.tlpMeldungNeu.Controls.Add(Me.lblMeldungSender, 1, 0)
        Me.tlpMeldungNeu.Controls.Add(Me.cmbMeldungSender, 1, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.lblMeldungAbschnitt, 4, 0)
        Me.tlpMeldungNeu.Controls.Add(Me.lblMeldungTyp, 0, 0)
        Me.tlpMeldungNeu.Controls.Add(Me.btnMeldungAdd, 6, 1)
        Me.tlpMeldungNeu.Controls.Add(Me.btnMeldungEdit, 7, 1)
        Me.tlpMeldungNeu.Location = New System.Drawing.Point(5, 516)
        Me.tlpMeldungNeu.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.tlpMeldungNeu.Name = "tlpMeldungNeu"
        Me.tlpMeldungNeu.RowCount = 3
        Me.tlpMeldungNeu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpMeldungNeu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.tlpMeldungNeu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpMeldungNeu.Size = New System.Drawing.Size(1183, 78)
        Me.tlpMeldungNeu.TabIndex = 30
        '
        'btnSEtauschen
        '
        Me.btnSEtauschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnSEtauschen.FlatAppearance.BorderSize = 0
        Me.btnSEtauschen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnSEtauschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSEtauschen.Image = CType(resources.GetObject("btnSEtauschen.Image"), System.Drawing.Image)
        Me.btnSEtauschen.Location = New System.Drawing.Point(198, 31)
        Me.btnSEtauschen.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btnSEtauschen.Name = "btnSEtauschen"
        Me.btnSEtauschen.Size = New System.Drawing.Size(34, 47)
        Me.btnSEtauschen.TabIndex = 1000
        Me.btnSEtauschen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnSEtauschen, "Sender/Empfänger tauschen")
        Me.btnSEtauschen.UseVisualStyleBackColor = True
        '
        'cmbMeldungText
        '
        Me.cmbMeldungText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungText.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungText.DropDownHeight = 500
        Me.cmbMeldungText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungText.FormattingEnabled = True
        Me.cmbMeldungText.IntegralHeight = False
        Me.cmbMeldungText.ItemHeight = 25
        Me.cmbMeldungText.Items.AddRange(New Object() {"Feuer aus", "Keine weiteren Kräfte", "Einsatz beendet"})
        Me.cmbMeldungText.Location = New System.Drawing.Point(494, 36)
        Me.cmbMeldungText.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbMeldungText.MaxLength = 500
        Me.cmbMeldungText.Name = "cmbMeldungText"
        Me.cmbMeldungText.Size = New System.Drawing.Size(349, 33)
        Me.cmbMeldungText.TabIndex = 35
        '
        'cmbMeldungAbschnitt
        '
        Me.cmbMeldungAbschnitt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungAbschnitt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungAbschnitt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungAbschnitt.DropDownHeight = 500
        Me.cmbMeldungAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungAbschnitt.FormattingEnabled = True
        Me.cmbMeldungAbschnitt.IntegralHeight = False
        Me.cmbMeldungAbschnitt.ItemHeight = 25
        Me.cmbMeldungAbschnitt.Items.AddRange(New Object() {"0: Gesamt", "1: Außen", "2: Innen", "3:", "4:"})
        Me.cmbMeldungAbschnitt.Location = New System.Drawing.Point(372, 36)
        Me.cmbMeldungAbschnitt.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbMeldungAbschnitt.Name = "cmbMeldungAbschnitt"
        Me.cmbMeldungAbschnitt.Size = New System.Drawing.Size(112, 33)
        Me.cmbMeldungAbschnitt.TabIndex = 34
        '
        'cmbMeldungTyp
        '
        Me.cmbMeldungTyp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungTyp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungTyp.DropDownHeight = 500
        Me.cmbMeldungTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungTyp.FormattingEnabled = True
        Me.cmbMeldungTyp.IntegralHeight = False
        Me.cmbMeldungTyp.ItemHeight = 25
        Me.cmbMeldungTyp.Items.AddRange(New Object() {"Lage", "Info", "Auftrag", "Frage"})
        Me.cmbMeldungTyp.Location = New System.Drawing.Point(5, 36)
        Me.cmbMeldungTyp.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbMeldungTyp.Name = "cmbMeldungTyp"
        Me.cmbMeldungTyp.Size = New System.Drawing.Size(67, 33)
        Me.cmbMeldungTyp.TabIndex = 31
        '
        'cmbMeldungEmpf
        '
        Me.cmbMeldungEmpf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungEmpf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungEmpf.DropDownHeight = 500
        Me.cmbMeldungEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungEmpf.FormattingEnabled = True
        Me.cmbMeldungEmpf.IntegralHeight = False
        Me.cmbMeldungEmpf.ItemHeight = 25
        Me.cmbMeldungEmpf.Items.AddRange(New Object() {"Lst", "120/44"})
        Me.cmbMeldungEmpf.Location = New System.Drawing.Point(239, 36)
        Me.cmbMeldungEmpf.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbMeldungEmpf.Name = "cmbMeldungEmpf"
        Me.cmbMeldungEmpf.Size = New System.Drawing.Size(123, 33)
        Me.cmbMeldungEmpf.TabIndex = 33
        '
        'lblMeldungEmpf
        '
        Me.lblMeldungEmpf.AutoEllipsis = True
        Me.lblMeldungEmpf.AutoSize = True
        Me.lblMeldungEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMeldungEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungEmpf.Location = New System.Drawing.Point(239, 0)
        Me.lblMeldungEmpf.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMeldungEmpf.Name = "lblMeldungEmpf"
        Me.lblMeldungEmpf.Size = New System.Drawing.Size(123, 31)
        Me.lblMeldungEmpf.TabIndex = 11
        Me.lblMeldungEmpf.Text = "Empfänger"
        Me.lblMeldungEmpf.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblMeldungText
        '
        Me.lblMeldungText.AutoEllipsis = True
        Me.lblMeldungText.AutoSize = True
        Me.lblMeldungText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMeldungText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungText.Location = New System.Drawing.Point(494, 0)
        Me.lblMeldungText.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMeldungText.Name = "lblMeldungText"
        Me.lblMeldungText.Size = New System.Drawing.Size(349, 31)
        Me.lblMeldungText.TabIndex = 10
        Me.lblMeldungText.Text = "Meldung/Text"
        Me.lblMeldungText.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblMeldungSender
        '
        Me.lblMeldungSender.AutoEllipsis = True
        Me.lblMeldungSender.AutoSize = True
        Me.lblMeldungSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMeldungSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungSender.Location = New System.Drawing.Point(82, 0)
        Me.lblMeldungSender.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMeldungSender.Name = "lblMeldungSender"
        Me.lblMeldungSender.Size = New System.Drawing.Size(111, 31)
        Me.lblMeldungSender.TabIndex = 9
        Me.lblMeldungSender.Text = "Sender"
        Me.lblMeldungSender.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmbMeldungSender
        '
        Me.cmbMeldungSender.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungSender.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungSender.DropDownHeight = 500
        Me.cmbMeldungSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungSender.FormattingEnabled = True
        Me.cmbMeldungSender.IntegralHeight = False
        Me.cmbMeldungSender.ItemHeight = 25
        Me.cmbMeldungSender.Items.AddRange(New Object() {"Lst", "120/11", "120/22", "120/38", "120/44"})
        Me.cmbMeldungSender.Location = New System.Drawing.Point(82, 36)
        Me.cmbMeldungSender.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbMeldungSender.Name = "cmbMeldungSender"
        Me.cmbMeldungSender.Size = New System.Drawing.Size(111, 33)
        Me.cmbMeldungSender.TabIndex = 32
        '
        'lblMeldungAbschnitt
        '
        Me.lblMeldungAbschnitt.AutoEllipsis = True
        Me.lblMeldungAbschnitt.AutoSize = True
        Me.lblMeldungAbschnitt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMeldungAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungAbschnitt.Location = New System.Drawing.Point(372, 0)
        Me.lblMeldungAbschnitt.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMeldungAbschnitt.Name = "lblMeldungAbschnitt"
        Me.lblMeldungAbschnitt.Size = New System.Drawing.Size(112, 31)
        Me.lblMeldungAbschnitt.TabIndex = 3
        Me.lblMeldungAbschnitt.Text = "Abschnitt"
        Me.lblMeldungAbschnitt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblMeldungTyp
        '
        Me.lblMeldungTyp.AutoSize = True
        Me.lblMeldungTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMeldungTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungTyp.Location = New System.Drawing.Point(5, 0)
        Me.lblMeldungTyp.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMeldungTyp.Name = "lblMeldungTyp"
        Me.lblMeldungTyp.Size = New System.Drawing.Size(67, 31)
        Me.lblMeldungTyp.TabIndex = 999
        Me.lblMeldungTyp.Text = "Typ"
        Me.lblMeldungTyp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnMeldungAdd
        '
        Me.btnMeldungAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeldungAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldungAdd.Location = New System.Drawing.Point(853, 36)
        Me.btnMeldungAdd.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnMeldungAdd.Name = "btnMeldungAdd"
        Me.btnMeldungAdd.Size = New System.Drawing.Size(144, 36)
        Me.btnMeldungAdd.TabIndex = 36
        Me.btnMeldungAdd.Text = "Speichern"
        Me.btnMeldungAdd.UseVisualStyleBackColor = True
        '
        'btnMeldungEdit
        '
        Me.btnMeldungEdit.Image = CType(resources.GetObject("btnMeldungEdit.Image"), System.Drawing.Image)
        Me.btnMeldungEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMeldungEdit.Location = New System.Drawing.Point(1007, 36)
        Me.btnMeldungEdit.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnMeldungEdit.Name = "btnMeldungEdit"
        Me.btnMeldungEdit.Size = New System.Drawing.Size(121, 36)
        Me.btnMeldungEdit.TabIndex = 37
        Me.btnMeldungEdit.Text = "Erweitert..."
        Me.btnMeldungEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMeldungEdit.UseVisualStyleBackColor = True
        '
        'btnDrucken
        '
        Me.btnDrucken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDrucken.Image = CType(resources.GetObject("btnDrucken.Image"), System.Drawing.Image)
        Me.btnDrucken.Location = New System.Drawing.Point(106, 433)
        Me.btnDrucken.Margin = New System.Windows.Forms.Padding(5, 5, 12, 5)
        Me.btnDrucken.Name = "btnDrucken"
        Me.btnDrucken.Size = New System.Drawing.Size(67, 59)
        Me.btnDrucken.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnDrucken, "Drucken")
        Me.btnDrucken.UseVisualStyleBackColor = True
        '
        'cmbInfo
        '
        Me.cmbInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbInfo.DropDownHeight = 500
        Me.cmbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInfo.FormattingEnabled = True
        Me.cmbInfo.IntegralHeight = False
        Me.cmbInfo.Location = New System.Drawing.Point(2, 115)
        Me.cmbInfo.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbInfo.Name = "cmbInfo"
        Me.cmbInfo.Size = New System.Drawing.Size(1026, 45)
        Me.cmbInfo.TabIndex = 15
        '
        'cmbStrasse
        '
        Me.cmbStrasse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStrasse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStrasse.DropDownHeight = 500
        Me.cmbStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStrasse.FormattingEnabled = True
        Me.cmbStrasse.IntegralHeight = False
        Me.cmbStrasse.ItemHeight = 37
        Me.cmbStrasse.Location = New System.Drawing.Point(462, 59)
        Me.cmbStrasse.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbStrasse.Name = "cmbStrasse"
        Me.cmbStrasse.Size = New System.Drawing.Size(515, 45)
        Me.cmbStrasse.TabIndex = 12
        '
        'cmbOrt
        '
        Me.cmbOrt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrt.DropDownHeight = 500
        Me.cmbOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOrt.FormattingEnabled = True
        Me.cmbOrt.IntegralHeight = False
        Me.cmbOrt.Location = New System.Drawing.Point(2, 59)
        Me.cmbOrt.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbOrt.Name = "cmbOrt"
        Me.cmbOrt.Size = New System.Drawing.Size(449, 45)
        Me.cmbOrt.TabIndex = 11
        '
        'txtHausnr
        '
        Me.txtHausnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHausnr.Location = New System.Drawing.Point(986, 60)
        Me.txtHausnr.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtHausnr.Name = "txtHausnr"
        Me.txtHausnr.Size = New System.Drawing.Size(101, 44)
        Me.txtHausnr.TabIndex = 13
        '
        'cmbStichwort
        '
        Me.cmbStichwort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStichwort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStichwort.DropDownHeight = 500
        Me.cmbStichwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStichwort.FormattingEnabled = True
        Me.cmbStichwort.IntegralHeight = False
        Me.cmbStichwort.Items.AddRange(New Object() {"Flächenbrand*B-1", "Kleinfeuer*B-2", "Müllcontainer*B-3", "Überprüfung gelöscht*B-7", "Dachstuhlbrand*B-8", "Gartenhüttenbrand*B-9", "Kellerbrand*B-10", "Pkw-Brand Autobahn*B-4", "Pkw-Brand im Freien*B-5", "Pkw-Brand im Wald*B-6", "Pkw-Brand im Gebäude*B-13", "Lkw-Brand im Gebäude*B-11", "Lkw-Brand Autobahn*B-31", "Lkw-Brand im Freien*B-32", "Lkw-Brand im Wald*B-33", "Ölofen-Brand*B-12", "Rauchentwicklung/Sonstige*B-14", "Zimmerbrand*B-15", "FEUER Gewerbebetrieb*B-16", "FEUER Hochhaus*B-17", "FEUER Industrie*B-18", "Explosion*B-19", "BMA - Brandmeldeanlage*B-20", "BMA - Telefonisch bestätigt*B-21", "FEUER Mülldeponie*B-22", "FEUER Elektr. Anlage*B-23", "FEUER Flugzeug*B-24", "FEUER Gasflasche*B-26", "FEUER Gastank/Leitung*B-27", "FEUER GG Kesselwagen*B-28", "FEUER GG Tankwagen*B-29", "Kaminbrand*B-30", "Waldbrand*B-36", "Waldbrand Ausbreitung*B-37", "FEUER, Menschen in Gefahr*B-42", "FEUER, Menschen in Gefahr Sonderb.*B-43", "FEUER Bahn / Schienenfahrzeug*B-44", "Ausleuchten*H-1", "Ausleuchten Autobahn*H-2", "Ausleuchten VU*H-3", "Gefahrgut klein*H-5", "Kraftstoffauslauf*H-6", "Kraftstoffauslauf Autobahn*H-7", "Kraftstoffauslauf VU*H-8", "NA/LNA/NFS-Transport*H-9", "Ölspur / Ölauslauf*H-10", "Tragehilfe*H-11", "Hilfeleistung klein*H-11", "Türöffnung*H-12", "Verkehrshindernis klein*H-13", "Wasser im Gebäude*H-14", "Wasser im Gebäude mit SoSi*H-15", "Droht zu fallen...*H-16", "H-17 = Gerüsteinsturz*H-17", "Busunfall*H-19", "Einsturz Gebäude*H-22", "Einsturz Tiefbau*H-23", "Elektrische Anlage*H-24", "Gasaustritt im Freien*H-25", "Gasaustritt im Gebäude*H-26", "Gasgeruch*H-27", "Gefahrgut Autobahn*H-28", "Verkehrsunfall Gefahrgut*H-29", "Gefahrgut Wassergefährdung gr*H-30", "Gefahrgut groß*H-31", "Öl auf Wasser*H-32", "Person abgestürzt / springt*H-33", "Türöffnung*H-34", "Person im Aufzug*H-35", "Person eingeklemmt/verschüttet*H-36", "VU Eingeklemmt*H-37", "VU Eingeklemmt Autobahn*H-38", "Person in Zwangslage*H-39", "Person im Wasser*H-40", "Person unter Zug*H-41", "Tierrettung*H-45", "Bootsunfall*H-46", "Wasserleiche*H-47", "Pkw im Wasser*H-48", "Tierrettung aus Wasser*H-49", "Zugunglück*H-55", "E-01 = ELW2 Einsatz*E-01", "Brandsicherheitsdienst*S-100", "Übungseinsatz*Ü-1", "Alarmübung*Ü-2"})
        Me.cmbStichwort.Location = New System.Drawing.Point(2, 2)
        Me.cmbStichwort.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cmbStichwort.Name = "cmbStichwort"
        Me.cmbStichwort.Size = New System.Drawing.Size(1139, 45)
        Me.cmbStichwort.TabIndex = 10
        Me.cmbStichwort.Text = "Kein aktueller Einsatz"
        '
        'grpAbschnitte
        '
        Me.grpAbschnitte.Controls.Add(Me.btnAbschnitt)
        Me.grpAbschnitte.Controls.Add(Me.chkAbschnitt4)
        Me.grpAbschnitte.Controls.Add(Me.chkAbschnitt3)
        Me.grpAbschnitte.Controls.Add(Me.chkAbschnitt2)
        Me.grpAbschnitte.Controls.Add(Me.chkAbschnitt1)
        Me.grpAbschnitte.Controls.Add(Me.chkAbschnitt0)
        Me.grpAbschnitte.Location = New System.Drawing.Point(1, 449)
        Me.grpAbschnitte.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.grpAbschnitte.Name = "grpAbschnitte"
        Me.grpAbschnitte.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.grpAbschnitte.Size = New System.Drawing.Size(1165, 58)
        Me.grpAbschnitte.TabIndex = 40
        Me.grpAbschnitte.TabStop = False
        Me.grpAbschnitte.Text = "Abschnitte"
        '
        'btnAbschnitt
        '
        Me.btnAbschnitt.Location = New System.Drawing.Point(1063, 17)
        Me.btnAbschnitt.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnAbschnitt.Name = "btnAbschnitt"
        Me.btnAbschnitt.Size = New System.Drawing.Size(95, 35)
        Me.btnAbschnitt.TabIndex = 8
        Me.btnAbschnitt.TabStop = False
        Me.btnAbschnitt.Text = "Bearb"
        Me.btnAbschnitt.UseVisualStyleBackColor = True
        '
        'chkAbschnitt4
        '
        Me.chkAbschnitt4.AutoSize = True
        Me.chkAbschnitt4.Checked = True
        Me.chkAbschnitt4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbschnitt4.Location = New System.Drawing.Point(911, 23)
        Me.chkAbschnitt4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkAbschnitt4.Name = "chkAbschnitt4"
        Me.chkAbschnitt4.Size = New System.Drawing.Size(115, 24)
        Me.chkAbschnitt4.TabIndex = 4
        Me.chkAbschnitt4.Tag = "4"
        Me.chkAbschnitt4.Text = "Abschnitt 4"
        Me.chkAbschnitt4.UseVisualStyleBackColor = True
        '
        'chkAbschnitt3
        '
        Me.chkAbschnitt3.AutoSize = True
        Me.chkAbschnitt3.Checked = True
        Me.chkAbschnitt3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbschnitt3.Location = New System.Drawing.Point(689, 23)
        Me.chkAbschnitt3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkAbschnitt3.Name = "chkAbschnitt3"
        Me.chkAbschnitt3.Size = New System.Drawing.Size(115, 24)
        Me.chkAbschnitt3.TabIndex = 3
        Me.chkAbschnitt3.Tag = "3"
        Me.chkAbschnitt3.Text = "Abschnitt 3"
        Me.chkAbschnitt3.UseVisualStyleBackColor = True
        '
        'chkAbschnitt2
        '
        Me.chkAbschnitt2.AutoSize = True
        Me.chkAbschnitt2.Checked = True
        Me.chkAbschnitt2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbschnitt2.Location = New System.Drawing.Point(463, 23)
        Me.chkAbschnitt2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkAbschnitt2.Name = "chkAbschnitt2"
        Me.chkAbschnitt2.Size = New System.Drawing.Size(115, 24)
        Me.chkAbschnitt2.TabIndex = 2
        Me.chkAbschnitt2.Tag = "2"
        Me.chkAbschnitt2.Text = "Abschnitt 2"
        Me.chkAbschnitt2.UseVisualStyleBackColor = True
        '
        'chkAbschnitt1
        '
        Me.chkAbschnitt1.AutoSize = True
        Me.chkAbschnitt1.Checked = True
        Me.chkAbschnitt1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbschnitt1.Location = New System.Drawing.Point(239, 23)
        Me.chkAbschnitt1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkAbschnitt1.Name = "chkAbschnitt1"
        Me.chkAbschnitt1.Size = New System.Drawing.Size(115, 24)
        Me.chkAbschnitt1.TabIndex = 1
        Me.chkAbschnitt1.Tag = "1"
        Me.chkAbschnitt1.Text = "Abschnitt 1"
        Me.chkAbschnitt1.UseVisualStyleBackColor = True
        '
        'chkAbschnitt0
        '
        Me.chkAbschnitt0.AutoSize = True
        Me.chkAbschnitt0.Checked = True
        Me.chkAbschnitt0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbschnitt0.Location = New System.Drawing.Point(13, 23)
        Me.chkAbschnitt0.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkAbschnitt0.Name = "chkAbschnitt0"
        Me.chkAbschnitt0.Size = New System.Drawing.Size(115, 24)
        Me.chkAbschnitt0.TabIndex = 0
        Me.chkAbschnitt0.Tag = "0"
        Me.chkAbschnitt0.Text = "Abschnitt 0"
        Me.chkAbschnitt0.UseVisualStyleBackColor = True
        '
        'btnEinheiten
        '
        Me.btnEinheiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEinheiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinheiten.Location = New System.Drawing.Point(5, 55)
        Me.btnEinheiten.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnEinheiten.Name = "btnEinheiten"
        Me.btnEinheiten.Size = New System.Drawing.Size(131, 42)
        Me.btnEinheiten.TabIndex = 2
        Me.btnEinheiten.Text = "Einheiten"
        Me.btnEinheiten.UseVisualStyleBackColor = True
        '
        'btnPersonal
        '
        Me.btnPersonal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPersonal.Location = New System.Drawing.Point(5, 106)
        Me.btnPersonal.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnPersonal.Name = "btnPersonal"
        Me.btnPersonal.Size = New System.Drawing.Size(131, 42)
        Me.btnPersonal.TabIndex = 3
        Me.btnPersonal.Text = "Personal"
        Me.btnPersonal.UseVisualStyleBackColor = True
        '
        'btnMaterial
        '
        Me.btnMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterial.Location = New System.Drawing.Point(5, 155)
        Me.btnMaterial.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(179, 42)
        Me.btnMaterial.TabIndex = 5
        Me.btnMaterial.Text = "Material"
        Me.btnMaterial.UseVisualStyleBackColor = True
        '
        'TimerCheckConnect
        '
        Me.TimerCheckConnect.Interval = 1000
        '
        'tabEinsatzbericht
        '
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage1)
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage2)
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage3)
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage4)
        Me.tabEinsatzbericht.HotTrack = True
        Me.tabEinsatzbericht.Location = New System.Drawing.Point(2, 175)
        Me.tabEinsatzbericht.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.tabEinsatzbericht.Name = "tabEinsatzbericht"
        Me.tabEinsatzbericht.SelectedIndex = 0
        Me.tabEinsatzbericht.Size = New System.Drawing.Size(1140, 264)
        Me.tabEinsatzbericht.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.btnGetEntfernung)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtEntfernung)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtMaßnahmen)
        Me.TabPage1.Controls.Add(Me.txtLage)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.chkKostenpfl)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblEinsatzNr)
        Me.TabPage1.Controls.Add(Me.btnZeitEndeNow)
        Me.TabPage1.Controls.Add(Me.txtZeitEnde)
        Me.TabPage1.Controls.Add(Me.txtZeitBeginn)
        Me.TabPage1.Controls.Add(Me.txtEinsatzNr)
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage1.Size = New System.Drawing.Size(1132, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Einsatzbericht    "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnGetEntfernung
        '
        Me.btnGetEntfernung.Image = CType(resources.GetObject("btnGetEntfernung.Image"), System.Drawing.Image)
        Me.btnGetEntfernung.Location = New System.Drawing.Point(1034, 101)
        Me.btnGetEntfernung.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnGetEntfernung.Name = "btnGetEntfernung"
        Me.btnGetEntfernung.Size = New System.Drawing.Size(36, 37)
        Me.btnGetEntfernung.TabIndex = 999
        Me.btnGetEntfernung.TabStop = False
        Me.btnGetEntfernung.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(979, 106)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 26)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "km"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEntfernung
        '
        Me.txtEntfernung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntfernung.Location = New System.Drawing.Point(912, 101)
        Me.txtEntfernung.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEntfernung.MaxLength = 20
        Me.txtEntfernung.Name = "txtEntfernung"
        Me.txtEntfernung.Size = New System.Drawing.Size(63, 32)
        Me.txtEntfernung.TabIndex = 6
        Me.txtEntfernung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(769, 106)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 26)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Entfernung"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtMaßnahmen
        '
        Me.txtMaßnahmen.AcceptsReturn = True
        Me.txtMaßnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaßnahmen.Location = New System.Drawing.Point(162, 143)
        Me.txtMaßnahmen.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMaßnahmen.MaxLength = 800
        Me.txtMaßnahmen.Multiline = True
        Me.txtMaßnahmen.Name = "txtMaßnahmen"
        Me.txtMaßnahmen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMaßnahmen.Size = New System.Drawing.Size(954, 71)
        Me.txtMaßnahmen.TabIndex = 3
        '
        'txtLage
        '
        Me.txtLage.AcceptsReturn = True
        Me.txtLage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLage.Location = New System.Drawing.Point(162, 54)
        Me.txtLage.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtLage.MaxLength = 600
        Me.txtLage.Multiline = True
        Me.txtLage.Name = "txtLage"
        Me.txtLage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLage.Size = New System.Drawing.Size(573, 76)
        Me.txtLage.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 146)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 26)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Maßnahmen"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 59)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 26)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Lage b. Eintr."
        '
        'chkKostenpfl
        '
        Me.chkKostenpfl.AutoSize = True
        Me.chkKostenpfl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKostenpfl.Location = New System.Drawing.Point(358, 10)
        Me.chkKostenpfl.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chkKostenpfl.Name = "chkKostenpfl"
        Me.chkKostenpfl.Size = New System.Drawing.Size(195, 30)
        Me.chkKostenpfl.TabIndex = 1
        Me.chkKostenpfl.Text = "Kostenpflichtig"
        Me.chkKostenpfl.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(754, 59)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 26)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Einsatzende"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(733, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 26)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Einsatzbeginn"
        '
        'lblEinsatzNr
        '
        Me.lblEinsatzNr.AutoSize = True
        Me.lblEinsatzNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinsatzNr.Location = New System.Drawing.Point(5, 11)
        Me.lblEinsatzNr.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblEinsatzNr.Name = "lblEinsatzNr"
        Me.lblEinsatzNr.Size = New System.Drawing.Size(131, 26)
        Me.lblEinsatzNr.TabIndex = 11
        Me.lblEinsatzNr.Text = "Einsatz-Nr."
        '
        'btnZeitEndeNow
        '
        Me.btnZeitEndeNow.Image = CType(resources.GetObject("btnZeitEndeNow.Image"), System.Drawing.Image)
        Me.btnZeitEndeNow.Location = New System.Drawing.Point(1086, 54)
        Me.btnZeitEndeNow.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnZeitEndeNow.Name = "btnZeitEndeNow"
        Me.btnZeitEndeNow.Size = New System.Drawing.Size(36, 37)
        Me.btnZeitEndeNow.TabIndex = 999
        Me.btnZeitEndeNow.TabStop = False
        Me.btnZeitEndeNow.UseVisualStyleBackColor = True
        '
        'txtZeitEnde
        '
        Me.txtZeitEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitEnde.Location = New System.Drawing.Point(912, 54)
        Me.txtZeitEnde.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtZeitEnde.MaxLength = 50
        Me.txtZeitEnde.Name = "txtZeitEnde"
        Me.txtZeitEnde.Size = New System.Drawing.Size(162, 32)
        Me.txtZeitEnde.TabIndex = 5
        Me.txtZeitEnde.Text = "01.01.01 00:00"
        '
        'txtZeitBeginn
        '
        Me.txtZeitBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitBeginn.Location = New System.Drawing.Point(912, 7)
        Me.txtZeitBeginn.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtZeitBeginn.MaxLength = 50
        Me.txtZeitBeginn.Name = "txtZeitBeginn"
        Me.txtZeitBeginn.Size = New System.Drawing.Size(162, 32)
        Me.txtZeitBeginn.TabIndex = 4
        Me.txtZeitBeginn.Text = "01.01.01 00:00"
        '
        'txtEinsatzNr
        '
        Me.txtEinsatzNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEinsatzNr.Location = New System.Drawing.Point(162, 7)
        Me.txtEinsatzNr.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEinsatzNr.MaxLength = 40
        Me.txtEinsatzNr.Name = "txtEinsatzNr"
        Me.txtEinsatzNr.Size = New System.Drawing.Size(183, 32)
        Me.txtEinsatzNr.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.BtnShowTelefon)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.txtKennzeichen)
        Me.TabPage2.Controls.Add(Me.txtKostenträger)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtGeschädigter)
        Me.TabPage2.Controls.Add(Me.txtEigentümer)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage2.Size = New System.Drawing.Size(1132, 231)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Namen, Adressen     "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BtnShowTelefon
        '
        Me.BtnShowTelefon.Image = CType(resources.GetObject("BtnShowTelefon.Image"), System.Drawing.Image)
        Me.BtnShowTelefon.Location = New System.Drawing.Point(1079, 10)
        Me.BtnShowTelefon.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.BtnShowTelefon.Name = "BtnShowTelefon"
        Me.BtnShowTelefon.Size = New System.Drawing.Size(41, 41)
        Me.BtnShowTelefon.TabIndex = 30
        Me.BtnShowTelefon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnShowTelefon, "Telefonbuch")
        Me.BtnShowTelefon.UseVisualStyleBackColor = True
        Me.BtnShowTelefon.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(893, 108)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 26)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Kfz-K."
        '
        'txtKennzeichen
        '
        Me.txtKennzeichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKennzeichen.Location = New System.Drawing.Point(978, 103)
        Me.txtKennzeichen.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtKennzeichen.MaxLength = 50
        Me.txtKennzeichen.Name = "txtKennzeichen"
        Me.txtKennzeichen.Size = New System.Drawing.Size(138, 32)
        Me.txtKennzeichen.TabIndex = 4
        '
        'txtKostenträger
        '
        Me.txtKostenträger.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKostenträger.Location = New System.Drawing.Point(179, 103)
        Me.txtKostenträger.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtKostenträger.MaxLength = 500
        Me.txtKostenträger.Name = "txtKostenträger"
        Me.txtKostenträger.Size = New System.Drawing.Size(702, 32)
        Me.txtKostenträger.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 108)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 26)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Kostenträger"
        '
        'txtGeschädigter
        '
        Me.txtGeschädigter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeschädigter.Location = New System.Drawing.Point(179, 58)
        Me.txtGeschädigter.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtGeschädigter.MaxLength = 500
        Me.txtGeschädigter.Name = "txtGeschädigter"
        Me.txtGeschädigter.Size = New System.Drawing.Size(939, 32)
        Me.txtGeschädigter.TabIndex = 2
        '
        'txtEigentümer
        '
        Me.txtEigentümer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEigentümer.Location = New System.Drawing.Point(179, 11)
        Me.txtEigentümer.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEigentümer.MaxLength = 500
        Me.txtEigentümer.Name = "txtEigentümer"
        Me.txtEigentümer.Size = New System.Drawing.Size(890, 32)
        Me.txtEigentümer.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 61)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 26)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Geschädigter"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 14)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(134, 26)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Eigentümer"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.txtMeldenderTelefon)
        Me.TabPage3.Controls.Add(Me.txtMeldenderName)
        Me.TabPage3.Controls.Add(Me.rbnSoSiJa)
        Me.TabPage3.Controls.Add(Me.rbnSoSiNein)
        Me.TabPage3.Controls.Add(Me.rbnSoSiKA)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.txtAlarmschleifen)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1132, 231)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Alarmierung     "
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(587, 103)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 26)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Telefon:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 103)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 26)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Meldender:"
        '
        'txtMeldenderTelefon
        '
        Me.txtMeldenderTelefon.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMeldenderTelefon.Location = New System.Drawing.Point(691, 97)
        Me.txtMeldenderTelefon.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMeldenderTelefon.MaxLength = 500
        Me.txtMeldenderTelefon.Name = "txtMeldenderTelefon"
        Me.txtMeldenderTelefon.Size = New System.Drawing.Size(178, 32)
        Me.txtMeldenderTelefon.TabIndex = 27
        '
        'txtMeldenderName
        '
        Me.txtMeldenderName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMeldenderName.Location = New System.Drawing.Point(198, 97)
        Me.txtMeldenderName.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMeldenderName.MaxLength = 500
        Me.txtMeldenderName.Name = "txtMeldenderName"
        Me.txtMeldenderName.Size = New System.Drawing.Size(377, 32)
        Me.txtMeldenderName.TabIndex = 26
        '
        'rbnSoSiJa
        '
        Me.rbnSoSiJa.AutoSize = True
        Me.rbnSoSiJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnSoSiJa.Location = New System.Drawing.Point(535, 54)
        Me.rbnSoSiJa.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rbnSoSiJa.Name = "rbnSoSiJa"
        Me.rbnSoSiJa.Size = New System.Drawing.Size(63, 33)
        Me.rbnSoSiJa.TabIndex = 25
        Me.rbnSoSiJa.Text = "Ja"
        Me.rbnSoSiJa.UseVisualStyleBackColor = True
        '
        'rbnSoSiNein
        '
        Me.rbnSoSiNein.AutoSize = True
        Me.rbnSoSiNein.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnSoSiNein.Location = New System.Drawing.Point(422, 54)
        Me.rbnSoSiNein.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rbnSoSiNein.Name = "rbnSoSiNein"
        Me.rbnSoSiNein.Size = New System.Drawing.Size(89, 33)
        Me.rbnSoSiNein.TabIndex = 24
        Me.rbnSoSiNein.Text = "Nein"
        Me.rbnSoSiNein.UseVisualStyleBackColor = True
        '
        'rbnSoSiKA
        '
        Me.rbnSoSiKA.AutoSize = True
        Me.rbnSoSiKA.Checked = True
        Me.rbnSoSiKA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnSoSiKA.Location = New System.Drawing.Point(221, 54)
        Me.rbnSoSiKA.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rbnSoSiKA.Name = "rbnSoSiKA"
        Me.rbnSoSiKA.Size = New System.Drawing.Size(190, 33)
        Me.rbnSoSiKA.TabIndex = 23
        Me.rbnSoSiKA.TabStop = True
        Me.rbnSoSiKA.Text = "Keine Angabe"
        Me.rbnSoSiKA.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 58)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 26)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Anfahrt mit SoSi:"
        '
        'txtAlarmschleifen
        '
        Me.txtAlarmschleifen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlarmschleifen.Location = New System.Drawing.Point(198, 6)
        Me.txtAlarmschleifen.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtAlarmschleifen.MaxLength = 500
        Me.txtAlarmschleifen.Name = "txtAlarmschleifen"
        Me.txtAlarmschleifen.Size = New System.Drawing.Size(916, 32)
        Me.txtAlarmschleifen.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 11)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(177, 26)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Alarmschleifen:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.btnGetWeather)
        Me.TabPage4.Controls.Add(Me.txtWetter)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage4.Size = New System.Drawing.Size(1132, 231)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Wetter"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btnGetWeather
        '
        Me.btnGetWeather.Image = CType(resources.GetObject("btnGetWeather.Image"), System.Drawing.Image)
        Me.btnGetWeather.Location = New System.Drawing.Point(1078, 10)
        Me.btnGetWeather.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnGetWeather.Name = "btnGetWeather"
        Me.btnGetWeather.Size = New System.Drawing.Size(41, 37)
        Me.btnGetWeather.TabIndex = 31
        Me.btnGetWeather.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnGetWeather, "Abfrage bei openweathermap.org")
        Me.btnGetWeather.UseVisualStyleBackColor = True
        '
        'txtWetter
        '
        Me.txtWetter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWetter.Location = New System.Drawing.Point(121, 11)
        Me.txtWetter.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtWetter.MaxLength = 500
        Me.txtWetter.Name = "txtWetter"
        Me.txtWetter.Size = New System.Drawing.Size(945, 32)
        Me.txtWetter.TabIndex = 22
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 13)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 26)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Wetter:"
        '
        'btnEinsaetze
        '
        Me.btnEinsaetze.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEinsaetze.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsaetze.Location = New System.Drawing.Point(5, 5)
        Me.btnEinsaetze.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnEinsaetze.Name = "btnEinsaetze"
        Me.btnEinsaetze.Size = New System.Drawing.Size(179, 42)
        Me.btnEinsaetze.TabIndex = 1
        Me.btnEinsaetze.Text = "Einsätze"
        Me.btnEinsaetze.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Location = New System.Drawing.Point(5, 338)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(175, 85)
        Me.lblStatus.TabIndex = 999
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZiel
        '
        Me.lblZiel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZiel.Location = New System.Drawing.Point(1042, 115)
        Me.lblZiel.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblZiel.Name = "lblZiel"
        Me.lblZiel.Size = New System.Drawing.Size(103, 49)
        Me.lblZiel.TabIndex = 18
        Me.lblZiel.Text = "00.0000° N" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "00.0000° O"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'txtEigenesFzg
        '
        Me.txtEigenesFzg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenesFzg.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtEigenesFzg.ContextMenuStrip = Me.mnuEigeneID
        Me.txtEigenesFzg.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEigenesFzg.Location = New System.Drawing.Point(5, 298)
        Me.txtEigenesFzg.Margin = New System.Windows.Forms.Padding(0)
        Me.txtEigenesFzg.Name = "txtEigenesFzg"
        Me.txtEigenesFzg.Size = New System.Drawing.Size(179, 35)
        Me.txtEigenesFzg.TabIndex = 998
        Me.txtEigenesFzg.Text = "Eigenes Fzg:"
        Me.txtEigenesFzg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.txtEigenesFzg, "Eigene Kennung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ändern mit Rechtsklick")
        '
        'mnuEigeneID
        '
        Me.mnuEigeneID.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEigeneID.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuEigeneID.Name = "mnuEinsatzAdd"
        Me.mnuEigeneID.ShowImageMargin = False
        Me.mnuEigeneID.Size = New System.Drawing.Size(36, 4)
        '
        'btnTEL
        '
        Me.btnTEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTEL.Image = CType(resources.GetObject("btnTEL.Image"), System.Drawing.Image)
        Me.btnTEL.Location = New System.Drawing.Point(23, 433)
        Me.btnTEL.Margin = New System.Windows.Forms.Padding(5, 5, 12, 5)
        Me.btnTEL.Name = "btnTEL"
        Me.btnTEL.Size = New System.Drawing.Size(66, 59)
        Me.btnTEL.TabIndex = 1000
        Me.ToolTip1.SetToolTip(Me.btnTEL, "TEL-Modul aufrufen")
        Me.btnTEL.UseVisualStyleBackColor = True
        Me.btnTEL.Visible = False
        '
        'lblClientStatus
        '
        Me.lblClientStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClientStatus.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblClientStatus.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientStatus.Location = New System.Drawing.Point(5, 253)
        Me.lblClientStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblClientStatus.Name = "lblClientStatus"
        Me.lblClientStatus.Size = New System.Drawing.Size(179, 35)
        Me.lblClientStatus.TabIndex = 997
        Me.lblClientStatus.Text = "Online"
        Me.lblClientStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerDelayRefresh
        '
        Me.TimerDelayRefresh.Interval = 1800
        '
        'btnAuftraege
        '
        Me.btnAuftraege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAuftraege.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuftraege.Location = New System.Drawing.Point(5, 203)
        Me.btnAuftraege.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnAuftraege.Name = "btnAuftraege"
        Me.btnAuftraege.Size = New System.Drawing.Size(179, 42)
        Me.btnAuftraege.TabIndex = 6
        Me.btnAuftraege.Text = "Aufträge"
        Me.btnAuftraege.UseVisualStyleBackColor = True
        '
        'TimerTerminCheck
        '
        Me.TimerTerminCheck.Interval = 30000
        '
        'btnEinhPers
        '
        Me.btnEinhPers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEinhPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinhPers.Location = New System.Drawing.Point(143, 55)
        Me.btnEinhPers.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnEinhPers.Name = "btnEinhPers"
        Me.btnEinhPers.Size = New System.Drawing.Size(38, 91)
        Me.btnEinhPers.TabIndex = 4
        Me.btnEinhPers.Text = "E" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&&" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "P"
        Me.btnEinhPers.UseVisualStyleBackColor = True
        '
        'btnGeoCode
        '
        Me.btnGeoCode.Image = CType(resources.GetObject("btnGeoCode.Image"), System.Drawing.Image)
        Me.btnGeoCode.Location = New System.Drawing.Point(1098, 60)
        Me.btnGeoCode.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.btnGeoCode.Name = "btnGeoCode"
        Me.btnGeoCode.Size = New System.Drawing.Size(47, 48)
        Me.btnGeoCode.TabIndex = 14
        Me.btnGeoCode.TabStop = False
        Me.btnGeoCode.UseVisualStyleBackColor = True
        '
        'TimerMeldungRefresh
        '
        Me.TimerMeldungRefresh.Interval = 2500
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnEinsaetze)
        Me.Panel1.Controls.Add(Me.btnEinheiten)
        Me.Panel1.Controls.Add(Me.btnPersonal)
        Me.Panel1.Controls.Add(Me.btnTEL)
        Me.Panel1.Controls.Add(Me.btnMaterial)
        Me.Panel1.Controls.Add(Me.btnEinhPers)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.btnAuftraege)
        Me.Panel1.Controls.Add(Me.lblClientStatus)
        Me.Panel1.Controls.Add(Me.txtEigenesFzg)
        Me.Panel1.Controls.Add(Me.btnDrucken)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1194, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(191, 600)
        Me.Panel1.TabIndex = 1001
        '
        'tlpEDoku
        '
        Me.tlpEDoku.ColumnCount = 3
        Me.tlpEDoku.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEDoku.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 191.0!))
        Me.tlpEDoku.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpEDoku.Controls.Add(Me.Panel1, 1, 0)
        Me.tlpEDoku.Controls.Add(Me.lvwMeldungen, 0, 1)
        Me.tlpEDoku.Controls.Add(Me.Panel2, 0, 0)
        Me.tlpEDoku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEDoku.Location = New System.Drawing.Point(0, 33)
        Me.tlpEDoku.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpEDoku.Name = "tlpEDoku"
        Me.tlpEDoku.RowCount = 2
        Me.tlpEDoku.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 600.0!))
        Me.tlpEDoku.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEDoku.Size = New System.Drawing.Size(1390, 908)
        Me.tlpEDoku.TabIndex = 1002
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tlpMeldungNeu)
        Me.Panel2.Controls.Add(Me.grpAbschnitte)
        Me.Panel2.Controls.Add(Me.cmbInfo)
        Me.Panel2.Controls.Add(Me.btnGeoCode)
        Me.Panel2.Controls.Add(Me.cmbStichwort)
        Me.Panel2.Controls.Add(Me.lblZiel)
        Me.Panel2.Controls.Add(Me.txtHausnr)
        Me.Panel2.Controls.Add(Me.tabEinsatzbericht)
        Me.Panel2.Controls.Add(Me.cmbOrt)
        Me.Panel2.Controls.Add(Me.cmbStrasse)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1190, 596)
        Me.Panel2.TabIndex = 1002
        '
        'FrmEDoku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1390, 941)
        Me.Controls.Add(Me.tlpEDoku)
        Me.Controls.Add(Me.Menu1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Menu1
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.MinimumSize = New System.Drawing.Size(1403, 811)
        Me.Name = "FrmEDoku"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.Text = "Einsatzdokumentation "
        Me.Menu1.ResumeLayout(False)
        Me.Menu1.PerformLayout()
        Me.mnuMeldungenListe.ResumeLayout(False)
        Me.tlpMeldungNeu.ResumeLayout(False)
        Me.tlpMeldungNeu.PerformLayout()
        Me.grpAbschnitte.ResumeLayout(False)
        Me.grpAbschnitte.PerformLayout()
        Me.tabEinsatzbericht.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tlpEDoku.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
