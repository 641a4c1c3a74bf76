Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel
        Me.tlpFzg = New System.Windows.Forms.TableLayoutPanel
        Me.lblFzg9 = New System.Windows.Forms.Label
        Me.mnuFzgStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniFzgPositionLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatusSetzen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgStatus8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigitalfunk = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiOrten1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiOrten2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiOrten3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiSDS1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiSDS2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgDigiSDS3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgUebersicht1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgUebersicht2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgUebersicht3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgUebersicht4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgUebersicht5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgEinsatz1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgEinsatz2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgEinsatz3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniFzgEinsatz4 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblFzg8 = New System.Windows.Forms.Label
        Me.lblFzg7 = New System.Windows.Forms.Label
        Me.lblFzg6 = New System.Windows.Forms.Label
        Me.lblFzg5 = New System.Windows.Forms.Label
        Me.lblFzg4 = New System.Windows.Forms.Label
        Me.lblFzg3 = New System.Windows.Forms.Label
        Me.lblFzg2 = New System.Windows.Forms.Label
        Me.lblFzg1 = New System.Windows.Forms.Label
        Me.lblFzg0 = New System.Windows.Forms.Label
        Me.lblFzg10 = New System.Windows.Forms.Label
        Me.lblFzg11 = New System.Windows.Forms.Label
        Me.tlpEinsatzText = New System.Windows.Forms.TableLayoutPanel
        Me.lblText = New System.Windows.Forms.Label
        Me.lblStichwort = New System.Windows.Forms.Label
        Me.lblOrtStrasse = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnFrmEinsatzLiveShow = New System.Windows.Forms.Button
        Me.btnFrmGeoShow = New System.Windows.Forms.Button
        Me.btnEinsatzDoku = New System.Windows.Forms.Button
        Me.grpEbenen = New System.Windows.Forms.GroupBox
        Me.chkLabelEbene4 = New System.Windows.Forms.CheckBox
        Me.chkLabelEbene5 = New System.Windows.Forms.CheckBox
        Me.chkLabelEbene6 = New System.Windows.Forms.CheckBox
        Me.btnEbene6 = New System.Windows.Forms.Button
        Me.btnEbene5 = New System.Windows.Forms.Button
        Me.btnEbene4 = New System.Windows.Forms.Button
        Me.chkLabelEbene3 = New System.Windows.Forms.CheckBox
        Me.chkLabelEbene2 = New System.Windows.Forms.CheckBox
        Me.chkLabelEbene1 = New System.Windows.Forms.CheckBox
        Me.btnEbene3 = New System.Windows.Forms.Button
        Me.btnEbene2 = New System.Windows.Forms.Button
        Me.btnEbene1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnCenterZiel = New System.Windows.Forms.Button
        Me.btnCenterFzg = New System.Windows.Forms.Button
        Me.lblStatus3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblZoom = New System.Windows.Forms.Label
        Me.btnZoomP = New System.Windows.Forms.Button
        Me.btnZoomM = New System.Windows.Forms.Button
        Me.grpKartentyp = New System.Windows.Forms.GroupBox
        Me.mnuMapSource = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniMapSource1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniMapSource9 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblLadend = New System.Windows.Forms.Label
        Me.btnMapType3 = New System.Windows.Forms.Button
        Me.mnuOverlays = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniOverlay1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniOverlay2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniOverlay3 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMapTypeR = New System.Windows.Forms.Button
        Me.btnMapTypeH = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pbWetter = New System.Windows.Forms.PictureBox
        Me.btnRoutingStart = New System.Windows.Forms.Button
        Me.pbScale = New System.Windows.Forms.PictureBox
        Me.lblScale = New System.Windows.Forms.Label
        Me.PictureBoxX = New System.Windows.Forms.PictureBox
        Me.mnuKarteContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniKC_Heimatposition = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Routenplanung = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Koordinaten = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Messen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_MessenLinie = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_MessenFlaeche = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_MessenKreis = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mniKC_Zoomstufe = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom11 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom12 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom13 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom14 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom15 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom16 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom17 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom18 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom19 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom20 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zoom21 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_EinsatzdatenAUS = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_EinsatzdatenEIN = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_FzgLeisteAUS = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_FzgLeisteEIN = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_GPSPos = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_GPSalle = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_GPSaktuell = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_GPSkeine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mniKC_GPSeigene = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_GPSabrufen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mniKC_EinsatzDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_KarteDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_KarteSpeichern = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mniKC_Zeichen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenLaden = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSpeichern = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenLoeschenAlle = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenZeigen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung200 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung150 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung125 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung090 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung080 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung070 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung060 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichenSkalierung050 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_Zeichnen = New System.Windows.Forms.ToolStripMenuItem
        Me.mniKC_ZeichnungZeigen = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblMessen = New System.Windows.Forms.Label
        Me.lblZeit = New System.Windows.Forms.Label
        Me.lblEntfernung = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblClientStatus = New System.Windows.Forms.Label
        Me.lblUhrzeit = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblGPS = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCheckConnect = New System.Windows.Forms.Timer(Me.components)
        Me.TimerGPS = New System.Windows.Forms.Timer(Me.components)
        Me.TimerKeepalive1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerKeepalive2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerOnlineUpdateCheck = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPbRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.mnuEdObjekt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniEdObjektBearb = New System.Windows.Forms.ToolStripMenuItem
        Me.mniEdObjektLoesch = New System.Windows.Forms.ToolStripMenuItem
        Me.mniEdObjektPfeilLoesch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTELObjekt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniTELObjektBearbeiten = New System.Windows.Forms.ToolStripMenuItem
        Me.mniTELObjektLoesch = New System.Windows.Forms.ToolStripMenuItem
        Me.mniTELObjektPfeilLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.tlp1.SuspendLayout()
        Me.tlpFzg.SuspendLayout()
        Me.mnuFzgStatus.SuspendLayout()
        Me.tlpEinsatzText.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpEbenen.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpKartentyp.SuspendLayout()
        Me.mnuMapSource.SuspendLayout()
        Me.mnuOverlays.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbWetter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuKarteContext.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.mnuEdObjekt.SuspendLayout()
        Me.mnuTELObjekt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp1
        '
        Me.tlp1.ColumnCount = 3
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlp1.Controls.Add(Me.tlpFzg, 0, 2)
        Me.tlp1.Controls.Add(Me.tlpEinsatzText, 1, 0)
        Me.tlp1.Controls.Add(Me.Panel3, 2, 1)
        Me.tlp1.Controls.Add(Me.Panel1, 0, 1)
        Me.tlp1.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tlp1.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.tlp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp1.Location = New System.Drawing.Point(0, 0)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 3
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.Size = New System.Drawing.Size(1087, 727)
        Me.tlp1.TabIndex = 3
        '
        'tlpFzg
        '
        Me.tlpFzg.ColumnCount = 12
        Me.tlp1.SetColumnSpan(Me.tlpFzg, 3)
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFzg.Controls.Add(Me.lblFzg9, 9, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg8, 8, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg7, 7, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg6, 6, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg5, 5, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg4, 4, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg3, 3, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg2, 2, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg1, 1, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg0, 0, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg10, 10, 0)
        Me.tlpFzg.Controls.Add(Me.lblFzg11, 11, 0)
        Me.tlpFzg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFzg.Location = New System.Drawing.Point(3, 682)
        Me.tlpFzg.Name = "tlpFzg"
        Me.tlpFzg.RowCount = 1
        Me.tlpFzg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFzg.Size = New System.Drawing.Size(1081, 42)
        Me.tlpFzg.TabIndex = 12
        '
        'lblFzg9
        '
        Me.lblFzg9.AutoSize = True
        Me.lblFzg9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg9.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg9.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg9.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg9.Location = New System.Drawing.Point(810, 0)
        Me.lblFzg9.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg9.Name = "lblFzg9"
        Me.lblFzg9.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg9.TabIndex = 9
        Me.lblFzg9.Tag = "209"
        Me.lblFzg9.Text = "Fzg9"
        Me.lblFzg9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mnuFzgStatus
        '
        Me.mnuFzgStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgPositionLoeschen, Me.mniFzgStatusSetzen, Me.mniFzgDigitalfunk, Me.mniFzgUebersicht1, Me.mniFzgUebersicht2, Me.mniFzgUebersicht3, Me.mniFzgUebersicht4, Me.mniFzgUebersicht5, Me.mniFzgEinsatz1, Me.mniFzgEinsatz2, Me.mniFzgEinsatz3, Me.mniFzgEinsatz4})
        Me.mnuFzgStatus.Name = "mnuEinsatzliste"
        Me.mnuFzgStatus.Size = New System.Drawing.Size(194, 268)
        '
        'mniFzgPositionLoeschen
        '
        Me.mniFzgPositionLoeschen.Name = "mniFzgPositionLoeschen"
        Me.mniFzgPositionLoeschen.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgPositionLoeschen.Text = "Position löschen"
        '
        'mniFzgStatusSetzen
        '
        Me.mniFzgStatusSetzen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgStatus1, Me.mniFzgStatus2, Me.mniFzgStatus3, Me.mniFzgStatus4, Me.mniFzgStatus6, Me.mniFzgStatus7, Me.mniFzgStatus8})
        Me.mniFzgStatusSetzen.Name = "mniFzgStatusSetzen"
        Me.mniFzgStatusSetzen.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgStatusSetzen.Text = "Status setzen..."
        '
        'mniFzgStatus1
        '
        Me.mniFzgStatus1.Name = "mniFzgStatus1"
        Me.mniFzgStatus1.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus1.Tag = "1"
        Me.mniFzgStatus1.Text = "Status 1"
        '
        'mniFzgStatus2
        '
        Me.mniFzgStatus2.Name = "mniFzgStatus2"
        Me.mniFzgStatus2.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus2.Tag = "2"
        Me.mniFzgStatus2.Text = "Status 2"
        '
        'mniFzgStatus3
        '
        Me.mniFzgStatus3.Name = "mniFzgStatus3"
        Me.mniFzgStatus3.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus3.Tag = "3"
        Me.mniFzgStatus3.Text = "Status 3"
        '
        'mniFzgStatus4
        '
        Me.mniFzgStatus4.Name = "mniFzgStatus4"
        Me.mniFzgStatus4.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus4.Tag = "4"
        Me.mniFzgStatus4.Text = "Status 4"
        '
        'mniFzgStatus6
        '
        Me.mniFzgStatus6.Name = "mniFzgStatus6"
        Me.mniFzgStatus6.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus6.Tag = "6"
        Me.mniFzgStatus6.Text = "Status 6"
        '
        'mniFzgStatus7
        '
        Me.mniFzgStatus7.Name = "mniFzgStatus7"
        Me.mniFzgStatus7.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus7.Tag = "7"
        Me.mniFzgStatus7.Text = "Status 7"
        '
        'mniFzgStatus8
        '
        Me.mniFzgStatus8.Name = "mniFzgStatus8"
        Me.mniFzgStatus8.Size = New System.Drawing.Size(115, 22)
        Me.mniFzgStatus8.Tag = "8"
        Me.mniFzgStatus8.Text = "Status 8"
        '
        'mniFzgDigitalfunk
        '
        Me.mniFzgDigitalfunk.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgDigiOrten1, Me.mniFzgDigiOrten2, Me.mniFzgDigiOrten3, Me.mniFzgDigiSDS1, Me.mniFzgDigiSDS2, Me.mniFzgDigiSDS3})
        Me.mniFzgDigitalfunk.Name = "mniFzgDigitalfunk"
        Me.mniFzgDigitalfunk.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgDigitalfunk.Text = "Digitalfunk..."
        '
        'mniFzgDigiOrten1
        '
        Me.mniFzgDigiOrten1.Name = "mniFzgDigiOrten1"
        Me.mniFzgDigiOrten1.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiOrten1.Text = "ISSI1 Orten"
        '
        'mniFzgDigiOrten2
        '
        Me.mniFzgDigiOrten2.Name = "mniFzgDigiOrten2"
        Me.mniFzgDigiOrten2.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiOrten2.Text = "ISSI2 Orten"
        '
        'mniFzgDigiOrten3
        '
        Me.mniFzgDigiOrten3.Name = "mniFzgDigiOrten3"
        Me.mniFzgDigiOrten3.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiOrten3.Text = "ISSI3 Orten"
        '
        'mniFzgDigiSDS1
        '
        Me.mniFzgDigiSDS1.Name = "mniFzgDigiSDS1"
        Me.mniFzgDigiSDS1.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiSDS1.Tag = "1"
        Me.mniFzgDigiSDS1.Text = "SDS an ISSI1"
        '
        'mniFzgDigiSDS2
        '
        Me.mniFzgDigiSDS2.Name = "mniFzgDigiSDS2"
        Me.mniFzgDigiSDS2.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiSDS2.Tag = "2"
        Me.mniFzgDigiSDS2.Text = "SDS an ISSI2"
        '
        'mniFzgDigiSDS3
        '
        Me.mniFzgDigiSDS3.Name = "mniFzgDigiSDS3"
        Me.mniFzgDigiSDS3.Size = New System.Drawing.Size(137, 22)
        Me.mniFzgDigiSDS3.Tag = "3"
        Me.mniFzgDigiSDS3.Text = "SDS an ISSI3"
        '
        'mniFzgUebersicht1
        '
        Me.mniFzgUebersicht1.Checked = True
        Me.mniFzgUebersicht1.CheckOnClick = True
        Me.mniFzgUebersicht1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniFzgUebersicht1.Name = "mniFzgUebersicht1"
        Me.mniFzgUebersicht1.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgUebersicht1.Text = "Übersicht 1"
        '
        'mniFzgUebersicht2
        '
        Me.mniFzgUebersicht2.CheckOnClick = True
        Me.mniFzgUebersicht2.Name = "mniFzgUebersicht2"
        Me.mniFzgUebersicht2.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgUebersicht2.Text = "Übersicht 2"
        '
        'mniFzgUebersicht3
        '
        Me.mniFzgUebersicht3.CheckOnClick = True
        Me.mniFzgUebersicht3.Name = "mniFzgUebersicht3"
        Me.mniFzgUebersicht3.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgUebersicht3.Text = "Übersicht 3"
        '
        'mniFzgUebersicht4
        '
        Me.mniFzgUebersicht4.CheckOnClick = True
        Me.mniFzgUebersicht4.Name = "mniFzgUebersicht4"
        Me.mniFzgUebersicht4.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgUebersicht4.Text = "Übersicht 4"
        '
        'mniFzgUebersicht5
        '
        Me.mniFzgUebersicht5.CheckOnClick = True
        Me.mniFzgUebersicht5.Name = "mniFzgUebersicht5"
        Me.mniFzgUebersicht5.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgUebersicht5.Text = "Übersicht 5"
        '
        'mniFzgEinsatz1
        '
        Me.mniFzgEinsatz1.CheckOnClick = True
        Me.mniFzgEinsatz1.Name = "mniFzgEinsatz1"
        Me.mniFzgEinsatz1.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgEinsatz1.Text = "Fahrzeuge im Einsatz 1"
        Me.mniFzgEinsatz1.Visible = False
        '
        'mniFzgEinsatz2
        '
        Me.mniFzgEinsatz2.CheckOnClick = True
        Me.mniFzgEinsatz2.Name = "mniFzgEinsatz2"
        Me.mniFzgEinsatz2.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgEinsatz2.Text = "Fahrzeuge im Einsatz 2"
        Me.mniFzgEinsatz2.Visible = False
        '
        'mniFzgEinsatz3
        '
        Me.mniFzgEinsatz3.CheckOnClick = True
        Me.mniFzgEinsatz3.Name = "mniFzgEinsatz3"
        Me.mniFzgEinsatz3.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgEinsatz3.Text = "Fahrzeuge im Einsatz 3"
        Me.mniFzgEinsatz3.Visible = False
        '
        'mniFzgEinsatz4
        '
        Me.mniFzgEinsatz4.CheckOnClick = True
        Me.mniFzgEinsatz4.Name = "mniFzgEinsatz4"
        Me.mniFzgEinsatz4.Size = New System.Drawing.Size(193, 22)
        Me.mniFzgEinsatz4.Text = "Fahrzeuge im Einsatz 4"
        Me.mniFzgEinsatz4.Visible = False
        '
        'lblFzg8
        '
        Me.lblFzg8.AutoSize = True
        Me.lblFzg8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg8.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg8.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg8.Location = New System.Drawing.Point(720, 0)
        Me.lblFzg8.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg8.Name = "lblFzg8"
        Me.lblFzg8.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg8.TabIndex = 8
        Me.lblFzg8.Tag = "208"
        Me.lblFzg8.Text = "Fzg8"
        Me.lblFzg8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg7
        '
        Me.lblFzg7.AutoSize = True
        Me.lblFzg7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg7.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg7.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg7.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg7.Location = New System.Drawing.Point(630, 0)
        Me.lblFzg7.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg7.Name = "lblFzg7"
        Me.lblFzg7.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg7.TabIndex = 7
        Me.lblFzg7.Tag = "207"
        Me.lblFzg7.Text = "Fzg7"
        Me.lblFzg7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg6
        '
        Me.lblFzg6.AutoSize = True
        Me.lblFzg6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg6.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg6.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg6.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg6.Location = New System.Drawing.Point(540, 0)
        Me.lblFzg6.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg6.Name = "lblFzg6"
        Me.lblFzg6.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg6.TabIndex = 6
        Me.lblFzg6.Tag = "206"
        Me.lblFzg6.Text = "Fzg6"
        Me.lblFzg6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg5
        '
        Me.lblFzg5.AutoSize = True
        Me.lblFzg5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg5.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg5.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg5.Location = New System.Drawing.Point(450, 0)
        Me.lblFzg5.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg5.Name = "lblFzg5"
        Me.lblFzg5.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg5.TabIndex = 5
        Me.lblFzg5.Tag = "205"
        Me.lblFzg5.Text = "Fzg5"
        Me.lblFzg5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg4
        '
        Me.lblFzg4.AutoSize = True
        Me.lblFzg4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg4.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg4.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg4.Location = New System.Drawing.Point(360, 0)
        Me.lblFzg4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg4.Name = "lblFzg4"
        Me.lblFzg4.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg4.TabIndex = 4
        Me.lblFzg4.Tag = "204"
        Me.lblFzg4.Text = "Fzg1"
        Me.lblFzg4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg3
        '
        Me.lblFzg3.AutoSize = True
        Me.lblFzg3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg3.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg3.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg3.Location = New System.Drawing.Point(270, 0)
        Me.lblFzg3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg3.Name = "lblFzg3"
        Me.lblFzg3.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg3.TabIndex = 3
        Me.lblFzg3.Tag = "203"
        Me.lblFzg3.Text = "Fzg1"
        Me.lblFzg3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg2
        '
        Me.lblFzg2.AutoSize = True
        Me.lblFzg2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg2.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg2.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg2.Location = New System.Drawing.Point(180, 0)
        Me.lblFzg2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg2.Name = "lblFzg2"
        Me.lblFzg2.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg2.TabIndex = 2
        Me.lblFzg2.Tag = "202"
        Me.lblFzg2.Text = "Fzg1"
        Me.lblFzg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg1
        '
        Me.lblFzg1.AutoSize = True
        Me.lblFzg1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg1.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg1.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg1.Location = New System.Drawing.Point(90, 0)
        Me.lblFzg1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg1.Name = "lblFzg1"
        Me.lblFzg1.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg1.TabIndex = 1
        Me.lblFzg1.Tag = "201"
        Me.lblFzg1.Text = "Fzg1"
        Me.lblFzg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg0
        '
        Me.lblFzg0.AutoSize = True
        Me.lblFzg0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg0.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg0.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg0.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg0.Location = New System.Drawing.Point(0, 0)
        Me.lblFzg0.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg0.Name = "lblFzg0"
        Me.lblFzg0.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg0.TabIndex = 0
        Me.lblFzg0.Tag = "200"
        Me.lblFzg0.Text = "Fzg0"
        Me.lblFzg0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg10
        '
        Me.lblFzg10.AutoSize = True
        Me.lblFzg10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg10.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg10.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg10.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg10.Location = New System.Drawing.Point(900, 0)
        Me.lblFzg10.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg10.Name = "lblFzg10"
        Me.lblFzg10.Size = New System.Drawing.Size(90, 42)
        Me.lblFzg10.TabIndex = 11
        Me.lblFzg10.Tag = "210"
        Me.lblFzg10.Text = "FzgA"
        Me.lblFzg10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzg11
        '
        Me.lblFzg11.AutoSize = True
        Me.lblFzg11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFzg11.ContextMenuStrip = Me.mnuFzgStatus
        Me.lblFzg11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFzg11.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzg11.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFzg11.Location = New System.Drawing.Point(990, 0)
        Me.lblFzg11.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFzg11.Name = "lblFzg11"
        Me.lblFzg11.Size = New System.Drawing.Size(91, 42)
        Me.lblFzg11.TabIndex = 11
        Me.lblFzg11.Tag = "211"
        Me.lblFzg11.Text = "FzgB"
        Me.lblFzg11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpEinsatzText
        '
        Me.tlpEinsatzText.ColumnCount = 1
        Me.tlpEinsatzText.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEinsatzText.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpEinsatzText.Controls.Add(Me.lblText, 0, 2)
        Me.tlpEinsatzText.Controls.Add(Me.lblStichwort, 0, 0)
        Me.tlpEinsatzText.Controls.Add(Me.lblOrtStrasse, 0, 1)
        Me.tlpEinsatzText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEinsatzText.Location = New System.Drawing.Point(123, 3)
        Me.tlpEinsatzText.Name = "tlpEinsatzText"
        Me.tlpEinsatzText.RowCount = 3
        Me.tlpEinsatzText.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpEinsatzText.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpEinsatzText.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpEinsatzText.Size = New System.Drawing.Size(811, 94)
        Me.tlpEinsatzText.TabIndex = 5
        '
        'lblText
        '
        Me.lblText.AutoEllipsis = True
        Me.lblText.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblText.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.Location = New System.Drawing.Point(0, 62)
        Me.lblText.Margin = New System.Windows.Forms.Padding(0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(811, 32)
        Me.lblText.TabIndex = 16
        Me.lblText.Text = "Text"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStichwort
        '
        Me.lblStichwort.BackColor = System.Drawing.Color.Red
        Me.lblStichwort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStichwort.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStichwort.Location = New System.Drawing.Point(0, 0)
        Me.lblStichwort.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStichwort.Name = "lblStichwort"
        Me.lblStichwort.Size = New System.Drawing.Size(811, 31)
        Me.lblStichwort.TabIndex = 14
        Me.lblStichwort.Text = "Stichwort"
        Me.lblStichwort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrtStrasse
        '
        Me.lblOrtStrasse.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblOrtStrasse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrtStrasse.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrtStrasse.Location = New System.Drawing.Point(0, 31)
        Me.lblOrtStrasse.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOrtStrasse.Name = "lblOrtStrasse"
        Me.lblOrtStrasse.Size = New System.Drawing.Size(811, 31)
        Me.lblOrtStrasse.TabIndex = 15
        Me.lblOrtStrasse.Text = "Ort"
        Me.lblOrtStrasse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnFrmEinsatzLiveShow)
        Me.Panel3.Controls.Add(Me.btnFrmGeoShow)
        Me.Panel3.Controls.Add(Me.btnEinsatzDoku)
        Me.Panel3.Controls.Add(Me.grpEbenen)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.lblStatus3)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.grpKartentyp)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(940, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(144, 573)
        Me.Panel3.TabIndex = 6
        '
        'btnFrmEinsatzLiveShow
        '
        Me.btnFrmEinsatzLiveShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFrmEinsatzLiveShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFrmEinsatzLiveShow.Location = New System.Drawing.Point(6, 498)
        Me.btnFrmEinsatzLiveShow.Name = "btnFrmEinsatzLiveShow"
        Me.btnFrmEinsatzLiveShow.Size = New System.Drawing.Size(128, 29)
        Me.btnFrmEinsatzLiveShow.TabIndex = 18
        Me.btnFrmEinsatzLiveShow.Text = "Einsatz!LIVE"
        Me.ToolTip1.SetToolTip(Me.btnFrmEinsatzLiveShow, "Einsatz!LIVE Fenster einblenden")
        Me.btnFrmEinsatzLiveShow.UseVisualStyleBackColor = True
        '
        'btnFrmGeoShow
        '
        Me.btnFrmGeoShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFrmGeoShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFrmGeoShow.Location = New System.Drawing.Point(6, 463)
        Me.btnFrmGeoShow.Name = "btnFrmGeoShow"
        Me.btnFrmGeoShow.Size = New System.Drawing.Size(128, 29)
        Me.btnFrmGeoShow.TabIndex = 17
        Me.btnFrmGeoShow.Text = "Koordinaten"
        Me.ToolTip1.SetToolTip(Me.btnFrmGeoShow, "Koordinaten Fenster / Suche einblenden")
        Me.btnFrmGeoShow.UseVisualStyleBackColor = True
        '
        'btnEinsatzDoku
        '
        Me.btnEinsatzDoku.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsatzDoku.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEinsatzDoku.Location = New System.Drawing.Point(6, 428)
        Me.btnEinsatzDoku.Name = "btnEinsatzDoku"
        Me.btnEinsatzDoku.Size = New System.Drawing.Size(128, 29)
        Me.btnEinsatzDoku.TabIndex = 16
        Me.btnEinsatzDoku.Text = "Einsatzdoku"
        Me.ToolTip1.SetToolTip(Me.btnEinsatzDoku, "Einsatzdokumentation öffnen")
        Me.btnEinsatzDoku.UseVisualStyleBackColor = True
        '
        'grpEbenen
        '
        Me.grpEbenen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene4)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene5)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene6)
        Me.grpEbenen.Controls.Add(Me.btnEbene6)
        Me.grpEbenen.Controls.Add(Me.btnEbene5)
        Me.grpEbenen.Controls.Add(Me.btnEbene4)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene3)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene2)
        Me.grpEbenen.Controls.Add(Me.chkLabelEbene1)
        Me.grpEbenen.Controls.Add(Me.btnEbene3)
        Me.grpEbenen.Controls.Add(Me.btnEbene2)
        Me.grpEbenen.Controls.Add(Me.btnEbene1)
        Me.grpEbenen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEbenen.Location = New System.Drawing.Point(2, 209)
        Me.grpEbenen.Name = "grpEbenen"
        Me.grpEbenen.Size = New System.Drawing.Size(141, 214)
        Me.grpEbenen.TabIndex = 6
        Me.grpEbenen.TabStop = False
        Me.grpEbenen.Text = "Ebenen"
        '
        'chkLabelEbene4
        '
        Me.chkLabelEbene4.AutoSize = True
        Me.chkLabelEbene4.Location = New System.Drawing.Point(117, 118)
        Me.chkLabelEbene4.Name = "chkLabelEbene4"
        Me.chkLabelEbene4.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene4.TabIndex = 11
        Me.chkLabelEbene4.UseVisualStyleBackColor = True
        '
        'chkLabelEbene5
        '
        Me.chkLabelEbene5.AutoSize = True
        Me.chkLabelEbene5.Location = New System.Drawing.Point(117, 150)
        Me.chkLabelEbene5.Name = "chkLabelEbene5"
        Me.chkLabelEbene5.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene5.TabIndex = 13
        Me.chkLabelEbene5.UseVisualStyleBackColor = True
        '
        'chkLabelEbene6
        '
        Me.chkLabelEbene6.AutoSize = True
        Me.chkLabelEbene6.Location = New System.Drawing.Point(117, 182)
        Me.chkLabelEbene6.Name = "chkLabelEbene6"
        Me.chkLabelEbene6.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene6.TabIndex = 15
        Me.chkLabelEbene6.UseVisualStyleBackColor = True
        '
        'btnEbene6
        '
        Me.btnEbene6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene6.Location = New System.Drawing.Point(4, 181)
        Me.btnEbene6.Name = "btnEbene6"
        Me.btnEbene6.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene6.TabIndex = 14
        Me.btnEbene6.Tag = "6"
        Me.btnEbene6.Text = "Ebene 6"
        Me.btnEbene6.UseVisualStyleBackColor = True
        '
        'btnEbene5
        '
        Me.btnEbene5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene5.Location = New System.Drawing.Point(4, 149)
        Me.btnEbene5.Name = "btnEbene5"
        Me.btnEbene5.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene5.TabIndex = 12
        Me.btnEbene5.Tag = "5"
        Me.btnEbene5.Text = "Ebene 5"
        Me.btnEbene5.UseVisualStyleBackColor = True
        '
        'btnEbene4
        '
        Me.btnEbene4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene4.Location = New System.Drawing.Point(4, 117)
        Me.btnEbene4.Name = "btnEbene4"
        Me.btnEbene4.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene4.TabIndex = 10
        Me.btnEbene4.Tag = "4"
        Me.btnEbene4.Text = "Ebene 4"
        Me.btnEbene4.UseVisualStyleBackColor = True
        '
        'chkLabelEbene3
        '
        Me.chkLabelEbene3.AutoSize = True
        Me.chkLabelEbene3.Location = New System.Drawing.Point(117, 86)
        Me.chkLabelEbene3.Name = "chkLabelEbene3"
        Me.chkLabelEbene3.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene3.TabIndex = 9
        Me.chkLabelEbene3.UseVisualStyleBackColor = True
        '
        'chkLabelEbene2
        '
        Me.chkLabelEbene2.AutoSize = True
        Me.chkLabelEbene2.Location = New System.Drawing.Point(117, 54)
        Me.chkLabelEbene2.Name = "chkLabelEbene2"
        Me.chkLabelEbene2.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene2.TabIndex = 7
        Me.chkLabelEbene2.UseVisualStyleBackColor = True
        '
        'chkLabelEbene1
        '
        Me.chkLabelEbene1.AutoSize = True
        Me.chkLabelEbene1.Location = New System.Drawing.Point(117, 22)
        Me.chkLabelEbene1.Name = "chkLabelEbene1"
        Me.chkLabelEbene1.Size = New System.Drawing.Size(15, 14)
        Me.chkLabelEbene1.TabIndex = 5
        Me.chkLabelEbene1.UseVisualStyleBackColor = True
        '
        'btnEbene3
        '
        Me.btnEbene3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene3.Location = New System.Drawing.Point(4, 85)
        Me.btnEbene3.Name = "btnEbene3"
        Me.btnEbene3.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene3.TabIndex = 8
        Me.btnEbene3.Tag = "3"
        Me.btnEbene3.Text = "Ebene 3"
        Me.btnEbene3.UseVisualStyleBackColor = True
        '
        'btnEbene2
        '
        Me.btnEbene2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene2.Location = New System.Drawing.Point(4, 53)
        Me.btnEbene2.Name = "btnEbene2"
        Me.btnEbene2.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene2.TabIndex = 6
        Me.btnEbene2.Tag = "2"
        Me.btnEbene2.Text = "Ebene 2"
        Me.btnEbene2.UseVisualStyleBackColor = True
        '
        'btnEbene1
        '
        Me.btnEbene1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEbene1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEbene1.Location = New System.Drawing.Point(4, 21)
        Me.btnEbene1.Name = "btnEbene1"
        Me.btnEbene1.Size = New System.Drawing.Size(128, 29)
        Me.btnEbene1.TabIndex = 4
        Me.btnEbene1.Tag = "1"
        Me.btnEbene1.Text = "Ebene 1"
        Me.btnEbene1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnCenterZiel)
        Me.GroupBox3.Controls.Add(Me.btnCenterFzg)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(2, 142)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(141, 65)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Zentrieren"
        '
        'btnCenterZiel
        '
        Me.btnCenterZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCenterZiel.Image = CType(resources.GetObject("btnCenterZiel.Image"), System.Drawing.Image)
        Me.btnCenterZiel.Location = New System.Drawing.Point(73, 21)
        Me.btnCenterZiel.Name = "btnCenterZiel"
        Me.btnCenterZiel.Size = New System.Drawing.Size(64, 40)
        Me.btnCenterZiel.TabIndex = 5
        Me.btnCenterZiel.Tag = "100"
        Me.btnCenterZiel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCenterZiel, "Karte immer auf Einsatzort zentrieren")
        Me.btnCenterZiel.UseVisualStyleBackColor = True
        '
        'btnCenterFzg
        '
        Me.btnCenterFzg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCenterFzg.Image = CType(resources.GetObject("btnCenterFzg.Image"), System.Drawing.Image)
        Me.btnCenterFzg.Location = New System.Drawing.Point(4, 21)
        Me.btnCenterFzg.Name = "btnCenterFzg"
        Me.btnCenterFzg.Size = New System.Drawing.Size(64, 40)
        Me.btnCenterFzg.TabIndex = 4
        Me.btnCenterFzg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCenterFzg, "Karte immer auf eigene GPS Position zentrieren")
        Me.btnCenterFzg.UseVisualStyleBackColor = True
        '
        'lblStatus3
        '
        Me.lblStatus3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus3.Location = New System.Drawing.Point(0, 503)
        Me.lblStatus3.Name = "lblStatus3"
        Me.lblStatus3.Size = New System.Drawing.Size(142, 69)
        Me.lblStatus3.TabIndex = 4
        Me.lblStatus3.Tag = "Status"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblZoom)
        Me.GroupBox2.Controls.Add(Me.btnZoomP)
        Me.GroupBox2.Controls.Add(Me.btnZoomM)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(141, 68)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Zoom"
        '
        'lblZoom
        '
        Me.lblZoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoom.Location = New System.Drawing.Point(48, 21)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(40, 40)
        Me.lblZoom.TabIndex = 6
        Me.lblZoom.Text = "15"
        Me.lblZoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnZoomP
        '
        Me.btnZoomP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomP.Location = New System.Drawing.Point(92, 21)
        Me.btnZoomP.Name = "btnZoomP"
        Me.btnZoomP.Size = New System.Drawing.Size(40, 40)
        Me.btnZoomP.TabIndex = 5
        Me.btnZoomP.Text = "+"
        Me.btnZoomP.UseVisualStyleBackColor = True
        '
        'btnZoomM
        '
        Me.btnZoomM.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomM.Location = New System.Drawing.Point(4, 21)
        Me.btnZoomM.Name = "btnZoomM"
        Me.btnZoomM.Size = New System.Drawing.Size(40, 40)
        Me.btnZoomM.TabIndex = 4
        Me.btnZoomM.Text = "-"
        Me.btnZoomM.UseVisualStyleBackColor = True
        '
        'grpKartentyp
        '
        Me.grpKartentyp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpKartentyp.ContextMenuStrip = Me.mnuMapSource
        Me.grpKartentyp.Controls.Add(Me.lblLadend)
        Me.grpKartentyp.Controls.Add(Me.btnMapType3)
        Me.grpKartentyp.Controls.Add(Me.btnMapTypeR)
        Me.grpKartentyp.Controls.Add(Me.btnMapTypeH)
        Me.grpKartentyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpKartentyp.Location = New System.Drawing.Point(0, 3)
        Me.grpKartentyp.Name = "grpKartentyp"
        Me.grpKartentyp.Size = New System.Drawing.Size(141, 68)
        Me.grpKartentyp.TabIndex = 2
        Me.grpKartentyp.TabStop = False
        Me.grpKartentyp.Text = "Kartentyp"
        Me.grpKartentyp.Visible = False
        '
        'mnuMapSource
        '
        Me.mnuMapSource.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniMapSource1, Me.mniMapSource2, Me.mniMapSource3, Me.mniMapSource4, Me.mniMapSource5, Me.mniMapSource6, Me.mniMapSource7, Me.mniMapSource8, Me.mniMapSource9})
        Me.mnuMapSource.Name = "mnuEinsatzliste"
        Me.mnuMapSource.ShowCheckMargin = True
        Me.mnuMapSource.ShowImageMargin = False
        Me.mnuMapSource.Size = New System.Drawing.Size(141, 202)
        '
        'mniMapSource1
        '
        Me.mniMapSource1.CheckOnClick = True
        Me.mniMapSource1.Name = "mniMapSource1"
        Me.mniMapSource1.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource1.Tag = "1"
        Me.mniMapSource1.Text = "MapSource1"
        '
        'mniMapSource2
        '
        Me.mniMapSource2.CheckOnClick = True
        Me.mniMapSource2.Name = "mniMapSource2"
        Me.mniMapSource2.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource2.Tag = "2"
        '
        'mniMapSource3
        '
        Me.mniMapSource3.CheckOnClick = True
        Me.mniMapSource3.Name = "mniMapSource3"
        Me.mniMapSource3.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource3.Tag = "3"
        '
        'mniMapSource4
        '
        Me.mniMapSource4.CheckOnClick = True
        Me.mniMapSource4.Name = "mniMapSource4"
        Me.mniMapSource4.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource4.Tag = "4"
        '
        'mniMapSource5
        '
        Me.mniMapSource5.CheckOnClick = True
        Me.mniMapSource5.Name = "mniMapSource5"
        Me.mniMapSource5.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource5.Tag = "5"
        '
        'mniMapSource6
        '
        Me.mniMapSource6.CheckOnClick = True
        Me.mniMapSource6.Name = "mniMapSource6"
        Me.mniMapSource6.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource6.Tag = "6"
        Me.mniMapSource6.Visible = False
        '
        'mniMapSource7
        '
        Me.mniMapSource7.CheckOnClick = True
        Me.mniMapSource7.Name = "mniMapSource7"
        Me.mniMapSource7.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource7.Tag = "7"
        Me.mniMapSource7.Visible = False
        '
        'mniMapSource8
        '
        Me.mniMapSource8.CheckOnClick = True
        Me.mniMapSource8.Name = "mniMapSource8"
        Me.mniMapSource8.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource8.Tag = "8"
        Me.mniMapSource8.Visible = False
        '
        'mniMapSource9
        '
        Me.mniMapSource9.CheckOnClick = True
        Me.mniMapSource9.Name = "mniMapSource9"
        Me.mniMapSource9.Size = New System.Drawing.Size(140, 22)
        Me.mniMapSource9.Tag = "9"
        Me.mniMapSource9.Visible = False
        '
        'lblLadend
        '
        Me.lblLadend.BackColor = System.Drawing.Color.Red
        Me.lblLadend.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLadend.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLadend.Location = New System.Drawing.Point(7, 18)
        Me.lblLadend.Name = "lblLadend"
        Me.lblLadend.Size = New System.Drawing.Size(128, 41)
        Me.lblLadend.TabIndex = 4
        Me.lblLadend.Text = "Lade..."
        Me.lblLadend.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLadend.Visible = False
        '
        'btnMapType3
        '
        Me.btnMapType3.ContextMenuStrip = Me.mnuOverlays
        Me.btnMapType3.Enabled = False
        Me.btnMapType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMapType3.Image = My.Resources.Resources.Complete_OK
        Me.btnMapType3.Location = New System.Drawing.Point(94, 19)
        Me.btnMapType3.Name = "btnMapType3"
        Me.btnMapType3.Size = New System.Drawing.Size(40, 40)
        Me.btnMapType3.TabIndex = 3
        Me.btnMapType3.Text = "ALK"
        Me.ToolTip1.SetToolTip(Me.btnMapType3, "Overlay 1 wählen; Rechtsklick=Overlayauswahl")
        Me.btnMapType3.UseVisualStyleBackColor = True
        '
        'mnuOverlays
        '
        Me.mnuOverlays.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniOverlay1, Me.mniOverlay2, Me.mniOverlay3})
        Me.mnuOverlays.Name = "mnuOverlays"
        Me.mnuOverlays.ShowCheckMargin = True
        Me.mnuOverlays.ShowImageMargin = False
        Me.mnuOverlays.Size = New System.Drawing.Size(124, 70)
        '
        'mniOverlay1
        '
        Me.mniOverlay1.Name = "mniOverlay1"
        Me.mniOverlay1.Size = New System.Drawing.Size(123, 22)
        Me.mniOverlay1.Tag = "1"
        Me.mniOverlay1.Text = "Overlay 1"
        '
        'mniOverlay2
        '
        Me.mniOverlay2.Name = "mniOverlay2"
        Me.mniOverlay2.Size = New System.Drawing.Size(123, 22)
        Me.mniOverlay2.Tag = "2"
        Me.mniOverlay2.Text = "Overlay 2"
        '
        'mniOverlay3
        '
        Me.mniOverlay3.Name = "mniOverlay3"
        Me.mniOverlay3.Size = New System.Drawing.Size(123, 22)
        Me.mniOverlay3.Tag = "3"
        Me.mniOverlay3.Text = "Overlay3"
        '
        'btnMapTypeR
        '
        Me.btnMapTypeR.ContextMenuStrip = Me.mnuMapSource
        Me.btnMapTypeR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMapTypeR.Image = My.Resources.Resources.BtnRoad
        Me.btnMapTypeR.Location = New System.Drawing.Point(50, 19)
        Me.btnMapTypeR.Name = "btnMapTypeR"
        Me.btnMapTypeR.Size = New System.Drawing.Size(40, 40)
        Me.btnMapTypeR.TabIndex = 2
        Me.btnMapTypeR.Text = "Str"
        Me.ToolTip1.SetToolTip(Me.btnMapTypeR, "Karte 2 wählen; Rechtsklick=Kartenauswahl")
        Me.btnMapTypeR.UseVisualStyleBackColor = True
        '
        'btnMapTypeH
        '
        Me.btnMapTypeH.ContextMenuStrip = Me.mnuMapSource
        Me.btnMapTypeH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMapTypeH.Image = My.Resources.Resources.BtnSat
        Me.btnMapTypeH.Location = New System.Drawing.Point(6, 19)
        Me.btnMapTypeH.Name = "btnMapTypeH"
        Me.btnMapTypeH.Size = New System.Drawing.Size(40, 40)
        Me.btnMapTypeH.TabIndex = 1
        Me.btnMapTypeH.Text = "SAT"
        Me.ToolTip1.SetToolTip(Me.btnMapTypeH, "Karte 1 wählen; Rechtsklick=Kartenauswahl")
        Me.btnMapTypeH.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlp1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.pbWetter)
        Me.Panel1.Controls.Add(Me.btnRoutingStart)
        Me.Panel1.Controls.Add(Me.pbScale)
        Me.Panel1.Controls.Add(Me.lblScale)
        Me.Panel1.Controls.Add(Me.PictureBoxX)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(3, 103)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(931, 576)
        Me.Panel1.TabIndex = 3
        '
        'pbWetter
        '
        Me.pbWetter.Location = New System.Drawing.Point(1, 1)
        Me.pbWetter.Name = "pbWetter"
        Me.pbWetter.Size = New System.Drawing.Size(60, 84)
        Me.pbWetter.TabIndex = 4
        Me.pbWetter.TabStop = False
        Me.pbWetter.Visible = False
        '
        'btnRoutingStart
        '
        Me.btnRoutingStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRoutingStart.BackColor = System.Drawing.Color.Transparent
        Me.btnRoutingStart.Image = CType(resources.GetObject("btnRoutingStart.Image"), System.Drawing.Image)
        Me.btnRoutingStart.Location = New System.Drawing.Point(862, 1)
        Me.btnRoutingStart.Name = "btnRoutingStart"
        Me.btnRoutingStart.Size = New System.Drawing.Size(62, 62)
        Me.btnRoutingStart.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnRoutingStart, "Routenplanung Starten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Rechte Maustaste: Route Löschen)")
        Me.btnRoutingStart.UseVisualStyleBackColor = False
        Me.btnRoutingStart.Visible = False
        '
        'pbScale
        '
        Me.pbScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbScale.Location = New System.Drawing.Point(6, 544)
        Me.pbScale.Name = "pbScale"
        Me.pbScale.Size = New System.Drawing.Size(164, 8)
        Me.pbScale.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbScale.TabIndex = 3
        Me.pbScale.TabStop = False
        Me.pbScale.Visible = False
        '
        'lblScale
        '
        Me.lblScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblScale.AutoSize = True
        Me.lblScale.BackColor = System.Drawing.Color.DarkGray
        Me.lblScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.Location = New System.Drawing.Point(34, 555)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(51, 15)
        Me.lblScale.TabIndex = 2
        Me.lblScale.Text = "1000m"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblScale, "Klicken zum Ein-/Ausblenden des Maßstabs")
        Me.lblScale.Visible = False
        '
        'PictureBoxX
        '
        Me.PictureBoxX.ContextMenuStrip = Me.mnuKarteContext
        Me.PictureBoxX.Location = New System.Drawing.Point(207, 28)
        Me.PictureBoxX.Name = "PictureBoxX"
        Me.PictureBoxX.Size = New System.Drawing.Size(512, 512)
        Me.PictureBoxX.TabIndex = 1
        Me.PictureBoxX.TabStop = False
        Me.PictureBoxX.Visible = False
        '
        'mnuKarteContext
        '
        Me.mnuKarteContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniKC_Heimatposition, Me.mniKC_Routenplanung, Me.mniKC_Koordinaten, Me.mniKC_Messen, Me.ToolStripSeparator1, Me.mniKC_Zoomstufe, Me.mniKC_EinsatzdatenAUS, Me.mniKC_EinsatzdatenEIN, Me.mniKC_FzgLeisteAUS, Me.mniKC_FzgLeisteEIN, Me.mniKC_GPSPos, Me.ToolStripSeparator2, Me.mniKC_EinsatzDrucken, Me.mniKC_KarteDrucken, Me.mniKC_KarteSpeichern, Me.ToolStripSeparator3, Me.mniKC_Zeichen, Me.mniKC_ZeichenLaden, Me.mniKC_ZeichenSpeichern, Me.mniKC_ZeichenLoeschenAlle, Me.mniKC_ZeichenZeigen, Me.mniKC_ZeichenSkalieren, Me.mniKC_Zeichnen, Me.mniKC_ZeichnungZeigen})
        Me.mnuKarteContext.Name = "mnuKarteContext"
        Me.mnuKarteContext.Size = New System.Drawing.Size(219, 484)
        '
        'mniKC_Heimatposition
        '
        Me.mniKC_Heimatposition.Image = CType(resources.GetObject("mniKC_Heimatposition.Image"), System.Drawing.Image)
        Me.mniKC_Heimatposition.Name = "mniKC_Heimatposition"
        Me.mniKC_Heimatposition.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Heimatposition.Text = "Heimatposition"
        '
        'mniKC_Routenplanung
        '
        Me.mniKC_Routenplanung.Image = CType(resources.GetObject("mniKC_Routenplanung.Image"), System.Drawing.Image)
        Me.mniKC_Routenplanung.Name = "mniKC_Routenplanung"
        Me.mniKC_Routenplanung.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Routenplanung.Text = "Routenplanung zur E-Stelle"
        '
        'mniKC_Koordinaten
        '
        Me.mniKC_Koordinaten.Image = CType(resources.GetObject("mniKC_Koordinaten.Image"), System.Drawing.Image)
        Me.mniKC_Koordinaten.Name = "mniKC_Koordinaten"
        Me.mniKC_Koordinaten.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Koordinaten.Text = "Koordinaten"
        '
        'mniKC_Messen
        '
        Me.mniKC_Messen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniKC_MessenLinie, Me.mniKC_MessenFlaeche, Me.mniKC_MessenKreis})
        Me.mniKC_Messen.Image = CType(resources.GetObject("mniKC_Messen.Image"), System.Drawing.Image)
        Me.mniKC_Messen.Name = "mniKC_Messen"
        Me.mniKC_Messen.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Messen.Text = "Messen"
        '
        'mniKC_MessenLinie
        '
        Me.mniKC_MessenLinie.Name = "mniKC_MessenLinie"
        Me.mniKC_MessenLinie.Size = New System.Drawing.Size(148, 22)
        Me.mniKC_MessenLinie.Text = "Strecke(n)"
        '
        'mniKC_MessenFlaeche
        '
        Me.mniKC_MessenFlaeche.Name = "mniKC_MessenFlaeche"
        Me.mniKC_MessenFlaeche.Size = New System.Drawing.Size(148, 22)
        Me.mniKC_MessenFlaeche.Text = "Fläche (4-Eck)"
        '
        'mniKC_MessenKreis
        '
        Me.mniKC_MessenKreis.Name = "mniKC_MessenKreis"
        Me.mniKC_MessenKreis.Size = New System.Drawing.Size(148, 22)
        Me.mniKC_MessenKreis.Text = "Kreis"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(215, 6)
        '
        'mniKC_Zoomstufe
        '
        Me.mniKC_Zoomstufe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniKC_Zoom11, Me.mniKC_Zoom12, Me.mniKC_Zoom13, Me.mniKC_Zoom14, Me.mniKC_Zoom15, Me.mniKC_Zoom16, Me.mniKC_Zoom17, Me.mniKC_Zoom18, Me.mniKC_Zoom19, Me.mniKC_Zoom20, Me.mniKC_Zoom21})
        Me.mniKC_Zoomstufe.Image = CType(resources.GetObject("mniKC_Zoomstufe.Image"), System.Drawing.Image)
        Me.mniKC_Zoomstufe.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mniKC_Zoomstufe.Name = "mniKC_Zoomstufe"
        Me.mniKC_Zoomstufe.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Zoomstufe.Text = "Zoomstufe"
        '
        'mniKC_Zoom11
        '
        Me.mniKC_Zoom11.Name = "mniKC_Zoom11"
        Me.mniKC_Zoom11.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom11.Tag = "11"
        Me.mniKC_Zoom11.Text = "11"
        '
        'mniKC_Zoom12
        '
        Me.mniKC_Zoom12.Name = "mniKC_Zoom12"
        Me.mniKC_Zoom12.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom12.Tag = "12"
        Me.mniKC_Zoom12.Text = "12"
        '
        'mniKC_Zoom13
        '
        Me.mniKC_Zoom13.Name = "mniKC_Zoom13"
        Me.mniKC_Zoom13.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom13.Tag = "13"
        Me.mniKC_Zoom13.Text = "13"
        '
        'mniKC_Zoom14
        '
        Me.mniKC_Zoom14.Name = "mniKC_Zoom14"
        Me.mniKC_Zoom14.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom14.Tag = "14"
        Me.mniKC_Zoom14.Text = "14"
        '
        'mniKC_Zoom15
        '
        Me.mniKC_Zoom15.Name = "mniKC_Zoom15"
        Me.mniKC_Zoom15.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom15.Tag = "15"
        Me.mniKC_Zoom15.Text = "15"
        '
        'mniKC_Zoom16
        '
        Me.mniKC_Zoom16.Name = "mniKC_Zoom16"
        Me.mniKC_Zoom16.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom16.Tag = "16"
        Me.mniKC_Zoom16.Text = "16"
        '
        'mniKC_Zoom17
        '
        Me.mniKC_Zoom17.Name = "mniKC_Zoom17"
        Me.mniKC_Zoom17.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom17.Tag = "17"
        Me.mniKC_Zoom17.Text = "17"
        '
        'mniKC_Zoom18
        '
        Me.mniKC_Zoom18.Name = "mniKC_Zoom18"
        Me.mniKC_Zoom18.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom18.Tag = "18"
        Me.mniKC_Zoom18.Text = "18"
        '
        'mniKC_Zoom19
        '
        Me.mniKC_Zoom19.Name = "mniKC_Zoom19"
        Me.mniKC_Zoom19.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom19.Tag = "19"
        Me.mniKC_Zoom19.Text = "19"
        '
        'mniKC_Zoom20
        '
        Me.mniKC_Zoom20.Name = "mniKC_Zoom20"
        Me.mniKC_Zoom20.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom20.Tag = "20"
        Me.mniKC_Zoom20.Text = "20"
        '
        'mniKC_Zoom21
        '
        Me.mniKC_Zoom21.Name = "mniKC_Zoom21"
        Me.mniKC_Zoom21.Size = New System.Drawing.Size(86, 22)
        Me.mniKC_Zoom21.Tag = "21"
        Me.mniKC_Zoom21.Text = "21"
        '
        'mniKC_EinsatzdatenAUS
        '
        Me.mniKC_EinsatzdatenAUS.Image = CType(resources.GetObject("mniKC_EinsatzdatenAUS.Image"), System.Drawing.Image)
        Me.mniKC_EinsatzdatenAUS.Name = "mniKC_EinsatzdatenAUS"
        Me.mniKC_EinsatzdatenAUS.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_EinsatzdatenAUS.Text = "Einsatzdaten Ausblenden"
        '
        'mniKC_EinsatzdatenEIN
        '
        Me.mniKC_EinsatzdatenEIN.Image = CType(resources.GetObject("mniKC_EinsatzdatenEIN.Image"), System.Drawing.Image)
        Me.mniKC_EinsatzdatenEIN.Name = "mniKC_EinsatzdatenEIN"
        Me.mniKC_EinsatzdatenEIN.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_EinsatzdatenEIN.Text = "Einsatzdaten Einblenden"
        Me.mniKC_EinsatzdatenEIN.Visible = False
        '
        'mniKC_FzgLeisteAUS
        '
        Me.mniKC_FzgLeisteAUS.Image = CType(resources.GetObject("mniKC_FzgLeisteAUS.Image"), System.Drawing.Image)
        Me.mniKC_FzgLeisteAUS.Name = "mniKC_FzgLeisteAUS"
        Me.mniKC_FzgLeisteAUS.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_FzgLeisteAUS.Text = "Fahrzeugleiste Ausblenden"
        '
        'mniKC_FzgLeisteEIN
        '
        Me.mniKC_FzgLeisteEIN.Image = CType(resources.GetObject("mniKC_FzgLeisteEIN.Image"), System.Drawing.Image)
        Me.mniKC_FzgLeisteEIN.Name = "mniKC_FzgLeisteEIN"
        Me.mniKC_FzgLeisteEIN.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_FzgLeisteEIN.Text = "Fahrzeugleiste Einblenden"
        Me.mniKC_FzgLeisteEIN.Visible = False
        '
        'mniKC_GPSPos
        '
        Me.mniKC_GPSPos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniKC_GPSalle, Me.mniKC_GPSaktuell, Me.mniKC_GPSkeine, Me.ToolStripSeparator4, Me.mniKC_GPSeigene, Me.mniKC_GPSabrufen})
        Me.mniKC_GPSPos.Image = CType(resources.GetObject("mniKC_GPSPos.Image"), System.Drawing.Image)
        Me.mniKC_GPSPos.Name = "mniKC_GPSPos"
        Me.mniKC_GPSPos.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_GPSPos.Text = "GPS Positionen"
        '
        'mniKC_GPSalle
        '
        Me.mniKC_GPSalle.Checked = True
        Me.mniKC_GPSalle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniKC_GPSalle.Name = "mniKC_GPSalle"
        Me.mniKC_GPSalle.Size = New System.Drawing.Size(147, 22)
        Me.mniKC_GPSalle.Text = "Alle"
        '
        'mniKC_GPSaktuell
        '
        Me.mniKC_GPSaktuell.Name = "mniKC_GPSaktuell"
        Me.mniKC_GPSaktuell.Size = New System.Drawing.Size(147, 22)
        Me.mniKC_GPSaktuell.Text = "Aktuelle"
        '
        'mniKC_GPSkeine
        '
        Me.mniKC_GPSkeine.Name = "mniKC_GPSkeine"
        Me.mniKC_GPSkeine.Size = New System.Drawing.Size(147, 22)
        Me.mniKC_GPSkeine.Text = "Ausblenden"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(144, 6)
        '
        'mniKC_GPSeigene
        '
        Me.mniKC_GPSeigene.Checked = True
        Me.mniKC_GPSeigene.CheckOnClick = True
        Me.mniKC_GPSeigene.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniKC_GPSeigene.Name = "mniKC_GPSeigene"
        Me.mniKC_GPSeigene.Size = New System.Drawing.Size(147, 22)
        Me.mniKC_GPSeigene.Text = "Nur Eigene"
        '
        'mniKC_GPSabrufen
        '
        Me.mniKC_GPSabrufen.Name = "mniKC_GPSabrufen"
        Me.mniKC_GPSabrufen.Size = New System.Drawing.Size(147, 22)
        Me.mniKC_GPSabrufen.Text = "Abrufen (24h)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(215, 6)
        '
        'mniKC_EinsatzDrucken
        '
        Me.mniKC_EinsatzDrucken.Image = CType(resources.GetObject("mniKC_EinsatzDrucken.Image"), System.Drawing.Image)
        Me.mniKC_EinsatzDrucken.Name = "mniKC_EinsatzDrucken"
        Me.mniKC_EinsatzDrucken.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_EinsatzDrucken.Text = "Einsatzauftrag Drucken"
        '
        'mniKC_KarteDrucken
        '
        Me.mniKC_KarteDrucken.Image = CType(resources.GetObject("mniKC_KarteDrucken.Image"), System.Drawing.Image)
        Me.mniKC_KarteDrucken.Name = "mniKC_KarteDrucken"
        Me.mniKC_KarteDrucken.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_KarteDrucken.Text = "Karte Drucken"
        '
        'mniKC_KarteSpeichern
        '
        Me.mniKC_KarteSpeichern.Image = CType(resources.GetObject("mniKC_KarteSpeichern.Image"), System.Drawing.Image)
        Me.mniKC_KarteSpeichern.Name = "mniKC_KarteSpeichern"
        Me.mniKC_KarteSpeichern.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_KarteSpeichern.Text = "Karte Speichern..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(215, 6)
        '
        'mniKC_Zeichen
        '
        Me.mniKC_Zeichen.Image = CType(resources.GetObject("mniKC_Zeichen.Image"), System.Drawing.Image)
        Me.mniKC_Zeichen.Name = "mniKC_Zeichen"
        Me.mniKC_Zeichen.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Zeichen.Text = "Zeichen (Lagekarte)"
        '
        'mniKC_ZeichenLaden
        '
        Me.mniKC_ZeichenLaden.Image = CType(resources.GetObject("mniKC_ZeichenLaden.Image"), System.Drawing.Image)
        Me.mniKC_ZeichenLaden.Name = "mniKC_ZeichenLaden"
        Me.mniKC_ZeichenLaden.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichenLaden.Text = "Zeichen Laden..."
        '
        'mniKC_ZeichenSpeichern
        '
        Me.mniKC_ZeichenSpeichern.Image = CType(resources.GetObject("mniKC_ZeichenSpeichern.Image"), System.Drawing.Image)
        Me.mniKC_ZeichenSpeichern.Name = "mniKC_ZeichenSpeichern"
        Me.mniKC_ZeichenSpeichern.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichenSpeichern.Text = "Zeichen Speichern..."
        '
        'mniKC_ZeichenLoeschenAlle
        '
        Me.mniKC_ZeichenLoeschenAlle.Image = CType(resources.GetObject("mniKC_ZeichenLoeschenAlle.Image"), System.Drawing.Image)
        Me.mniKC_ZeichenLoeschenAlle.Name = "mniKC_ZeichenLoeschenAlle"
        Me.mniKC_ZeichenLoeschenAlle.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichenLoeschenAlle.Text = "Alle Zeichen Löschen"
        '
        'mniKC_ZeichenZeigen
        '
        Me.mniKC_ZeichenZeigen.Checked = True
        Me.mniKC_ZeichenZeigen.CheckOnClick = True
        Me.mniKC_ZeichenZeigen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniKC_ZeichenZeigen.Name = "mniKC_ZeichenZeigen"
        Me.mniKC_ZeichenZeigen.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichenZeigen.Text = "Zeichen Sichtbar"
        '
        'mniKC_ZeichenSkalieren
        '
        Me.mniKC_ZeichenSkalieren.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniKC_ZeichenSkalierung200, Me.mniKC_ZeichenSkalierung150, Me.mniKC_ZeichenSkalierung125, Me.mniKC_ZeichenSkalierung100, Me.mniKC_ZeichenSkalierung090, Me.mniKC_ZeichenSkalierung080, Me.mniKC_ZeichenSkalierung070, Me.mniKC_ZeichenSkalierung060, Me.mniKC_ZeichenSkalierung050})
        Me.mniKC_ZeichenSkalieren.Image = CType(resources.GetObject("mniKC_ZeichenSkalieren.Image"), System.Drawing.Image)
        Me.mniKC_ZeichenSkalieren.Name = "mniKC_ZeichenSkalieren"
        Me.mniKC_ZeichenSkalieren.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichenSkalieren.Text = "Zeichen Skalieren..."
        '
        'mniKC_ZeichenSkalierung200
        '
        Me.mniKC_ZeichenSkalierung200.Name = "mniKC_ZeichenSkalierung200"
        Me.mniKC_ZeichenSkalierung200.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung200.Tag = "200"
        Me.mniKC_ZeichenSkalierung200.Text = "200%"
        '
        'mniKC_ZeichenSkalierung150
        '
        Me.mniKC_ZeichenSkalierung150.Name = "mniKC_ZeichenSkalierung150"
        Me.mniKC_ZeichenSkalierung150.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung150.Tag = "150"
        Me.mniKC_ZeichenSkalierung150.Text = "150%"
        '
        'mniKC_ZeichenSkalierung125
        '
        Me.mniKC_ZeichenSkalierung125.Name = "mniKC_ZeichenSkalierung125"
        Me.mniKC_ZeichenSkalierung125.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung125.Tag = "125"
        Me.mniKC_ZeichenSkalierung125.Text = "125%"
        '
        'mniKC_ZeichenSkalierung100
        '
        Me.mniKC_ZeichenSkalierung100.Checked = True
        Me.mniKC_ZeichenSkalierung100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniKC_ZeichenSkalierung100.Name = "mniKC_ZeichenSkalierung100"
        Me.mniKC_ZeichenSkalierung100.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung100.Tag = "100"
        Me.mniKC_ZeichenSkalierung100.Text = "100%"
        '
        'mniKC_ZeichenSkalierung090
        '
        Me.mniKC_ZeichenSkalierung090.Name = "mniKC_ZeichenSkalierung090"
        Me.mniKC_ZeichenSkalierung090.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung090.Tag = "90"
        Me.mniKC_ZeichenSkalierung090.Text = "90%"
        '
        'mniKC_ZeichenSkalierung080
        '
        Me.mniKC_ZeichenSkalierung080.Name = "mniKC_ZeichenSkalierung080"
        Me.mniKC_ZeichenSkalierung080.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung080.Tag = "80"
        Me.mniKC_ZeichenSkalierung080.Text = "80%"
        '
        'mniKC_ZeichenSkalierung070
        '
        Me.mniKC_ZeichenSkalierung070.Name = "mniKC_ZeichenSkalierung070"
        Me.mniKC_ZeichenSkalierung070.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung070.Tag = "70"
        Me.mniKC_ZeichenSkalierung070.Text = "70%"
        '
        'mniKC_ZeichenSkalierung060
        '
        Me.mniKC_ZeichenSkalierung060.Name = "mniKC_ZeichenSkalierung060"
        Me.mniKC_ZeichenSkalierung060.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung060.Tag = "60"
        Me.mniKC_ZeichenSkalierung060.Text = "60%"
        '
        'mniKC_ZeichenSkalierung050
        '
        Me.mniKC_ZeichenSkalierung050.Name = "mniKC_ZeichenSkalierung050"
        Me.mniKC_ZeichenSkalierung050.Size = New System.Drawing.Size(102, 22)
        Me.mniKC_ZeichenSkalierung050.Tag = "50"
        Me.mniKC_ZeichenSkalierung050.Text = "50%"
        '
        'mniKC_Zeichnen
        '
        Me.mniKC_Zeichnen.Image = CType(resources.GetObject("mniKC_Zeichnen.Image"), System.Drawing.Image)
        Me.mniKC_Zeichnen.Name = "mniKC_Zeichnen"
        Me.mniKC_Zeichnen.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_Zeichnen.Text = "Zeichnen"
        '
        'mniKC_ZeichnungZeigen
        '
        Me.mniKC_ZeichnungZeigen.Checked = True
        Me.mniKC_ZeichnungZeigen.CheckOnClick = True
        Me.mniKC_ZeichnungZeigen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniKC_ZeichnungZeigen.Name = "mniKC_ZeichnungZeigen"
        Me.mniKC_ZeichnungZeigen.Size = New System.Drawing.Size(218, 22)
        Me.mniKC_ZeichnungZeigen.Text = "Zeichnungen Sichtbar"
        '
        'PictureBox1
        '
        Me.PictureBox1.ContextMenuStrip = Me.mnuKarteContext
        Me.PictureBox1.Location = New System.Drawing.Point(-15, 37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(512, 512)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblMessen, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblZeit, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEntfernung, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 3)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(120, 94)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'lblMessen
        '
        Me.lblMessen.BackColor = System.Drawing.Color.White
        Me.lblMessen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessen.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessen.ForeColor = System.Drawing.Color.Blue
        Me.lblMessen.Location = New System.Drawing.Point(0, 62)
        Me.lblMessen.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMessen.Name = "lblMessen"
        Me.lblMessen.Size = New System.Drawing.Size(120, 32)
        Me.lblMessen.TabIndex = 10
        Me.lblMessen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessen.Visible = False
        '
        'lblZeit
        '
        Me.lblZeit.BackColor = System.Drawing.Color.Yellow
        Me.lblZeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblZeit.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeit.Location = New System.Drawing.Point(0, 0)
        Me.lblZeit.Margin = New System.Windows.Forms.Padding(0)
        Me.lblZeit.Name = "lblZeit"
        Me.lblZeit.Size = New System.Drawing.Size(120, 31)
        Me.lblZeit.TabIndex = 8
        Me.lblZeit.Text = "0:00:00"
        Me.lblZeit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEntfernung
        '
        Me.lblEntfernung.BackColor = System.Drawing.Color.White
        Me.lblEntfernung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEntfernung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEntfernung.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntfernung.Location = New System.Drawing.Point(0, 31)
        Me.lblEntfernung.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEntfernung.Name = "lblEntfernung"
        Me.lblEntfernung.Size = New System.Drawing.Size(120, 31)
        Me.lblEntfernung.TabIndex = 9
        Me.lblEntfernung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblClientStatus, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUhrzeit, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDatum, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGPS, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(940, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(144, 94)
        Me.TableLayoutPanel2.TabIndex = 14
        '
        'lblClientStatus
        '
        Me.lblClientStatus.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblClientStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblClientStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientStatus.Location = New System.Drawing.Point(0, 69)
        Me.lblClientStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblClientStatus.Name = "lblClientStatus"
        Me.lblClientStatus.Size = New System.Drawing.Size(144, 25)
        Me.lblClientStatus.TabIndex = 19
        Me.lblClientStatus.Text = "Online"
        Me.lblClientStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUhrzeit
        '
        Me.lblUhrzeit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUhrzeit.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblUhrzeit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUhrzeit.Location = New System.Drawing.Point(0, 0)
        Me.lblUhrzeit.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUhrzeit.Name = "lblUhrzeit"
        Me.lblUhrzeit.Size = New System.Drawing.Size(144, 28)
        Me.lblUhrzeit.TabIndex = 16
        Me.lblUhrzeit.Text = "12:00:00"
        Me.lblUhrzeit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDatum
        '
        Me.lblDatum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDatum.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDatum.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(0, 28)
        Me.lblDatum.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(144, 18)
        Me.lblDatum.TabIndex = 17
        Me.lblDatum.Text = "Mon 03.03.2009"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGPS
        '
        Me.lblGPS.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblGPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGPS.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGPS.Location = New System.Drawing.Point(0, 46)
        Me.lblGPS.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGPS.Name = "lblGPS"
        Me.lblGPS.Size = New System.Drawing.Size(144, 23)
        Me.lblGPS.TabIndex = 18
        Me.lblGPS.Text = "GPS"
        Me.lblGPS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 1000
        '
        'TimerCheckConnect
        '
        Me.TimerCheckConnect.Interval = 3000
        '
        'TimerGPS
        '
        Me.TimerGPS.Enabled = True
        Me.TimerGPS.Interval = 5000
        '
        'TimerKeepalive1
        '
        Me.TimerKeepalive1.Interval = 25000
        '
        'TimerKeepalive2
        '
        Me.TimerKeepalive2.Interval = 59000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 400
        Me.ToolTip1.ReshowDelay = 40
        '
        'TimerOnlineUpdateCheck
        '
        Me.TimerOnlineUpdateCheck.Enabled = True
        Me.TimerOnlineUpdateCheck.Interval = 90099
        '
        'TimerPbRefresh
        '
        Me.TimerPbRefresh.Interval = 500
        '
        'mnuEdObjekt
        '
        Me.mnuEdObjekt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEdObjekt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniEdObjektBearb, Me.mniEdObjektLoesch, Me.mniEdObjektPfeilLoesch})
        Me.mnuEdObjekt.Name = "mnuEdObjekt"
        Me.mnuEdObjekt.Size = New System.Drawing.Size(175, 76)
        '
        'mniEdObjektBearb
        '
        Me.mniEdObjektBearb.Image = CType(resources.GetObject("mniEdObjektBearb.Image"), System.Drawing.Image)
        Me.mniEdObjektBearb.Name = "mniEdObjektBearb"
        Me.mniEdObjektBearb.Size = New System.Drawing.Size(174, 24)
        Me.mniEdObjektBearb.Text = "Bearbeiten"
        '
        'mniEdObjektLoesch
        '
        Me.mniEdObjektLoesch.Image = CType(resources.GetObject("mniEdObjektLoesch.Image"), System.Drawing.Image)
        Me.mniEdObjektLoesch.Name = "mniEdObjektLoesch"
        Me.mniEdObjektLoesch.Size = New System.Drawing.Size(174, 24)
        Me.mniEdObjektLoesch.Text = "Löschen"
        '
        'mniEdObjektPfeilLoesch
        '
        Me.mniEdObjektPfeilLoesch.Image = CType(resources.GetObject("mniEdObjektPfeilLoesch.Image"), System.Drawing.Image)
        Me.mniEdObjektPfeilLoesch.Name = "mniEdObjektPfeilLoesch"
        Me.mniEdObjektPfeilLoesch.Size = New System.Drawing.Size(174, 24)
        Me.mniEdObjektPfeilLoesch.Text = "Pfeil entfernen"
        Me.mniEdObjektPfeilLoesch.Visible = False
        '
        'mnuTELObjekt
        '
        Me.mnuTELObjekt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTELObjekt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniTELObjektBearbeiten, Me.mniTELObjektLoesch, Me.mniTELObjektPfeilLoeschen})
        Me.mnuTELObjekt.Name = "mnuEdObjekt"
        Me.mnuTELObjekt.Size = New System.Drawing.Size(175, 76)
        '
        'mniTELObjektBearbeiten
        '
        Me.mniTELObjektBearbeiten.Image = CType(resources.GetObject("mniTELObjektBearbeiten.Image"), System.Drawing.Image)
        Me.mniTELObjektBearbeiten.Name = "mniTELObjektBearbeiten"
        Me.mniTELObjektBearbeiten.Size = New System.Drawing.Size(174, 24)
        Me.mniTELObjektBearbeiten.Text = "Bearbeiten"
        '
        'mniTELObjektLoesch
        '
        Me.mniTELObjektLoesch.Image = CType(resources.GetObject("mniTELObjektLoesch.Image"), System.Drawing.Image)
        Me.mniTELObjektLoesch.Name = "mniTELObjektLoesch"
        Me.mniTELObjektLoesch.Size = New System.Drawing.Size(174, 24)
        Me.mniTELObjektLoesch.Text = "Löschen"
        '
        'mniTELObjektPfeilLoeschen
        '
        Me.mniTELObjektPfeilLoeschen.Image = CType(resources.GetObject("mniTELObjektPfeilLoeschen.Image"), System.Drawing.Image)
        Me.mniTELObjektPfeilLoeschen.Name = "mniTELObjektPfeilLoeschen"
        Me.mniTELObjektPfeilLoeschen.Size = New System.Drawing.Size(174, 24)
        Me.mniTELObjektPfeilLoeschen.Text = "Pfeil entfernen"
        Me.mniTELObjektPfeilLoeschen.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1087, 727)
        Me.Controls.Add(Me.tlp1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "Form1"
        Me.Text = "Einsatzverwaltung und Anzeige"
        Me.tlp1.ResumeLayout(False)
        Me.tlpFzg.ResumeLayout(False)
        Me.tlpFzg.PerformLayout()
        Me.mnuFzgStatus.ResumeLayout(False)
        Me.tlpEinsatzText.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.grpEbenen.ResumeLayout(False)
        Me.grpEbenen.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpKartentyp.ResumeLayout(False)
        Me.mnuMapSource.ResumeLayout(False)
        Me.mnuOverlays.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbWetter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuKarteContext.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.mnuEdObjekt.ResumeLayout(False)
        Me.mnuTELObjekt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
