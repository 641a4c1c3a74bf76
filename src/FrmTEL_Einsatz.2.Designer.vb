Partial Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTEL_Einsatz))
        Me.cmbInfo = New System.Windows.Forms.ComboBox()
        Me.cmbStrasse = New System.Windows.Forms.ComboBox()
        Me.cmbOrt = New System.Windows.Forms.ComboBox()
        Me.txtHausnr = New System.Windows.Forms.TextBox()
        Me.cmbStichwort = New System.Windows.Forms.ComboBox()
        Me.tabEinsatzbericht = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnAuftrag = New System.Windows.Forms.Button()
        Me.btnMeldungEdit = New System.Windows.Forms.Button()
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKennzeichen = New System.Windows.Forms.TextBox()
        Me.txtKostenträger = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGeschädigter = New System.Windows.Forms.TextBox()
        Me.txtEigentümer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnGetEntfernung = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEntfernung = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAlarmschleifen = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tabAnnahme = New System.Windows.Forms.TabPage()
        Me.chkSondersignal = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMeldenderTelefon = New System.Windows.Forms.TextBox()
        Me.txtMeldenderName = New System.Windows.Forms.TextBox()
        Me.cmbPrio = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvwMeldungen = New System.Windows.Forms.ListView()
        Me.ColZeit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTyp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAbschnitt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColSrc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColDest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.splEinheiten = New System.Windows.Forms.SplitContainer()
        Me.grpEinhDispo = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDropLoesch = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDropS12 = New System.Windows.Forms.Label()
        Me.lblDropS11 = New System.Windows.Forms.Label()
        Me.lvwEinheitenDispo = New System.Windows.Forms.ListView()
        Me.mnuFzg = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFzgBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatusEinsatz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFzgMeldungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungAn4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgMeldungVon4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgSDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFzgKarte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgKarteLage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgKarteGPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpEinhEins = New System.Windows.Forms.GroupBox()
        Me.lvwEinheitenEinsatz = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDropS2 = New System.Windows.Forms.Label()
        Me.lblDropS1 = New System.Windows.Forms.Label()
        Me.lblDropS4 = New System.Windows.Forms.Label()
        Me.lblDropS3 = New System.Windows.Forms.Label()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBild = New System.Windows.Forms.Button()
        Me.pbBildZurueck = New System.Windows.Forms.PictureBox()
        Me.pbBildVor = New System.Windows.Forms.PictureBox()
        Me.btnLageKarteAnzeigen = New System.Windows.Forms.Button()
        Me.btnDruck = New System.Windows.Forms.Button()
        Me.btnMail = New System.Windows.Forms.Button()
        Me.btnAnlegen = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.grpLage = New System.Windows.Forms.GroupBox()
        Me.lblErrorGeocode = New System.Windows.Forms.Label()
        Me.btnLageSpeichern = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblZiel = New System.Windows.Forms.Label()
        Me.btnGeoCode = New System.Windows.Forms.Button()
        Me.btnLageSchliessen = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.btnRotateRight = New System.Windows.Forms.Button()
        Me.btnRotateLeft = New System.Windows.Forms.Button()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.trkScale = New System.Windows.Forms.TrackBar()
        Me.btnLageZeigen = New System.Windows.Forms.Button()
        Me.tabEinsatzbericht.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabAnnahme.SuspendLayout()
        CType(Me.splEinheiten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splEinheiten.Panel1.SuspendLayout()
        Me.splEinheiten.Panel2.SuspendLayout()
        Me.splEinheiten.SuspendLayout()
        Me.grpEinhDispo.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.mnuFzg.SuspendLayout()
        Me.grpEinhEins.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbBildZurueck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBildVor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLage.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trkScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbInfo
        '
        Me.cmbInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbInfo.DropDownHeight = 500
        Me.cmbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbInfo.FormattingEnabled = True
        Me.cmbInfo.IntegralHeight = False
        Me.cmbInfo.Location = New System.Drawing.Point(4, 69)
        Me.cmbInfo.Name = "cmbInfo"
        Me.cmbInfo.Size = New System.Drawing.Size(513, 28)
        Me.cmbInfo.TabIndex = 25
        '
        'cmbStrasse
        '
        Me.cmbStrasse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStrasse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStrasse.DropDownHeight = 500
        Me.cmbStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbStrasse.FormattingEnabled = True
        Me.cmbStrasse.IntegralHeight = False
        Me.cmbStrasse.ItemHeight = 20
        Me.cmbStrasse.Location = New System.Drawing.Point(202, 37)
        Me.cmbStrasse.Name = "cmbStrasse"
        Me.cmbStrasse.Size = New System.Drawing.Size(268, 28)
        Me.cmbStrasse.TabIndex = 23
        '
        'cmbOrt
        '
        Me.cmbOrt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrt.DropDownHeight = 500
        Me.cmbOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbOrt.FormattingEnabled = True
        Me.cmbOrt.IntegralHeight = False
        Me.cmbOrt.Location = New System.Drawing.Point(4, 37)
        Me.cmbOrt.Name = "cmbOrt"
        Me.cmbOrt.Size = New System.Drawing.Size(194, 28)
        Me.cmbOrt.TabIndex = 22
        '
        'txtHausnr
        '
        Me.txtHausnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtHausnr.Location = New System.Drawing.Point(475, 38)
        Me.txtHausnr.Name = "txtHausnr"
        Me.txtHausnr.Size = New System.Drawing.Size(42, 26)
        Me.txtHausnr.TabIndex = 24
        '
        'cmbStichwort
        '
        Me.cmbStichwort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStichwort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStichwort.DropDownHeight = 500
        Me.cmbStichwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStichwort.FormattingEnabled = True
        Me.cmbStichwort.IntegralHeight = False
        Me.cmbStichwort.Items.AddRange(New Object() {"Flächenbrand*B-1", "Kleinfeuer*B-2", "Müllcontainer*B-3", "Überprüfung gelöscht*B-7", "Dachstuhlbrand*B-8", "Gartenhüttenbrand*B-9", "Kellerbrand*B-10", "Pkw-Brand Autobahn*B-4", "Pkw-Brand im Freien*B-5", "Pkw-Brand im Wald*B-6", "Pkw-Brand im Gebäude*B-13", "Lkw-Brand im Gebäude*B-11", "Lkw-Brand Autobahn*B-31", "Lkw-Brand im Freien*B-32", "Lkw-Brand im Wald*B-33", "Ölofen-Brand*B-12", "Rauchentwicklung/Sonstige*B-14", "Zimmerbrand*B-15", "FEUER Gewerbebetrieb*B-16", "FEUER Hochhaus*B-17", "FEUER Industrie*B-18", "Explosion*B-19", "BMA - Brandmeldeanlage*B-20", "BMA - Telefonisch bestätigt*B-21", "FEUER Mülldeponie*B-22", "FEUER Elektr. Anlage*B-23", "FEUER Flugzeug*B-24", "FEUER Gasflasche*B-26", "FEUER Gastank/Leitung*B-27", "FEUER GG Kesselwagen*B-28", "FEUER GG Tankwagen*B-29", "Kaminbrand*B-30", "Waldbrand*B-36", "Waldbrand Ausbreitung*B-37", "FEUER, Menschen in Gefahr*B-42", "FEUER, Menschen in Gefahr Sonderb.*B-43", "FEUER Bahn / Schienenfahrzeug*B-44", "Ausleuchten*H-1", "Ausleuchten Autobahn*H-2", "Ausleuchten VU*H-3", "Gefahrgut klein*H-5", "Kraftstoffauslauf*H-6", "Kraftstoffauslauf Autobahn*H-7", "Kraftstoffauslauf VU*H-8", "NA/LNA/NFS-Transport*H-9", "Ölspur / Ölauslauf*H-10", "Tragehilfe*H-11", "Hilfeleistung klein*H-11", "Türöffnung*H-12", "Verkehrshindernis klein*H-13", "Wasser im Gebäude*H-14", "Wasser im Gebäude mit SoSi*H-15", "Droht zu fallen...*H-16", "H-17 = Gerüsteinsturz*H-17", "Busunfall*H-19", "Einsturz Gebäude*H-22", "Einsturz Tiefbau*H-23", "Elektrische Anlage*H-24", "Gasaustritt im Freien*H-25", "Gasaustritt im Gebäude*H-26", "Gasgeruch*H-27", "Gefahrgut Autobahn*H-28", "Verkehrsunfall Gefahrgut*H-29", "Gefahrgut Wassergefährdung gr*H-30", "Gefahrgut groß*H-31", "Öl auf Wasser*H-32", "Person abgestürzt / springt*H-33", "Türöffnung*H-34", "Person im Aufzug*H-35", "Person eingeklemmt/verschüttet*H-36", "VU Eingeklemmt*H-37", "VU Eingeklemmt Autobahn*H-38", "Person in Zwangslage*H-39", "Person im Wasser*H-40", "Person unter Zug*H-41", "Tierrettung*H-45", "Bootsunfall*H-46", "Wasserleiche*H-47", "Pkw im Wasser*H-48", "Tierrettung aus Wasser*H-49", "Zugunglück*H-55", "E-01 = ELW2 Einsatz*E-01", "Brandsicherheitsdienst*S-100", "Übungseinsatz*Ü-1", "Alarmübung*Ü-2"})
        Me.cmbStichwort.Location = New System.Drawing.Point(4, 5)
        Me.cmbStichwort.Name = "cmbStichwort"
        Me.cmbStichwort.Size = New System.Drawing.Size(513, 28)
        Me.cmbStichwort.TabIndex = 21
        Me.cmbStichwort.Text = "Einsatzart auswählen"
        '
        'tabEinsatzbericht
        '
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage1)
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage2)
        Me.tabEinsatzbericht.Controls.Add(Me.TabPage3)
        Me.tabEinsatzbericht.Controls.Add(Me.tabAnnahme)
        Me.tabEinsatzbericht.HotTrack = True
        Me.tabEinsatzbericht.Location = New System.Drawing.Point(4, 101)
        Me.tabEinsatzbericht.Name = "tabEinsatzbericht"
        Me.tabEinsatzbericht.SelectedIndex = 0
        Me.tabEinsatzbericht.Size = New System.Drawing.Size(685, 128)
        Me.tabEinsatzbericht.TabIndex = 26
        Me.tabEinsatzbericht.Tag = "1"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.btnAuftrag)
        Me.TabPage1.Controls.Add(Me.btnMeldungEdit)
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
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(677, 102)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Einsatzbericht    "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnAuftrag
        '
        Me.btnAuftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuftrag.Image = CType(resources.GetObject("btnAuftrag.Image"), System.Drawing.Image)
        Me.btnAuftrag.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAuftrag.Location = New System.Drawing.Point(542, 6)
        Me.btnAuftrag.Name = "btnAuftrag"
        Me.btnAuftrag.Size = New System.Drawing.Size(101, 24)
        Me.btnAuftrag.TabIndex = 1003
        Me.btnAuftrag.Text = "Aufträge"
        Me.btnAuftrag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAuftrag, "Auftrag im TEL-Einsatz")
        Me.btnAuftrag.UseVisualStyleBackColor = True
        '
        'btnMeldungEdit
        '
        Me.btnMeldungEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldungEdit.Image = CType(resources.GetObject("btnMeldungEdit.Image"), System.Drawing.Image)
        Me.btnMeldungEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMeldungEdit.Location = New System.Drawing.Point(429, 6)
        Me.btnMeldungEdit.Name = "btnMeldungEdit"
        Me.btnMeldungEdit.Size = New System.Drawing.Size(101, 24)
        Me.btnMeldungEdit.TabIndex = 1000
        Me.btnMeldungEdit.Text = "Meldung"
        Me.btnMeldungEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMeldungEdit.UseVisualStyleBackColor = True
        '
        'txtMaßnahmen
        '
        Me.txtMaßnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaßnahmen.Location = New System.Drawing.Point(108, 65)
        Me.txtMaßnahmen.Name = "txtMaßnahmen"
        Me.txtMaßnahmen.Size = New System.Drawing.Size(365, 24)
        Me.txtMaßnahmen.TabIndex = 3
        '
        'txtLage
        '
        Me.txtLage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLage.Location = New System.Drawing.Point(108, 35)
        Me.txtLage.Name = "txtLage"
        Me.txtLage.Size = New System.Drawing.Size(365, 24)
        Me.txtLage.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 18)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Maßnahmen"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 18)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Lage b. Eintr."
        '
        'chkKostenpfl
        '
        Me.chkKostenpfl.AutoSize = True
        Me.chkKostenpfl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKostenpfl.Location = New System.Drawing.Point(208, 6)
        Me.chkKostenpfl.Name = "chkKostenpfl"
        Me.chkKostenpfl.Size = New System.Drawing.Size(138, 22)
        Me.chkKostenpfl.TabIndex = 1
        Me.chkKostenpfl.Text = "Kostenpflichtig"
        Me.chkKostenpfl.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(487, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 18)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Ende"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(474, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 18)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Beginn"
        '
        'lblEinsatzNr
        '
        Me.lblEinsatzNr.AutoSize = True
        Me.lblEinsatzNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinsatzNr.Location = New System.Drawing.Point(18, 7)
        Me.lblEinsatzNr.Name = "lblEinsatzNr"
        Me.lblEinsatzNr.Size = New System.Drawing.Size(87, 18)
        Me.lblEinsatzNr.TabIndex = 11
        Me.lblEinsatzNr.Text = "EinsatzNr."
        '
        'btnZeitEndeNow
        '
        Me.btnZeitEndeNow.Image = CType(resources.GetObject("btnZeitEndeNow.Image"), System.Drawing.Image)
        Me.btnZeitEndeNow.Location = New System.Drawing.Point(648, 65)
        Me.btnZeitEndeNow.Name = "btnZeitEndeNow"
        Me.btnZeitEndeNow.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitEndeNow.TabIndex = 999
        Me.btnZeitEndeNow.TabStop = False
        Me.btnZeitEndeNow.UseVisualStyleBackColor = True
        '
        'txtZeitEnde
        '
        Me.txtZeitEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitEnde.Location = New System.Drawing.Point(533, 65)
        Me.txtZeitEnde.Name = "txtZeitEnde"
        Me.txtZeitEnde.Size = New System.Drawing.Size(110, 24)
        Me.txtZeitEnde.TabIndex = 5
        Me.txtZeitEnde.Text = "01.01.01 00:00"
        '
        'txtZeitBeginn
        '
        Me.txtZeitBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitBeginn.Location = New System.Drawing.Point(533, 35)
        Me.txtZeitBeginn.Name = "txtZeitBeginn"
        Me.txtZeitBeginn.Size = New System.Drawing.Size(110, 24)
        Me.txtZeitBeginn.TabIndex = 4
        Me.txtZeitBeginn.Text = "01.01.01 00:00"
        '
        'txtEinsatzNr
        '
        Me.txtEinsatzNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEinsatzNr.Location = New System.Drawing.Point(108, 5)
        Me.txtEinsatzNr.Name = "txtEinsatzNr"
        Me.txtEinsatzNr.Size = New System.Drawing.Size(82, 24)
        Me.txtEinsatzNr.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.txtKennzeichen)
        Me.TabPage2.Controls.Add(Me.txtKostenträger)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtGeschädigter)
        Me.TabPage2.Controls.Add(Me.txtEigentümer)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(677, 102)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Namen, Adressen     "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(518, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 18)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Kfz-K."
        '
        'txtKennzeichen
        '
        Me.txtKennzeichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKennzeichen.Location = New System.Drawing.Point(575, 67)
        Me.txtKennzeichen.Name = "txtKennzeichen"
        Me.txtKennzeichen.Size = New System.Drawing.Size(94, 24)
        Me.txtKennzeichen.TabIndex = 4
        '
        'txtKostenträger
        '
        Me.txtKostenträger.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKostenträger.Location = New System.Drawing.Point(119, 67)
        Me.txtKostenträger.Name = "txtKostenträger"
        Me.txtKostenträger.Size = New System.Drawing.Size(393, 24)
        Me.txtKostenträger.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 18)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Kostenträger"
        '
        'txtGeschädigter
        '
        Me.txtGeschädigter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeschädigter.Location = New System.Drawing.Point(119, 37)
        Me.txtGeschädigter.Name = "txtGeschädigter"
        Me.txtGeschädigter.Size = New System.Drawing.Size(550, 24)
        Me.txtGeschädigter.TabIndex = 2
        '
        'txtEigentümer
        '
        Me.txtEigentümer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEigentümer.Location = New System.Drawing.Point(119, 7)
        Me.txtEigentümer.Name = "txtEigentümer"
        Me.txtEigentümer.Size = New System.Drawing.Size(550, 24)
        Me.txtEigentümer.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 18)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Geschädigter"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 18)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Eigentümer"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnGetEntfernung)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.txtEntfernung)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.txtAlarmschleifen)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(677, 102)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sonstiges"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnGetEntfernung
        '
        Me.btnGetEntfernung.Image = CType(resources.GetObject("btnGetEntfernung.Image"), System.Drawing.Image)
        Me.btnGetEntfernung.Location = New System.Drawing.Point(213, 38)
        Me.btnGetEntfernung.Name = "btnGetEntfernung"
        Me.btnGetEntfernung.Size = New System.Drawing.Size(24, 24)
        Me.btnGetEntfernung.TabIndex = 1003
        Me.btnGetEntfernung.TabStop = False
        Me.btnGetEntfernung.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(176, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 18)
        Me.Label9.TabIndex = 1002
        Me.Label9.Text = "km"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEntfernung
        '
        Me.txtEntfernung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntfernung.Location = New System.Drawing.Point(131, 38)
        Me.txtEntfernung.Name = "txtEntfernung"
        Me.txtEntfernung.Size = New System.Drawing.Size(43, 24)
        Me.txtEntfernung.TabIndex = 1000
        Me.txtEntfernung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(36, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 18)
        Me.Label13.TabIndex = 1001
        Me.Label13.Text = "Entfernung:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAlarmschleifen
        '
        Me.txtAlarmschleifen.Enabled = False
        Me.txtAlarmschleifen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlarmschleifen.Location = New System.Drawing.Point(130, 4)
        Me.txtAlarmschleifen.Name = "txtAlarmschleifen"
        Me.txtAlarmschleifen.Size = New System.Drawing.Size(449, 24)
        Me.txtAlarmschleifen.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(123, 18)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Alarmschleifen:"
        '
        'tabAnnahme
        '
        Me.tabAnnahme.Controls.Add(Me.chkSondersignal)
        Me.tabAnnahme.Controls.Add(Me.Label15)
        Me.tabAnnahme.Controls.Add(Me.Label14)
        Me.tabAnnahme.Controls.Add(Me.txtMeldenderTelefon)
        Me.tabAnnahme.Controls.Add(Me.txtMeldenderName)
        Me.tabAnnahme.Controls.Add(Me.cmbPrio)
        Me.tabAnnahme.Controls.Add(Me.Label1)
        Me.tabAnnahme.Location = New System.Drawing.Point(4, 22)
        Me.tabAnnahme.Name = "tabAnnahme"
        Me.tabAnnahme.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAnnahme.Size = New System.Drawing.Size(677, 102)
        Me.tabAnnahme.TabIndex = 3
        Me.tabAnnahme.Text = "Annahme"
        Me.tabAnnahme.UseVisualStyleBackColor = True
        '
        'chkSondersignal
        '
        Me.chkSondersignal.AutoSize = True
        Me.chkSondersignal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.chkSondersignal.Location = New System.Drawing.Point(276, 7)
        Me.chkSondersignal.Name = "chkSondersignal"
        Me.chkSondersignal.Size = New System.Drawing.Size(153, 22)
        Me.chkSondersignal.TabIndex = 1009
        Me.chkSondersignal.Text = "Mit Sondersignal"
        Me.chkSondersignal.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(359, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 18)
        Me.Label15.TabIndex = 1008
        Me.Label15.Text = "Telefon:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 18)
        Me.Label14.TabIndex = 1007
        Me.Label14.Text = "Meldender:"
        '
        'txtMeldenderTelefon
        '
        Me.txtMeldenderTelefon.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMeldenderTelefon.Location = New System.Drawing.Point(429, 37)
        Me.txtMeldenderTelefon.MaxLength = 500
        Me.txtMeldenderTelefon.Name = "txtMeldenderTelefon"
        Me.txtMeldenderTelefon.Size = New System.Drawing.Size(120, 24)
        Me.txtMeldenderTelefon.TabIndex = 1006
        '
        'txtMeldenderName
        '
        Me.txtMeldenderName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMeldenderName.Location = New System.Drawing.Point(100, 37)
        Me.txtMeldenderName.MaxLength = 500
        Me.txtMeldenderName.Name = "txtMeldenderName"
        Me.txtMeldenderName.Size = New System.Drawing.Size(253, 24)
        Me.txtMeldenderName.TabIndex = 1005
        '
        'cmbPrio
        '
        Me.cmbPrio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrio.FormattingEnabled = True
        Me.cmbPrio.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "Hoch", "Mittel", "Niedrig"})
        Me.cmbPrio.Location = New System.Drawing.Point(101, 6)
        Me.cmbPrio.MaxDropDownItems = 12
        Me.cmbPrio.Name = "cmbPrio"
        Me.cmbPrio.Size = New System.Drawing.Size(114, 24)
        Me.cmbPrio.TabIndex = 1004
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 18)
        Me.Label1.TabIndex = 1003
        Me.Label1.Text = "Priorität:"
        '
        'lvwMeldungen
        '
        Me.lvwMeldungen.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvwMeldungen.AllowColumnReorder = True
        Me.lvwMeldungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvwMeldungen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColZeit, Me.ColTyp, Me.ColAbschnitt, Me.ColSrc, Me.ColDest, Me.ColText})
        Me.lvwMeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwMeldungen.FullRowSelect = True
        Me.lvwMeldungen.GridLines = True
        Me.lvwMeldungen.Location = New System.Drawing.Point(4, 235)
        Me.lvwMeldungen.MultiSelect = False
        Me.lvwMeldungen.Name = "lvwMeldungen"
        Me.lvwMeldungen.Size = New System.Drawing.Size(681, 170)
        Me.lvwMeldungen.TabIndex = 51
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
        Me.ColAbschnitt.DisplayIndex = 5
        Me.ColAbschnitt.Text = "Abschnitt"
        '
        'ColSrc
        '
        Me.ColSrc.DisplayIndex = 2
        Me.ColSrc.Text = "Sender"
        Me.ColSrc.Width = 63
        '
        'ColDest
        '
        Me.ColDest.DisplayIndex = 3
        Me.ColDest.Text = "Empfänger"
        '
        'ColText
        '
        Me.ColText.DisplayIndex = 4
        Me.ColText.Text = "Meldung / Text "
        Me.ColText.Width = 500
        '
        'splEinheiten
        '
        Me.splEinheiten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splEinheiten.Location = New System.Drawing.Point(692, 5)
        Me.splEinheiten.Name = "splEinheiten"
        Me.splEinheiten.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEinheiten.Panel1
        '
        Me.splEinheiten.Panel1.Controls.Add(Me.grpEinhDispo)
        '
        'splEinheiten.Panel2
        '
        Me.splEinheiten.Panel2.Controls.Add(Me.grpEinhEins)
        Me.splEinheiten.Size = New System.Drawing.Size(211, 399)
        Me.splEinheiten.SplitterDistance = 196
        Me.splEinheiten.TabIndex = 52
        '
        'grpEinhDispo
        '
        Me.grpEinhDispo.Controls.Add(Me.TableLayoutPanel2)
        Me.grpEinhDispo.Controls.Add(Me.lvwEinheitenDispo)
        Me.grpEinhDispo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEinhDispo.Location = New System.Drawing.Point(0, 0)
        Me.grpEinhDispo.Name = "grpEinhDispo"
        Me.grpEinhDispo.Size = New System.Drawing.Size(211, 196)
        Me.grpEinhDispo.TabIndex = 2
        Me.grpEinhDispo.TabStop = False
        Me.grpEinhDispo.Text = "Disponiert/Beauftragt"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                                              Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblDropLoesch, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDropS12, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDropS11, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 159)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(207, 34)
        Me.TableLayoutPanel2.TabIndex = 25
        '
        'lblDropLoesch
        '
        Me.lblDropLoesch.AllowDrop = True
        Me.lblDropLoesch.BackColor = System.Drawing.Color.Red
        Me.lblDropLoesch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropLoesch.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropLoesch.ForeColor = System.Drawing.Color.White
        Me.lblDropLoesch.Location = New System.Drawing.Point(144, 0)
        Me.lblDropLoesch.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblDropLoesch.Name = "lblDropLoesch"
        Me.lblDropLoesch.Size = New System.Drawing.Size(61, 34)
        Me.lblDropLoesch.TabIndex = 3
        Me.lblDropLoesch.Tag = "99"
        Me.lblDropLoesch.Text = "X"
        Me.lblDropLoesch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropLoesch, "Einheit hier hin ziehen zum Löschen!")
        '
        'Label10
        '
        Me.Label10.AllowDrop = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(124, 0)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 34)
        Me.Label10.TabIndex = 2
        Me.Label10.Tag = "0"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDropS12
        '
        Me.lblDropS12.AllowDrop = True
        Me.lblDropS12.AutoEllipsis = True
        Me.lblDropS12.BackColor = System.Drawing.Color.White
        Me.lblDropS12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS12.Location = New System.Drawing.Point(62, 0)
        Me.lblDropS12.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDropS12.Name = "lblDropS12"
        Me.lblDropS12.Size = New System.Drawing.Size(62, 34)
        Me.lblDropS12.TabIndex = 1
        Me.lblDropS12.Tag = "12"
        Me.lblDropS12.Text = "Auftr"
        Me.lblDropS12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS12, "Einheit hier hin ziehen zum Status BEAUFTRAGT")
        '
        'lblDropS11
        '
        Me.lblDropS11.AllowDrop = True
        Me.lblDropS11.AutoEllipsis = True
        Me.lblDropS11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDropS11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS11.Location = New System.Drawing.Point(2, 0)
        Me.lblDropS11.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblDropS11.Name = "lblDropS11"
        Me.lblDropS11.Size = New System.Drawing.Size(60, 34)
        Me.lblDropS11.TabIndex = 0
        Me.lblDropS11.Tag = "11"
        Me.lblDropS11.Text = "Disp"
        Me.lblDropS11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS11, "Einheit hier hin ziehen zum Status DISPONIERT")
        '
        'lvwEinheitenDispo
        '
        Me.lvwEinheitenDispo.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwEinheitenDispo.AllowDrop = True
        Me.lvwEinheitenDispo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEinheitenDispo.ContextMenuStrip = Me.mnuFzg
        Me.lvwEinheitenDispo.FullRowSelect = True
        Me.lvwEinheitenDispo.HideSelection = False
        Me.lvwEinheitenDispo.LabelWrap = False
        Me.lvwEinheitenDispo.Location = New System.Drawing.Point(3, 16)
        Me.lvwEinheitenDispo.MultiSelect = False
        Me.lvwEinheitenDispo.Name = "lvwEinheitenDispo"
        Me.lvwEinheitenDispo.Size = New System.Drawing.Size(205, 142)
        Me.lvwEinheitenDispo.TabIndex = 22
        Me.lvwEinheitenDispo.Tag = "Zeichen"
        Me.lvwEinheitenDispo.UseCompatibleStateImageBehavior = False
        '
        'mnuFzg
        '
        Me.mnuFzg.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFzg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFzgBearbeiten, Me.mnuFzgStatusEinsatz, Me.ToolStripSeparator1, Me.mnuFzgMeldungen, Me.mniFzgMeldungAn, Me.mniFzgMeldungVon, Me.mniFzgSDS, Me.ToolStripSeparator2, Me.mnuFzgKarte})
        Me.mnuFzg.Name = "mnuEinsatzAdd"
        Me.mnuFzg.ShowImageMargin = False
        Me.mnuFzg.Size = New System.Drawing.Size(212, 184)
        Me.mnuFzg.Tag = "-"
        '
        'mnuFzgBearbeiten
        '
        Me.mnuFzgBearbeiten.Enabled = False
        Me.mnuFzgBearbeiten.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFzgBearbeiten.Name = "mnuFzgBearbeiten"
        Me.mnuFzgBearbeiten.Size = New System.Drawing.Size(211, 24)
        Me.mnuFzgBearbeiten.Text = "Bearbeiten"
        Me.mnuFzgBearbeiten.Visible = False
        '
        'mnuFzgStatusEinsatz
        '
        Me.mnuFzgStatusEinsatz.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgStatus11, Me.mniFzgStatus12, Me.mniFzgStatus3, Me.mniFzgStatus4, Me.mniFzgStatus7, Me.mniFzgStatus8, Me.mniFzgStatus1, Me.mniFzgStatus2})
        Me.mnuFzgStatusEinsatz.Name = "mnuFzgStatusEinsatz"
        Me.mnuFzgStatusEinsatz.Size = New System.Drawing.Size(211, 24)
        Me.mnuFzgStatusEinsatz.Text = "Status in diesem Einsatz"
        '
        'mniFzgStatus11
        '
        Me.mniFzgStatus11.Name = "mniFzgStatus11"
        Me.mniFzgStatus11.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus11.Tag = "11"
        Me.mniFzgStatus11.Text = "Disponiert"
        '
        'mniFzgStatus12
        '
        Me.mniFzgStatus12.Name = "mniFzgStatus12"
        Me.mniFzgStatus12.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus12.Tag = "12"
        Me.mniFzgStatus12.Text = "Auftr. Übermittelt"
        '
        'mniFzgStatus3
        '
        Me.mniFzgStatus3.Name = "mniFzgStatus3"
        Me.mniFzgStatus3.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus3.Tag = "3"
        Me.mniFzgStatus3.Text = "Status 3"
        '
        'mniFzgStatus4
        '
        Me.mniFzgStatus4.Name = "mniFzgStatus4"
        Me.mniFzgStatus4.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus4.Tag = "4"
        Me.mniFzgStatus4.Text = "Status 4"
        '
        'mniFzgStatus7
        '
        Me.mniFzgStatus7.Name = "mniFzgStatus7"
        Me.mniFzgStatus7.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus7.Tag = "7"
        Me.mniFzgStatus7.Text = "Status 7"
        '
        'mniFzgStatus8
        '
        Me.mniFzgStatus8.Name = "mniFzgStatus8"
        Me.mniFzgStatus8.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus8.Tag = "8"
        Me.mniFzgStatus8.Text = "Status 8"
        '
        'mniFzgStatus1
        '
        Me.mniFzgStatus1.Name = "mniFzgStatus1"
        Me.mniFzgStatus1.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus1.Tag = "1"
        Me.mniFzgStatus1.Text = "Status 1"
        '
        'mniFzgStatus2
        '
        Me.mniFzgStatus2.Name = "mniFzgStatus2"
        Me.mniFzgStatus2.Size = New System.Drawing.Size(194, 24)
        Me.mniFzgStatus2.Tag = "2"
        Me.mniFzgStatus2.Text = "Status 2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFzgMeldungen
        '
        Me.mnuFzgMeldungen.Name = "mnuFzgMeldungen"
        Me.mnuFzgMeldungen.Size = New System.Drawing.Size(211, 24)
        Me.mnuFzgMeldungen.Text = "Meldungen"
        '
        'mniFzgMeldungAn
        '
        Me.mniFzgMeldungAn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungAn0, Me.mniFzgMeldungAn1, Me.mniFzgMeldungAn2, Me.mniFzgMeldungAn3, Me.mniFzgMeldungAn4})
        Me.mniFzgMeldungAn.ImageTransparentColor = System.Drawing.Color.White
        Me.mniFzgMeldungAn.Name = "mniFzgMeldungAn"
        Me.mniFzgMeldungAn.Size = New System.Drawing.Size(211, 24)
        Me.mniFzgMeldungAn.Text = "Meldung AN Einheit"
        '
        'mniFzgMeldungAn0
        '
        Me.mniFzgMeldungAn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn0.Name = "mniFzgMeldungAn0"
        Me.mniFzgMeldungAn0.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungAn0.Tag = "0"
        Me.mniFzgMeldungAn0.Text = "0"
        '
        'mniFzgMeldungAn1
        '
        Me.mniFzgMeldungAn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn1.Name = "mniFzgMeldungAn1"
        Me.mniFzgMeldungAn1.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungAn1.Tag = "1"
        Me.mniFzgMeldungAn1.Text = "1"
        '
        'mniFzgMeldungAn2
        '
        Me.mniFzgMeldungAn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn2.Name = "mniFzgMeldungAn2"
        Me.mniFzgMeldungAn2.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungAn2.Tag = "2"
        Me.mniFzgMeldungAn2.Text = "2"
        '
        'mniFzgMeldungAn3
        '
        Me.mniFzgMeldungAn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn3.Name = "mniFzgMeldungAn3"
        Me.mniFzgMeldungAn3.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungAn3.Tag = "3"
        Me.mniFzgMeldungAn3.Text = "3"
        '
        'mniFzgMeldungAn4
        '
        Me.mniFzgMeldungAn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn4.Name = "mniFzgMeldungAn4"
        Me.mniFzgMeldungAn4.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungAn4.Tag = "4"
        Me.mniFzgMeldungAn4.Text = "4"
        '
        'mniFzgMeldungVon
        '
        Me.mniFzgMeldungVon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungVon0, Me.mniFzgMeldungVon1, Me.mniFzgMeldungVon2, Me.mniFzgMeldungVon3, Me.mniFzgMeldungVon4})
        Me.mniFzgMeldungVon.Name = "mniFzgMeldungVon"
        Me.mniFzgMeldungVon.Size = New System.Drawing.Size(211, 24)
        Me.mniFzgMeldungVon.Text = "Meldung VON Einheit"
        '
        'mniFzgMeldungVon0
        '
        Me.mniFzgMeldungVon0.ImageTransparentColor = System.Drawing.Color.Red
        Me.mniFzgMeldungVon0.Name = "mniFzgMeldungVon0"
        Me.mniFzgMeldungVon0.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungVon0.Tag = "0"
        Me.mniFzgMeldungVon0.Text = "0"
        '
        'mniFzgMeldungVon1
        '
        Me.mniFzgMeldungVon1.Name = "mniFzgMeldungVon1"
        Me.mniFzgMeldungVon1.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungVon1.Tag = "1"
        Me.mniFzgMeldungVon1.Text = "1"
        '
        'mniFzgMeldungVon2
        '
        Me.mniFzgMeldungVon2.Name = "mniFzgMeldungVon2"
        Me.mniFzgMeldungVon2.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungVon2.Tag = "2"
        Me.mniFzgMeldungVon2.Text = "2"
        '
        'mniFzgMeldungVon3
        '
        Me.mniFzgMeldungVon3.Name = "mniFzgMeldungVon3"
        Me.mniFzgMeldungVon3.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungVon3.Tag = "3"
        Me.mniFzgMeldungVon3.Text = "3"
        '
        'mniFzgMeldungVon4
        '
        Me.mniFzgMeldungVon4.Name = "mniFzgMeldungVon4"
        Me.mniFzgMeldungVon4.Size = New System.Drawing.Size(86, 24)
        Me.mniFzgMeldungVon4.Tag = "4"
        Me.mniFzgMeldungVon4.Text = "4"
        '
        'mniFzgSDS
        '
        Me.mniFzgSDS.Enabled = False
        Me.mniFzgSDS.Name = "mniFzgSDS"
        Me.mniFzgSDS.Size = New System.Drawing.Size(211, 24)
        Me.mniFzgSDS.Tag = "0"
        Me.mniFzgSDS.Text = "SDS an Einheit..."
        Me.mniFzgSDS.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFzgKarte
        '
        Me.mnuFzgKarte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgKarteLage, Me.mniFzgKarteGPS})
        Me.mnuFzgKarte.Name = "mnuFzgKarte"
        Me.mnuFzgKarte.Size = New System.Drawing.Size(211, 24)
        Me.mnuFzgKarte.Text = "Karte"
        '
        'mniFzgKarteLage
        '
        Me.mniFzgKarteLage.Name = "mniFzgKarteLage"
        Me.mniFzgKarteLage.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgKarteLage.Text = "Lagekarte"
        '
        'mniFzgKarteGPS
        '
        Me.mniFzgKarteGPS.Name = "mniFzgKarteGPS"
        Me.mniFzgKarteGPS.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgKarteGPS.Text = "GPS Position"
        '
        'grpEinhEins
        '
        Me.grpEinhEins.Controls.Add(Me.lvwEinheitenEinsatz)
        Me.grpEinhEins.Controls.Add(Me.TableLayoutPanel1)
        Me.grpEinhEins.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEinhEins.Location = New System.Drawing.Point(0, 0)
        Me.grpEinhEins.Name = "grpEinhEins"
        Me.grpEinhEins.Size = New System.Drawing.Size(211, 199)
        Me.grpEinhEins.TabIndex = 4
        Me.grpEinhEins.TabStop = False
        Me.grpEinhEins.Text = "Im Einsatz"
        '
        'lvwEinheitenEinsatz
        '
        Me.lvwEinheitenEinsatz.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwEinheitenEinsatz.AllowDrop = True
        Me.lvwEinheitenEinsatz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEinheitenEinsatz.ContextMenuStrip = Me.mnuFzg
        Me.lvwEinheitenEinsatz.FullRowSelect = True
        Me.lvwEinheitenEinsatz.HideSelection = False
        Me.lvwEinheitenEinsatz.LabelWrap = False
        Me.lvwEinheitenEinsatz.Location = New System.Drawing.Point(3, 16)
        Me.lvwEinheitenEinsatz.MultiSelect = False
        Me.lvwEinheitenEinsatz.Name = "lvwEinheitenEinsatz"
        Me.lvwEinheitenEinsatz.Size = New System.Drawing.Size(205, 145)
        Me.lvwEinheitenEinsatz.TabIndex = 23
        Me.lvwEinheitenEinsatz.Tag = "Zeichen"
        Me.lvwEinheitenEinsatz.UseCompatibleStateImageBehavior = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                                              Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblDropS2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDropS1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDropS4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDropS3, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 162)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(207, 34)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'lblDropS2
        '
        Me.lblDropS2.AllowDrop = True
        Me.lblDropS2.BackColor = System.Drawing.Color.Green
        Me.lblDropS2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS2.Location = New System.Drawing.Point(153, 0)
        Me.lblDropS2.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblDropS2.Name = "lblDropS2"
        Me.lblDropS2.Size = New System.Drawing.Size(52, 34)
        Me.lblDropS2.TabIndex = 3
        Me.lblDropS2.Tag = "2"
        Me.lblDropS2.Text = "2"
        Me.lblDropS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS2, "Einheit hier hin ziehen zum Status 2 setzen")
        '
        'lblDropS1
        '
        Me.lblDropS1.AllowDrop = True
        Me.lblDropS1.BackColor = System.Drawing.Color.Lime
        Me.lblDropS1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS1.Location = New System.Drawing.Point(102, 0)
        Me.lblDropS1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDropS1.Name = "lblDropS1"
        Me.lblDropS1.Size = New System.Drawing.Size(51, 34)
        Me.lblDropS1.TabIndex = 2
        Me.lblDropS1.Tag = "1"
        Me.lblDropS1.Text = "1"
        Me.lblDropS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS1, "Einheit hier hin ziehen zum Status 1 setzen")
        '
        'lblDropS4
        '
        Me.lblDropS4.AllowDrop = True
        Me.lblDropS4.BackColor = System.Drawing.Color.Red
        Me.lblDropS4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS4.Location = New System.Drawing.Point(51, 0)
        Me.lblDropS4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDropS4.Name = "lblDropS4"
        Me.lblDropS4.Size = New System.Drawing.Size(51, 34)
        Me.lblDropS4.TabIndex = 1
        Me.lblDropS4.Tag = "4"
        Me.lblDropS4.Text = "4"
        Me.lblDropS4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS4, "Einheit hier hin ziehen zum Status 4 setzen")
        '
        'lblDropS3
        '
        Me.lblDropS3.AllowDrop = True
        Me.lblDropS3.BackColor = System.Drawing.Color.Yellow
        Me.lblDropS3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDropS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDropS3.Location = New System.Drawing.Point(2, 0)
        Me.lblDropS3.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblDropS3.Name = "lblDropS3"
        Me.lblDropS3.Size = New System.Drawing.Size(49, 34)
        Me.lblDropS3.TabIndex = 0
        Me.lblDropS3.Tag = "3"
        Me.lblDropS3.Text = "3"
        Me.lblDropS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDropS3, "Einheit hier hin ziehen zum Status 3 setzen")
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        Me.tmrUpdate.Interval = 1777
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'btnBild
        '
        Me.btnBild.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnBild.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnBild.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBild.Location = New System.Drawing.Point(68, 132)
        Me.btnBild.Name = "btnBild"
        Me.btnBild.Size = New System.Drawing.Size(116, 116)
        Me.btnBild.TabIndex = 24
        Me.btnBild.TabStop = False
        Me.btnBild.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.btnBild, "Symbol per Drag&Drop auf die Karte ziehen!")
        Me.btnBild.UseVisualStyleBackColor = False
        '
        'pbBildZurueck
        '
        Me.pbBildZurueck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBildZurueck.Location = New System.Drawing.Point(12, 198)
        Me.pbBildZurueck.Name = "pbBildZurueck"
        Me.pbBildZurueck.Size = New System.Drawing.Size(50, 50)
        Me.pbBildZurueck.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBildZurueck.TabIndex = 29
        Me.pbBildZurueck.TabStop = False
        Me.pbBildZurueck.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.pbBildZurueck, "Vorheriges Zeichen")
        '
        'pbBildVor
        '
        Me.pbBildVor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBildVor.Location = New System.Drawing.Point(190, 198)
        Me.pbBildVor.Name = "pbBildVor"
        Me.pbBildVor.Size = New System.Drawing.Size(50, 50)
        Me.pbBildVor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBildVor.TabIndex = 28
        Me.pbBildVor.TabStop = False
        Me.pbBildVor.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.pbBildVor, "Nächstes Zeichen")
        '
        'btnLageKarteAnzeigen
        '
        Me.btnLageKarteAnzeigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLageKarteAnzeigen.Image = My.Resources.Resources.BtnRoad
        Me.btnLageKarteAnzeigen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLageKarteAnzeigen.Location = New System.Drawing.Point(393, 116)
        Me.btnLageKarteAnzeigen.Name = "btnLageKarteAnzeigen"
        Me.btnLageKarteAnzeigen.Size = New System.Drawing.Size(108, 42)
        Me.btnLageKarteAnzeigen.TabIndex = 62
        Me.btnLageKarteAnzeigen.Text = "Karte anzeigen"
        Me.btnLageKarteAnzeigen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnLageKarteAnzeigen, "Zur Lagekarte umschalten")
        Me.btnLageKarteAnzeigen.UseVisualStyleBackColor = True
        '
        'btnDruck
        '
        Me.btnDruck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDruck.Image = CType(resources.GetObject("btnDruck.Image"), System.Drawing.Image)
        Me.btnDruck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDruck.Location = New System.Drawing.Point(638, 53)
        Me.btnDruck.Name = "btnDruck"
        Me.btnDruck.Size = New System.Drawing.Size(47, 44)
        Me.btnDruck.TabIndex = 57
        Me.btnDruck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDruck, "Einsatzauftrag Drucken")
        Me.btnDruck.UseVisualStyleBackColor = True
        '
        'btnMail
        '
        Me.btnMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMail.Image = CType(resources.GetObject("btnMail.Image"), System.Drawing.Image)
        Me.btnMail.Location = New System.Drawing.Point(638, 5)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(47, 44)
        Me.btnMail.TabIndex = 58
        Me.btnMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnMail, "Einsatzinfo Mail")
        Me.btnMail.UseVisualStyleBackColor = True
        Me.btnMail.Visible = False
        '
        'btnAnlegen
        '
        Me.btnAnlegen.BackColor = System.Drawing.Color.Yellow
        Me.btnAnlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnlegen.Location = New System.Drawing.Point(523, 5)
        Me.btnAnlegen.Name = "btnAnlegen"
        Me.btnAnlegen.Size = New System.Drawing.Size(104, 28)
        Me.btnAnlegen.TabIndex = 53
        Me.btnAnlegen.Text = "Anlegen"
        Me.btnAnlegen.UseVisualStyleBackColor = False
        Me.btnAnlegen.Visible = False
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.Location = New System.Drawing.Point(523, 37)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(104, 28)
        Me.btnAbbrechen.TabIndex = 54
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        Me.btnAbbrechen.Visible = False
        '
        'grpLage
        '
        Me.grpLage.BackgroundImage = CType(resources.GetObject("grpLage.BackgroundImage"), System.Drawing.Image)
        Me.grpLage.Controls.Add(Me.btnLageKarteAnzeigen)
        Me.grpLage.Controls.Add(Me.lblErrorGeocode)
        Me.grpLage.Controls.Add(Me.btnLageSpeichern)
        Me.grpLage.Controls.Add(Me.GroupBox3)
        Me.grpLage.Controls.Add(Me.btnGeoCode)
        Me.grpLage.Controls.Add(Me.btnLageSchliessen)
        Me.grpLage.Controls.Add(Me.GroupBox2)
        Me.grpLage.Controls.Add(Me.GroupBox1)
        Me.grpLage.Controls.Add(Me.pbBildZurueck)
        Me.grpLage.Controls.Add(Me.pbBildVor)
        Me.grpLage.Controls.Add(Me.btnRotateRight)
        Me.grpLage.Controls.Add(Me.btnRotateLeft)
        Me.grpLage.Controls.Add(Me.btnBild)
        Me.grpLage.Controls.Add(Me.lblScale)
        Me.grpLage.Controls.Add(Me.trkScale)
        Me.grpLage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLage.Location = New System.Drawing.Point(4, -500)
        Me.grpLage.Name = "grpLage"
        Me.grpLage.Size = New System.Drawing.Size(513, 290)
        Me.grpLage.TabIndex = 55
        Me.grpLage.TabStop = False
        Me.grpLage.Text = "Koordinaten / Lagekarte"
        '
        'lblErrorGeocode
        '
        Me.lblErrorGeocode.BackColor = System.Drawing.Color.Red
        Me.lblErrorGeocode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblErrorGeocode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorGeocode.ForeColor = System.Drawing.Color.White
        Me.lblErrorGeocode.Location = New System.Drawing.Point(395, 78)
        Me.lblErrorGeocode.Name = "lblErrorGeocode"
        Me.lblErrorGeocode.Size = New System.Drawing.Size(106, 34)
        Me.lblErrorGeocode.TabIndex = 61
        Me.lblErrorGeocode.Text = "Online-Abfrage fehlgeschlagen!"
        Me.lblErrorGeocode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblErrorGeocode.Visible = False
        '
        'btnLageSpeichern
        '
        Me.btnLageSpeichern.Location = New System.Drawing.Point(393, 168)
        Me.btnLageSpeichern.Name = "btnLageSpeichern"
        Me.btnLageSpeichern.Size = New System.Drawing.Size(108, 42)
        Me.btnLageSpeichern.TabIndex = 60
        Me.btnLageSpeichern.Text = "Speichern"
        Me.btnLageSpeichern.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblZiel)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(251, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(132, 43)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Koordinaten"
        '
        'lblZiel
        '
        Me.lblZiel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZiel.Location = New System.Drawing.Point(6, 16)
        Me.lblZiel.Name = "lblZiel"
        Me.lblZiel.Size = New System.Drawing.Size(120, 23)
        Me.lblZiel.TabIndex = 19
        Me.lblZiel.Text = "00.0000°N 00.0000°O"
        Me.lblZiel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGeoCode
        '
        Me.btnGeoCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeoCode.Image = CType(resources.GetObject("btnGeoCode.Image"), System.Drawing.Image)
        Me.btnGeoCode.Location = New System.Drawing.Point(393, 30)
        Me.btnGeoCode.Name = "btnGeoCode"
        Me.btnGeoCode.Size = New System.Drawing.Size(108, 42)
        Me.btnGeoCode.TabIndex = 58
        Me.btnGeoCode.TabStop = False
        Me.btnGeoCode.Text = "Koordinaten suchen"
        Me.btnGeoCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGeoCode.UseVisualStyleBackColor = True
        '
        'btnLageSchliessen
        '
        Me.btnLageSchliessen.Location = New System.Drawing.Point(393, 219)
        Me.btnLageSchliessen.Name = "btnLageSchliessen"
        Me.btnLageSchliessen.Size = New System.Drawing.Size(108, 42)
        Me.btnLageSchliessen.TabIndex = 57
        Me.btnLageSchliessen.Text = "Schließen"
        Me.btnLageSchliessen.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtBemerkung)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(7, 79)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 43)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Bemerkung"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBemerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBemerkung.Location = New System.Drawing.Point(5, 15)
        Me.txtBemerkung.MaxLength = 250
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(366, 24)
        Me.txtBemerkung.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 43)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kurztext"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(5, 15)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(222, 24)
        Me.txtName.TabIndex = 0
        '
        'btnRotateRight
        '
        Me.btnRotateRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRotateRight.Image = CType(resources.GetObject("btnRotateRight.Image"), System.Drawing.Image)
        Me.btnRotateRight.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRotateRight.Location = New System.Drawing.Point(162, 132)
        Me.btnRotateRight.Name = "btnRotateRight"
        Me.btnRotateRight.Size = New System.Drawing.Size(22, 22)
        Me.btnRotateRight.TabIndex = 27
        Me.btnRotateRight.UseVisualStyleBackColor = True
        '
        'btnRotateLeft
        '
        Me.btnRotateLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRotateLeft.Image = CType(resources.GetObject("btnRotateLeft.Image"), System.Drawing.Image)
        Me.btnRotateLeft.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRotateLeft.Location = New System.Drawing.Point(68, 132)
        Me.btnRotateLeft.Name = "btnRotateLeft"
        Me.btnRotateLeft.Size = New System.Drawing.Size(22, 22)
        Me.btnRotateLeft.TabIndex = 26
        Me.btnRotateLeft.UseVisualStyleBackColor = True
        '
        'lblScale
        '
        Me.lblScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.Location = New System.Drawing.Point(104, 272)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(41, 16)
        Me.lblScale.TabIndex = 25
        Me.lblScale.Text = "100%"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'trkScale
        '
        Me.trkScale.LargeChange = 3
        Me.trkScale.Location = New System.Drawing.Point(68, 247)
        Me.trkScale.Maximum = 19
        Me.trkScale.Minimum = 1
        Me.trkScale.Name = "trkScale"
        Me.trkScale.Size = New System.Drawing.Size(116, 45)
        Me.trkScale.TabIndex = 23
        Me.trkScale.TickFrequency = 5
        Me.trkScale.Value = 10
        '
        'btnLageZeigen
        '
        Me.btnLageZeigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLageZeigen.Image = My.Resources.Resources.BtnRoad
        Me.btnLageZeigen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLageZeigen.Location = New System.Drawing.Point(523, 69)
        Me.btnLageZeigen.Name = "btnLageZeigen"
        Me.btnLageZeigen.Size = New System.Drawing.Size(104, 28)
        Me.btnLageZeigen.TabIndex = 56
        Me.btnLageZeigen.Text = "Lagekarte"
        Me.btnLageZeigen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLageZeigen.UseVisualStyleBackColor = True
        '
        'FrmTEL_Einsatz
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(906, 409)
        Me.Controls.Add(Me.btnMail)
        Me.Controls.Add(Me.btnDruck)
        Me.Controls.Add(Me.grpLage)
        Me.Controls.Add(Me.btnLageZeigen)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnAnlegen)
        Me.Controls.Add(Me.splEinheiten)
        Me.Controls.Add(Me.lvwMeldungen)
        Me.Controls.Add(Me.tabEinsatzbericht)
        Me.Controls.Add(Me.cmbInfo)
        Me.Controls.Add(Me.cmbStrasse)
        Me.Controls.Add(Me.cmbOrt)
        Me.Controls.Add(Me.txtHausnr)
        Me.Controls.Add(Me.cmbStichwort)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(905, 272)
        Me.Name = "FrmTEL_Einsatz"
        Me.Tag = "Einsatz"
        Me.Text = "Einsatz"
        Me.tabEinsatzbericht.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tabAnnahme.ResumeLayout(False)
        Me.tabAnnahme.PerformLayout()
        Me.splEinheiten.Panel1.ResumeLayout(False)
        Me.splEinheiten.Panel2.ResumeLayout(False)
        CType(Me.splEinheiten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splEinheiten.ResumeLayout(False)
        Me.grpEinhDispo.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.mnuFzg.ResumeLayout(False)
        Me.grpEinhEins.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pbBildZurueck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBildVor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLage.ResumeLayout(False)
        Me.grpLage.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.trkScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
