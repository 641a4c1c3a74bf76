Partial Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTEL_Master))
        Me.mnuFzg = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFzgBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatusMasterE = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuFzgKarte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgKarteLage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgKarteGPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFzgDisponiert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgUebermittelt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatus3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatus4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatus1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgStatus2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgAktiverEinsatz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEliste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniEinsBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniEinsAuftrag = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEinsMeldungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniEinsKarte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniEinsAuftrDruck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniEinsEntfernen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEinsatzAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnEinsatzBearb = New System.Windows.Forms.Button()
        Me.btnEinsatzEntf = New System.Windows.Forms.Button()
        Me.btnEinsatzHinzuf = New System.Windows.Forms.Button()
        Me.btnEinsatzAnlegen = New System.Windows.Forms.Button()
        Me.splTELMaster = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbStichwort = New System.Windows.Forms.ComboBox()
        Me.btnAbgeschlosseneAusblenden = New System.Windows.Forms.Button()
        Me.txtHausnr = New System.Windows.Forms.TextBox()
        Me.btnEinheiten = New System.Windows.Forms.Button()
        Me.cmbOrt = New System.Windows.Forms.ComboBox()
        Me.cmbStrasse = New System.Windows.Forms.ComboBox()
        Me.btnMeldungEdit = New System.Windows.Forms.Button()
        Me.cmbInfo = New System.Windows.Forms.ComboBox()
        Me.chkTelEinsatz = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwEinheiten = New System.Windows.Forms.ListView()
        Me.lvwEListe = New System.Windows.Forms.ListView()
        Me.ColIcon = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColPrio = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColStichwort = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColENr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOrt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColStrasse = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColInfo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEinh1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEinh2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEinFrei = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBeginn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEnde = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mniFzgStatus6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzg.SuspendLayout()
        Me.mnuEliste.SuspendLayout()
        CType(Me.splTELMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTELMaster.Panel1.SuspendLayout()
        Me.splTELMaster.Panel2.SuspendLayout()
        Me.splTELMaster.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuFzg
        '
        Me.mnuFzg.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFzg.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuFzg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFzgBearbeiten, Me.mnuFzgStatusMasterE, Me.ToolStripSeparator1, Me.mnuFzgMeldungen, Me.mniFzgMeldungAn, Me.mniFzgMeldungVon, Me.mnuFzgKarte, Me.ToolStripSeparator2, Me.mnuFzgDisponiert, Me.mnuFzgUebermittelt, Me.mnuFzgStatus3, Me.mnuFzgStatus4, Me.mnuFzgStatus1, Me.mnuFzgStatus2, Me.mnuFzgAktiverEinsatz})
        Me.mnuFzg.Name = "mnuEinsatzAdd"
        Me.mnuFzg.ShowImageMargin = False
        Me.mnuFzg.Size = New System.Drawing.Size(244, 434)
        Me.mnuFzg.Tag = "-"
        '
        'mnuFzgBearbeiten
        '
        Me.mnuFzgBearbeiten.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFzgBearbeiten.Name = "mnuFzgBearbeiten"
        Me.mnuFzgBearbeiten.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgBearbeiten.Text = "Bearbeiten"
        '
        'mnuFzgStatusMasterE
        '
        Me.mnuFzgStatusMasterE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgStatus11, Me.mniFzgStatus12, Me.mniFzgStatus3, Me.mniFzgStatus4, Me.mniFzgStatus7, Me.mniFzgStatus8, Me.mniFzgStatus1, Me.mniFzgStatus2, Me.mniFzgStatus6})
        Me.mnuFzgStatusMasterE.Name = "mnuFzgStatusMasterE"
        Me.mnuFzgStatusMasterE.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgStatusMasterE.Text = "Status im TEL Einsatz"
        '
        'mniFzgStatus11
        '
        Me.mniFzgStatus11.Name = "mniFzgStatus11"
        Me.mniFzgStatus11.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus11.Tag = "11"
        Me.mniFzgStatus11.Text = "Disponiert"
        '
        'mniFzgStatus12
        '
        Me.mniFzgStatus12.Name = "mniFzgStatus12"
        Me.mniFzgStatus12.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus12.Tag = "12"
        Me.mniFzgStatus12.Text = "Auftr. Übermittelt"
        '
        'mniFzgStatus3
        '
        Me.mniFzgStatus3.Name = "mniFzgStatus3"
        Me.mniFzgStatus3.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus3.Tag = "3"
        Me.mniFzgStatus3.Text = "Status 3"
        '
        'mniFzgStatus4
        '
        Me.mniFzgStatus4.Name = "mniFzgStatus4"
        Me.mniFzgStatus4.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus4.Tag = "4"
        Me.mniFzgStatus4.Text = "Status 4"
        '
        'mniFzgStatus7
        '
        Me.mniFzgStatus7.Name = "mniFzgStatus7"
        Me.mniFzgStatus7.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus7.Tag = "7"
        Me.mniFzgStatus7.Text = "Status 7"
        '
        'mniFzgStatus8
        '
        Me.mniFzgStatus8.Name = "mniFzgStatus8"
        Me.mniFzgStatus8.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus8.Tag = "8"
        Me.mniFzgStatus8.Text = "Status 8"
        '
        'mniFzgStatus1
        '
        Me.mniFzgStatus1.Name = "mniFzgStatus1"
        Me.mniFzgStatus1.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus1.Tag = "1"
        Me.mniFzgStatus1.Text = "Status 1"
        '
        'mniFzgStatus2
        '
        Me.mniFzgStatus2.Name = "mniFzgStatus2"
        Me.mniFzgStatus2.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus2.Tag = "2"
        Me.mniFzgStatus2.Text = "Status 2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(240, 6)
        '
        'mnuFzgMeldungen
        '
        Me.mnuFzgMeldungen.Name = "mnuFzgMeldungen"
        Me.mnuFzgMeldungen.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgMeldungen.Text = "Meldungen"
        '
        'mniFzgMeldungAn
        '
        Me.mniFzgMeldungAn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungAn0, Me.mniFzgMeldungAn1, Me.mniFzgMeldungAn2, Me.mniFzgMeldungAn3, Me.mniFzgMeldungAn4})
        Me.mniFzgMeldungAn.ImageTransparentColor = System.Drawing.Color.White
        Me.mniFzgMeldungAn.Name = "mniFzgMeldungAn"
        Me.mniFzgMeldungAn.Size = New System.Drawing.Size(243, 30)
        Me.mniFzgMeldungAn.Text = "Meldung AN Einheit"
        '
        'mniFzgMeldungAn0
        '
        Me.mniFzgMeldungAn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn0.Name = "mniFzgMeldungAn0"
        Me.mniFzgMeldungAn0.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungAn0.Tag = "0"
        Me.mniFzgMeldungAn0.Text = "0"
        '
        'mniFzgMeldungAn1
        '
        Me.mniFzgMeldungAn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn1.Name = "mniFzgMeldungAn1"
        Me.mniFzgMeldungAn1.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungAn1.Tag = "1"
        Me.mniFzgMeldungAn1.Text = "1"
        '
        'mniFzgMeldungAn2
        '
        Me.mniFzgMeldungAn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn2.Name = "mniFzgMeldungAn2"
        Me.mniFzgMeldungAn2.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungAn2.Tag = "2"
        Me.mniFzgMeldungAn2.Text = "2"
        '
        'mniFzgMeldungAn3
        '
        Me.mniFzgMeldungAn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn3.Name = "mniFzgMeldungAn3"
        Me.mniFzgMeldungAn3.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungAn3.Tag = "3"
        Me.mniFzgMeldungAn3.Text = "3"
        '
        'mniFzgMeldungAn4
        '
        Me.mniFzgMeldungAn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn4.Name = "mniFzgMeldungAn4"
        Me.mniFzgMeldungAn4.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungAn4.Tag = "4"
        Me.mniFzgMeldungAn4.Text = "4"
        '
        'mniFzgMeldungVon
        '
        Me.mniFzgMeldungVon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungVon0, Me.mniFzgMeldungVon1, Me.mniFzgMeldungVon2, Me.mniFzgMeldungVon3, Me.mniFzgMeldungVon4})
        Me.mniFzgMeldungVon.Name = "mniFzgMeldungVon"
        Me.mniFzgMeldungVon.Size = New System.Drawing.Size(243, 30)
        Me.mniFzgMeldungVon.Text = "Meldung VON Einheit"
        '
        'mniFzgMeldungVon0
        '
        Me.mniFzgMeldungVon0.ImageTransparentColor = System.Drawing.Color.Red
        Me.mniFzgMeldungVon0.Name = "mniFzgMeldungVon0"
        Me.mniFzgMeldungVon0.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungVon0.Tag = "0"
        Me.mniFzgMeldungVon0.Text = "0"
        '
        'mniFzgMeldungVon1
        '
        Me.mniFzgMeldungVon1.Name = "mniFzgMeldungVon1"
        Me.mniFzgMeldungVon1.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungVon1.Tag = "1"
        Me.mniFzgMeldungVon1.Text = "1"
        '
        'mniFzgMeldungVon2
        '
        Me.mniFzgMeldungVon2.Name = "mniFzgMeldungVon2"
        Me.mniFzgMeldungVon2.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungVon2.Tag = "2"
        Me.mniFzgMeldungVon2.Text = "2"
        '
        'mniFzgMeldungVon3
        '
        Me.mniFzgMeldungVon3.Name = "mniFzgMeldungVon3"
        Me.mniFzgMeldungVon3.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungVon3.Tag = "3"
        Me.mniFzgMeldungVon3.Text = "3"
        '
        'mniFzgMeldungVon4
        '
        Me.mniFzgMeldungVon4.Name = "mniFzgMeldungVon4"
        Me.mniFzgMeldungVon4.Size = New System.Drawing.Size(108, 30)
        Me.mniFzgMeldungVon4.Tag = "4"
        Me.mniFzgMeldungVon4.Text = "4"
        '
        'mnuFzgKarte
        '
        Me.mnuFzgKarte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgKarteLage, Me.mniFzgKarteGPS})
        Me.mnuFzgKarte.Name = "mnuFzgKarte"
        Me.mnuFzgKarte.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgKarte.Text = "Karte"
        '
        'mniFzgKarteLage
        '
        Me.mniFzgKarteLage.Name = "mniFzgKarteLage"
        Me.mniFzgKarteLage.Size = New System.Drawing.Size(204, 30)
        Me.mniFzgKarteLage.Text = "Lagekarte"
        '
        'mniFzgKarteGPS
        '
        Me.mniFzgKarteGPS.Name = "mniFzgKarteGPS"
        Me.mniFzgKarteGPS.Size = New System.Drawing.Size(204, 30)
        Me.mniFzgKarteGPS.Text = "GPS Position"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(240, 6)
        '
        'mnuFzgDisponiert
        '
        Me.mnuFzgDisponiert.Name = "mnuFzgDisponiert"
        Me.mnuFzgDisponiert.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgDisponiert.Tag = "11"
        Me.mnuFzgDisponiert.Text = "Disponiert für Einsatz"
        '
        'mnuFzgUebermittelt
        '
        Me.mnuFzgUebermittelt.Name = "mnuFzgUebermittelt"
        Me.mnuFzgUebermittelt.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgUebermittelt.Tag = "12"
        Me.mnuFzgUebermittelt.Text = "Auftrag übermittelt"
        '
        'mnuFzgStatus3
        '
        Me.mnuFzgStatus3.Name = "mnuFzgStatus3"
        Me.mnuFzgStatus3.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgStatus3.Tag = "3"
        Me.mnuFzgStatus3.Text = "Status 3"
        '
        'mnuFzgStatus4
        '
        Me.mnuFzgStatus4.Name = "mnuFzgStatus4"
        Me.mnuFzgStatus4.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgStatus4.Tag = "4"
        Me.mnuFzgStatus4.Text = "Status 4"
        '
        'mnuFzgStatus1
        '
        Me.mnuFzgStatus1.Name = "mnuFzgStatus1"
        Me.mnuFzgStatus1.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgStatus1.Tag = "1"
        Me.mnuFzgStatus1.Text = "Status 1"
        '
        'mnuFzgStatus2
        '
        Me.mnuFzgStatus2.Name = "mnuFzgStatus2"
        Me.mnuFzgStatus2.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgStatus2.Tag = "2"
        Me.mnuFzgStatus2.Text = "Status 2"
        '
        'mnuFzgAktiverEinsatz
        '
        Me.mnuFzgAktiverEinsatz.Name = "mnuFzgAktiverEinsatz"
        Me.mnuFzgAktiverEinsatz.Size = New System.Drawing.Size(243, 30)
        Me.mnuFzgAktiverEinsatz.Text = "*** Aktiver Einsatz ***"
        Me.mnuFzgAktiverEinsatz.Visible = False
        '
        'mnuEliste
        '
        Me.mnuEliste.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEliste.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuEliste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniEinsBearbeiten, Me.mniEinsAuftrag, Me.ToolStripSeparator3, Me.mnuEinsMeldungen, Me.mniEinsKarte, Me.mniEinsAuftrDruck, Me.ToolStripSeparator4, Me.mniEinsEntfernen})
        Me.mnuEliste.Name = "mnuEliste"
        Me.mnuEliste.Size = New System.Drawing.Size(293, 208)
        '
        'mniEinsBearbeiten
        '
        Me.mniEinsBearbeiten.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mniEinsBearbeiten.Image = CType(resources.GetObject("mniEinsBearbeiten.Image"), System.Drawing.Image)
        Me.mniEinsBearbeiten.Name = "mniEinsBearbeiten"
        Me.mniEinsBearbeiten.Size = New System.Drawing.Size(292, 32)
        Me.mniEinsBearbeiten.Text = "Einsatz Bearbeiten"
        '
        'mniEinsAuftrag
        '
        Me.mniEinsAuftrag.Image = CType(resources.GetObject("mniEinsAuftrag.Image"), System.Drawing.Image)
        Me.mniEinsAuftrag.Name = "mniEinsAuftrag"
        Me.mniEinsAuftrag.Size = New System.Drawing.Size(292, 32)
        Me.mniEinsAuftrag.Text = "Auftrag im TEL-Einsatz"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(289, 6)
        '
        'mnuEinsMeldungen
        '
        Me.mnuEinsMeldungen.Image = CType(resources.GetObject("mnuEinsMeldungen.Image"), System.Drawing.Image)
        Me.mnuEinsMeldungen.Name = "mnuEinsMeldungen"
        Me.mnuEinsMeldungen.Size = New System.Drawing.Size(292, 32)
        Me.mnuEinsMeldungen.Text = "Meldungen"
        '
        'mniEinsKarte
        '
        Me.mniEinsKarte.Image = CType(resources.GetObject("mniEinsKarte.Image"), System.Drawing.Image)
        Me.mniEinsKarte.Name = "mniEinsKarte"
        Me.mniEinsKarte.Size = New System.Drawing.Size(292, 32)
        Me.mniEinsKarte.Text = "Karte"
        '
        'mniEinsAuftrDruck
        '
        Me.mniEinsAuftrDruck.Image = CType(resources.GetObject("mniEinsAuftrDruck.Image"), System.Drawing.Image)
        Me.mniEinsAuftrDruck.Name = "mniEinsAuftrDruck"
        Me.mniEinsAuftrDruck.Size = New System.Drawing.Size(292, 32)
        Me.mniEinsAuftrDruck.Text = "Einsatzauftrag Drucken"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(289, 6)
        '
        'mniEinsEntfernen
        '
        Me.mniEinsEntfernen.Image = CType(resources.GetObject("mniEinsEntfernen.Image"), System.Drawing.Image)
        Me.mniEinsEntfernen.Name = "mniEinsEntfernen"
        Me.mniEinsEntfernen.Size = New System.Drawing.Size(292, 32)
        Me.mniEinsEntfernen.Text = "Einsatz Entfernen"
        '
        'mnuEinsatzAdd
        '
        Me.mnuEinsatzAdd.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEinsatzAdd.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuEinsatzAdd.Name = "mnuEinsatzAdd"
        Me.mnuEinsatzAdd.ShowImageMargin = False
        Me.mnuEinsatzAdd.Size = New System.Drawing.Size(36, 4)
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        Me.tmrUpdate.Interval = 2130
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 12000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 400
        Me.ToolTip1.ReshowDelay = 40
        Me.ToolTip1.ShowAlways = True
        '
        'btnEinsatzBearb
        '
        Me.btnEinsatzBearb.Enabled = False
        Me.btnEinsatzBearb.Location = New System.Drawing.Point(4, 212)
        Me.btnEinsatzBearb.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEinsatzBearb.Name = "btnEinsatzBearb"
        Me.btnEinsatzBearb.Size = New System.Drawing.Size(169, 37)
        Me.btnEinsatzBearb.TabIndex = 52
        Me.btnEinsatzBearb.Text = "Einsatz bearbeiten"
        Me.ToolTip1.SetToolTip(Me.btnEinsatzBearb, "Einen Einsatz bearbeiten oder aktualisieren")
        Me.btnEinsatzBearb.UseVisualStyleBackColor = True
        '
        'btnEinsatzEntf
        '
        Me.btnEinsatzEntf.Enabled = False
        Me.btnEinsatzEntf.Location = New System.Drawing.Point(185, 212)
        Me.btnEinsatzEntf.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEinsatzEntf.Name = "btnEinsatzEntf"
        Me.btnEinsatzEntf.Size = New System.Drawing.Size(149, 37)
        Me.btnEinsatzEntf.TabIndex = 49
        Me.btnEinsatzEntf.Text = "Einsatz entfernen"
        Me.ToolTip1.SetToolTip(Me.btnEinsatzEntf, "Einsatz aus der Liste der Unter-Einsätze löschen")
        Me.btnEinsatzEntf.UseVisualStyleBackColor = True
        '
        'btnEinsatzHinzuf
        '
        Me.btnEinsatzHinzuf.ContextMenuStrip = Me.mnuEinsatzAdd
        Me.btnEinsatzHinzuf.Location = New System.Drawing.Point(4, 169)
        Me.btnEinsatzHinzuf.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEinsatzHinzuf.Name = "btnEinsatzHinzuf"
        Me.btnEinsatzHinzuf.Size = New System.Drawing.Size(169, 37)
        Me.btnEinsatzHinzuf.TabIndex = 48
        Me.btnEinsatzHinzuf.Text = "Einsatz hinzufügen"
        Me.ToolTip1.SetToolTip(Me.btnEinsatzHinzuf, "Einen bestehenden Einsatz zum TEL-Einsatz hinzufügen")
        Me.btnEinsatzHinzuf.UseVisualStyleBackColor = True
        '
        'btnEinsatzAnlegen
        '
        Me.btnEinsatzAnlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsatzAnlegen.Location = New System.Drawing.Point(4, 124)
        Me.btnEinsatzAnlegen.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEinsatzAnlegen.Name = "btnEinsatzAnlegen"
        Me.btnEinsatzAnlegen.Size = New System.Drawing.Size(169, 37)
        Me.btnEinsatzAnlegen.TabIndex = 47
        Me.btnEinsatzAnlegen.Text = "Einsatz anlegen..."
        Me.ToolTip1.SetToolTip(Me.btnEinsatzAnlegen, "Einen neuen Untereinsatz anlegen")
        Me.btnEinsatzAnlegen.UseVisualStyleBackColor = True
        '
        'splTELMaster
        '
        Me.splTELMaster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splTELMaster.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTELMaster.Location = New System.Drawing.Point(0, 0)
        Me.splTELMaster.Margin = New System.Windows.Forms.Padding(0)
        Me.splTELMaster.Name = "splTELMaster"
        Me.splTELMaster.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTELMaster.Panel1
        '
        Me.splTELMaster.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.splTELMaster.Panel1MinSize = 205
        '
        'splTELMaster.Panel2
        '
        Me.splTELMaster.Panel2.Controls.Add(Me.lvwEListe)
        Me.splTELMaster.Size = New System.Drawing.Size(1352, 512)
        Me.splTELMaster.SplitterDistance = 275
        Me.splTELMaster.SplitterWidth = 5
        Me.splTELMaster.TabIndex = 23
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 698.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1349, 270)
        Me.TableLayoutPanel1.TabIndex = 55
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbStichwort)
        Me.Panel1.Controls.Add(Me.btnAbgeschlosseneAusblenden)
        Me.Panel1.Controls.Add(Me.txtHausnr)
        Me.Panel1.Controls.Add(Me.btnEinheiten)
        Me.Panel1.Controls.Add(Me.cmbOrt)
        Me.Panel1.Controls.Add(Me.btnEinsatzBearb)
        Me.Panel1.Controls.Add(Me.cmbStrasse)
        Me.Panel1.Controls.Add(Me.btnMeldungEdit)
        Me.Panel1.Controls.Add(Me.cmbInfo)
        Me.Panel1.Controls.Add(Me.chkTelEinsatz)
        Me.Panel1.Controls.Add(Me.btnEinsatzAnlegen)
        Me.Panel1.Controls.Add(Me.btnEinsatzEntf)
        Me.Panel1.Controls.Add(Me.btnEinsatzHinzuf)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(692, 264)
        Me.Panel1.TabIndex = 47
        '
        'cmbStichwort
        '
        Me.cmbStichwort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStichwort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStichwort.DropDownHeight = 500
        Me.cmbStichwort.Enabled = False
        Me.cmbStichwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStichwort.FormattingEnabled = True
        Me.cmbStichwort.IntegralHeight = False
        Me.cmbStichwort.Items.AddRange(New Object() {"Flächenbrand*B-1", "Kleinfeuer*B-2", "Müllcontainer*B-3", "Überprüfung gelöscht*B-7", "Dachstuhlbrand*B-8", "Gartenhüttenbrand*B-9", "Kellerbrand*B-10", "Pkw-Brand Autobahn*B-4", "Pkw-Brand im Freien*B-5", "Pkw-Brand im Wald*B-6", "Pkw-Brand im Gebäude*B-13", "Lkw-Brand im Gebäude*B-11", "Lkw-Brand Autobahn*B-31", "Lkw-Brand im Freien*B-32", "Lkw-Brand im Wald*B-33", "Ölofen-Brand*B-12", "Rauchentwicklung/Sonstige*B-14", "Zimmerbrand*B-15", "FEUER Gewerbebetrieb*B-16", "FEUER Hochhaus*B-17", "FEUER Industrie*B-18", "Explosion*B-19", "BMA - Brandmeldeanlage*B-20", "BMA - Telefonisch bestätigt*B-21", "FEUER Mülldeponie*B-22", "FEUER Elektr. Anlage*B-23", "FEUER Flugzeug*B-24", "FEUER Gasflasche*B-26", "FEUER Gastank/Leitung*B-27", "FEUER GG Kesselwagen*B-28", "FEUER GG Tankwagen*B-29", "Kaminbrand*B-30", "Waldbrand*B-36", "Waldbrand Ausbreitung*B-37", "FEUER, Menschen in Gefahr*B-42", "FEUER, Menschen in Gefahr Sonderb.*B-43", "FEUER Bahn / Schienenfahrzeug*B-44", "Ausleuchten*H-1", "Ausleuchten Autobahn*H-2", "Ausleuchten VU*H-3", "Gefahrgut klein*H-5", "Kraftstoffauslauf*H-6", "Kraftstoffauslauf Autobahn*H-7", "Kraftstoffauslauf VU*H-8", "NA/LNA/NFS-Transport*H-9", "Ölspur / Ölauslauf*H-10", "Tragehilfe*H-11", "Hilfeleistung klein*H-11", "Türöffnung*H-12", "Verkehrshindernis klein*H-13", "Wasser im Gebäude*H-14", "Wasser im Gebäude mit SoSi*H-15", "Droht zu fallen...*H-16", "H-17 = Gerüsteinsturz*H-17", "Busunfall*H-19", "Einsturz Gebäude*H-22", "Einsturz Tiefbau*H-23", "Elektrische Anlage*H-24", "Gasaustritt im Freien*H-25", "Gasaustritt im Gebäude*H-26", "Gasgeruch*H-27", "Gefahrgut Autobahn*H-28", "Verkehrsunfall Gefahrgut*H-29", "Gefahrgut Wassergefährdung gr*H-30", "Gefahrgut groß*H-31", "Öl auf Wasser*H-32", "Person abgestürzt / springt*H-33", "Türöffnung*H-34", "Person im Aufzug*H-35", "Person eingeklemmt/verschüttet*H-36", "VU Eingeklemmt*H-37", "VU Eingeklemmt Autobahn*H-38", "Person in Zwangslage*H-39", "Person im Wasser*H-40", "Person unter Zug*H-41", "Tierrettung*H-45", "Bootsunfall*H-46", "Wasserleiche*H-47", "Pkw im Wasser*H-48", "Tierrettung aus Wasser*H-49", "Zugunglück*H-55", "E-01 = ELW2 Einsatz*E-01", "Brandsicherheitsdienst*S-100", "Übungseinsatz*Ü-1", "Alarmübung*Ü-2"})
        Me.cmbStichwort.Location = New System.Drawing.Point(4, 4)
        Me.cmbStichwort.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbStichwort.Name = "cmbStichwort"
        Me.cmbStichwort.Size = New System.Drawing.Size(552, 33)
        Me.cmbStichwort.TabIndex = 41
        Me.cmbStichwort.Text = "Kein TEL Einsatz"
        '
        'btnAbgeschlosseneAusblenden
        '
        Me.btnAbgeschlosseneAusblenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbgeschlosseneAusblenden.Image = CType(resources.GetObject("btnAbgeschlosseneAusblenden.Image"), System.Drawing.Image)
        Me.btnAbgeschlosseneAusblenden.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbgeschlosseneAusblenden.Location = New System.Drawing.Point(354, 210)
        Me.btnAbgeschlosseneAusblenden.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAbgeschlosseneAusblenden.Name = "btnAbgeschlosseneAusblenden"
        Me.btnAbgeschlosseneAusblenden.Size = New System.Drawing.Size(153, 39)
        Me.btnAbgeschlosseneAusblenden.TabIndex = 54
        Me.btnAbgeschlosseneAusblenden.Text = "   Abgeschlossene" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   Ausblenden"
        Me.btnAbgeschlosseneAusblenden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAbgeschlosseneAusblenden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAbgeschlosseneAusblenden.UseVisualStyleBackColor = True
        Me.btnAbgeschlosseneAusblenden.Visible = False
        '
        'txtHausnr
        '
        Me.txtHausnr.Enabled = False
        Me.txtHausnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtHausnr.Location = New System.Drawing.Point(632, 44)
        Me.txtHausnr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHausnr.Name = "txtHausnr"
        Me.txtHausnr.Size = New System.Drawing.Size(55, 30)
        Me.txtHausnr.TabIndex = 44
        '
        'btnEinheiten
        '
        Me.btnEinheiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinheiten.Image = CType(resources.GetObject("btnEinheiten.Image"), System.Drawing.Image)
        Me.btnEinheiten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEinheiten.Location = New System.Drawing.Point(537, 124)
        Me.btnEinheiten.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEinheiten.Name = "btnEinheiten"
        Me.btnEinheiten.Size = New System.Drawing.Size(149, 50)
        Me.btnEinheiten.TabIndex = 53
        Me.btnEinheiten.Text = "Einheiten"
        Me.btnEinheiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEinheiten.UseVisualStyleBackColor = True
        '
        'cmbOrt
        '
        Me.cmbOrt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrt.DropDownHeight = 500
        Me.cmbOrt.Enabled = False
        Me.cmbOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbOrt.FormattingEnabled = True
        Me.cmbOrt.IntegralHeight = False
        Me.cmbOrt.Location = New System.Drawing.Point(4, 44)
        Me.cmbOrt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbOrt.Name = "cmbOrt"
        Me.cmbOrt.Size = New System.Drawing.Size(257, 33)
        Me.cmbOrt.TabIndex = 42
        '
        'cmbStrasse
        '
        Me.cmbStrasse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStrasse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStrasse.DropDownHeight = 500
        Me.cmbStrasse.Enabled = False
        Me.cmbStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbStrasse.FormattingEnabled = True
        Me.cmbStrasse.IntegralHeight = False
        Me.cmbStrasse.ItemHeight = 25
        Me.cmbStrasse.Location = New System.Drawing.Point(267, 44)
        Me.cmbStrasse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbStrasse.Name = "cmbStrasse"
        Me.cmbStrasse.Size = New System.Drawing.Size(356, 33)
        Me.cmbStrasse.TabIndex = 43
        '
        'btnMeldungEdit
        '
        Me.btnMeldungEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldungEdit.Image = CType(resources.GetObject("btnMeldungEdit.Image"), System.Drawing.Image)
        Me.btnMeldungEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMeldungEdit.Location = New System.Drawing.Point(537, 201)
        Me.btnMeldungEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeldungEdit.Name = "btnMeldungEdit"
        Me.btnMeldungEdit.Size = New System.Drawing.Size(149, 48)
        Me.btnMeldungEdit.TabIndex = 51
        Me.btnMeldungEdit.Text = "   Meldung"
        Me.btnMeldungEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMeldungEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMeldungEdit.UseVisualStyleBackColor = True
        '
        'cmbInfo
        '
        Me.cmbInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbInfo.DropDownHeight = 500
        Me.cmbInfo.Enabled = False
        Me.cmbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbInfo.FormattingEnabled = True
        Me.cmbInfo.IntegralHeight = False
        Me.cmbInfo.Location = New System.Drawing.Point(4, 83)
        Me.cmbInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbInfo.Name = "cmbInfo"
        Me.cmbInfo.Size = New System.Drawing.Size(683, 33)
        Me.cmbInfo.TabIndex = 45
        '
        'chkTelEinsatz
        '
        Me.chkTelEinsatz.AutoSize = True
        Me.chkTelEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTelEinsatz.Location = New System.Drawing.Point(565, 10)
        Me.chkTelEinsatz.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTelEinsatz.Name = "chkTelEinsatz"
        Me.chkTelEinsatz.Size = New System.Drawing.Size(117, 21)
        Me.chkTelEinsatz.TabIndex = 50
        Me.chkTelEinsatz.Text = "TEL Einsatz"
        Me.chkTelEinsatz.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwEinheiten)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(698, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(651, 270)
        Me.Panel2.TabIndex = 48
        '
        'lvwEinheiten
        '
        Me.lvwEinheiten.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwEinheiten.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.lvwEinheiten.ContextMenuStrip = Me.mnuFzg
        Me.lvwEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinheiten.FullRowSelect = True
        Me.lvwEinheiten.HideSelection = False
        Me.lvwEinheiten.Location = New System.Drawing.Point(0, 0)
        Me.lvwEinheiten.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwEinheiten.MultiSelect = False
        Me.lvwEinheiten.Name = "lvwEinheiten"
        Me.lvwEinheiten.ShowItemToolTips = True
        Me.lvwEinheiten.Size = New System.Drawing.Size(651, 270)
        Me.lvwEinheiten.TabIndex = 46
        Me.lvwEinheiten.Tag = "Zeichen"
        Me.lvwEinheiten.UseCompatibleStateImageBehavior = False
        '
        'lvwEListe
        '
        Me.lvwEListe.AllowColumnReorder = True
        Me.lvwEListe.AllowDrop = True
        Me.lvwEListe.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColIcon, Me.ColPrio, Me.ColStichwort, Me.ColENr, Me.ColOrt, Me.ColStrasse, Me.ColInfo, Me.ColEinh1, Me.ColEinh2, Me.ColEinFrei, Me.ColBeginn, Me.ColEnde, Me.ColID})
        Me.lvwEListe.ContextMenuStrip = Me.mnuEliste
        Me.lvwEListe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEListe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEListe.FullRowSelect = True
        Me.lvwEListe.GridLines = True
        Me.lvwEListe.HideSelection = False
        Me.lvwEListe.Location = New System.Drawing.Point(0, 0)
        Me.lvwEListe.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwEListe.MultiSelect = False
        Me.lvwEListe.Name = "lvwEListe"
        Me.lvwEListe.Size = New System.Drawing.Size(1352, 232)
        Me.lvwEListe.TabIndex = 23
        Me.lvwEListe.UseCompatibleStateImageBehavior = False
        Me.lvwEListe.View = System.Windows.Forms.View.Details
        '
        'ColIcon
        '
        Me.ColIcon.Text = ""
        Me.ColIcon.Width = 40
        '
        'ColPrio
        '
        Me.ColPrio.Text = "Prio"
        '
        'ColStichwort
        '
        Me.ColStichwort.Text = "Stichwort"
        '
        'ColENr
        '
        Me.ColENr.Text = "Nr."
        '
        'ColOrt
        '
        Me.ColOrt.Text = "Ort"
        '
        'ColStrasse
        '
        Me.ColStrasse.Text = "Straße"
        '
        'ColInfo
        '
        Me.ColInfo.Text = "Info"
        '
        'ColEinh1
        '
        Me.ColEinh1.Text = "Im Einsatz"
        '
        'ColEinh2
        '
        Me.ColEinh2.Text = "Geplant"
        '
        'ColEinFrei
        '
        Me.ColEinFrei.Text = "Frei"
        '
        'ColBeginn
        '
        Me.ColBeginn.Text = "Einsatzbeginn"
        '
        'ColEnde
        '
        Me.ColEnde.Text = "Einsatzende"
        '
        'ColID
        '
        Me.ColID.Tag = "ID"
        Me.ColID.Text = "ID"
        '
        'mniFzgStatus6
        '
        Me.mniFzgStatus6.Name = "mniFzgStatus6"
        Me.mniFzgStatus6.Size = New System.Drawing.Size(244, 30)
        Me.mniFzgStatus6.Tag = "6"
        Me.mniFzgStatus6.Text = "Status 2"
        '
        'FrmTEL_Master
        '
        Me.ClientSize = New System.Drawing.Size(1358, 512)
        Me.Controls.Add(Me.splTELMaster)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(899, 379)
        Me.Name = "FrmTEL_Master"
        Me.Tag = "TEL-Master"
        Me.Text = "TEL Einsatz"
        Me.mnuFzg.ResumeLayout(False)
        Me.mnuEliste.ResumeLayout(False)
        Me.splTELMaster.Panel1.ResumeLayout(False)
        Me.splTELMaster.Panel2.ResumeLayout(False)
        CType(Me.splTELMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTELMaster.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
