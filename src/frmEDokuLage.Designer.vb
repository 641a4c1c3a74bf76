Partial Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuLage))
        Me.splLage1 = New System.Windows.Forms.SplitContainer()
        Me.splLinks1 = New System.Windows.Forms.SplitContainer()
        Me.splLinksAbschnitte = New System.Windows.Forms.SplitContainer()
        Me.tlpZeileA0 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpA0 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA0Funk = New System.Windows.Forms.Label()
        Me.lblA0Leiter = New System.Windows.Forms.Label()
        Me.lblA0Info = New System.Windows.Forms.Label()
        Me.mnuAbschnittAktion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniAbschnMeldungAn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungAn0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungAn1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungAn2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungAn3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungAn4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnMeldungVon4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnAnsicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnAnsichtNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbschnAnsichtKompakt = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblA0Name = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.grpPatienten = New System.Windows.Forms.GroupBox()
        Me.tlpPatienten = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnzLeicht = New System.Windows.Forms.Label()
        Me.lblAnzEx = New System.Windows.Forms.Label()
        Me.lblAnzMittel = New System.Windows.Forms.Label()
        Me.lblAnzSchwer = New System.Windows.Forms.Label()
        Me.tlpZeileA15 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpA3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA3Funk = New System.Windows.Forms.Label()
        Me.lblA3Leiter = New System.Windows.Forms.Label()
        Me.lblA3Info = New System.Windows.Forms.Label()
        Me.lblA3Name = New System.Windows.Forms.Label()
        Me.tlpA4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA4Funk = New System.Windows.Forms.Label()
        Me.lblA4Leiter = New System.Windows.Forms.Label()
        Me.lblA4Info = New System.Windows.Forms.Label()
        Me.lblA4Name = New System.Windows.Forms.Label()
        Me.tlpA5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA5Funk = New System.Windows.Forms.Label()
        Me.lblA5Leiter = New System.Windows.Forms.Label()
        Me.lblA5Info = New System.Windows.Forms.Label()
        Me.lblA5Name = New System.Windows.Forms.Label()
        Me.tlpA2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA2Funk = New System.Windows.Forms.Label()
        Me.lblA2Leiter = New System.Windows.Forms.Label()
        Me.lblA2Info = New System.Windows.Forms.Label()
        Me.lblA2Name = New System.Windows.Forms.Label()
        Me.tlpA1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblA1Funk = New System.Windows.Forms.Label()
        Me.lblA1Leiter = New System.Windows.Forms.Label()
        Me.lblA1Info = New System.Windows.Forms.Label()
        Me.lblA1Name = New System.Windows.Forms.Label()
        Me.lvwMeldungen = New System.Windows.Forms.ListView()
        Me.ColZeit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTyp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAbschnitt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColSrc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColDest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFilterMeldLeitStVON = New System.Windows.Forms.Button()
        Me.btnFilterMeldLage = New System.Windows.Forms.Button()
        Me.btnFilterMeldLeitStAN = New System.Windows.Forms.Button()
        Me.btnLayoutH = New System.Windows.Forms.Button()
        Me.tlpFzgAbschn = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlFzgA5 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA5 = New System.Windows.Forms.Label()
        Me.lblFzgA5 = New System.Windows.Forms.Label()
        Me.flpFzgA5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFzgA4 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA4 = New System.Windows.Forms.Label()
        Me.lblFzgA4 = New System.Windows.Forms.Label()
        Me.flpFzgA4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFzgA3 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA3 = New System.Windows.Forms.Label()
        Me.lblFzgA3 = New System.Windows.Forms.Label()
        Me.flpFzgA3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFzgA2 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA2 = New System.Windows.Forms.Label()
        Me.lblFzgA2 = New System.Windows.Forms.Label()
        Me.flpFzgA2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFzgA1 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA1 = New System.Windows.Forms.Label()
        Me.lblFzgA1 = New System.Windows.Forms.Label()
        Me.flpFzgA1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFzgA0 = New System.Windows.Forms.Panel()
        Me.lblStaerkeA0 = New System.Windows.Forms.Label()
        Me.lblFzgA0 = New System.Windows.Forms.Label()
        Me.flpFzgA0 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLayoutV = New System.Windows.Forms.Button()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.mnuFzgStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniStatusSetzenLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniStatusSetzenLabel2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus1om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus2om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus3om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus4om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus6om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus7om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgStatus8om = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFzgAktion = New System.Windows.Forms.ContextMenuStrip(Me.components)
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
        Me.mniFzgAuftrag = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgAbschnitt6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFzgBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.splLageHoriz = New System.Windows.Forms.SplitContainer()
        CType(Me.splLage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splLage1.Panel1.SuspendLayout()
        Me.splLage1.Panel2.SuspendLayout()
        Me.splLage1.SuspendLayout()
        CType(Me.splLinks1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splLinks1.Panel1.SuspendLayout()
        Me.splLinks1.Panel2.SuspendLayout()
        Me.splLinks1.SuspendLayout()
        CType(Me.splLinksAbschnitte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splLinksAbschnitte.Panel1.SuspendLayout()
        Me.splLinksAbschnitte.Panel2.SuspendLayout()
        Me.splLinksAbschnitte.SuspendLayout()
        Me.tlpZeileA0.SuspendLayout()
        Me.tlpA0.SuspendLayout()
        Me.mnuAbschnittAktion.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPatienten.SuspendLayout()
        Me.tlpPatienten.SuspendLayout()
        Me.tlpZeileA15.SuspendLayout()
        Me.tlpA3.SuspendLayout()
        Me.tlpA4.SuspendLayout()
        Me.tlpA5.SuspendLayout()
        Me.tlpA2.SuspendLayout()
        Me.tlpA1.SuspendLayout()
        Me.grpFilter.SuspendLayout()
        Me.tlpFzgAbschn.SuspendLayout()
        Me.pnlFzgA5.SuspendLayout()
        Me.pnlFzgA4.SuspendLayout()
        Me.pnlFzgA3.SuspendLayout()
        Me.pnlFzgA2.SuspendLayout()
        Me.pnlFzgA1.SuspendLayout()
        Me.pnlFzgA0.SuspendLayout()
        Me.mnuFzgStatus.SuspendLayout()
        Me.mnuFzgAktion.SuspendLayout()
        CType(Me.splLageHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splLageHoriz.Panel1.SuspendLayout()
        Me.splLageHoriz.Panel2.SuspendLayout()
        Me.splLageHoriz.SuspendLayout()
        Me.SuspendLayout()
        '
        'splLage1
        '
        Me.splLage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLage1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splLage1.Location = New System.Drawing.Point(0, 0)
        Me.splLage1.Name = "splLage1"
        '
        'splLage1.Panel1
        '
        Me.splLage1.Panel1.Controls.Add(Me.splLinks1)
        '
        'splLage1.Panel2
        '
        Me.splLage1.Panel2.Controls.Add(Me.tlpFzgAbschn)
        Me.splLage1.Size = New System.Drawing.Size(969, 482)
        Me.splLage1.SplitterDistance = 466
        Me.splLage1.TabIndex = 0
        '
        'splLinks1
        '
        Me.splLinks1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLinks1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splLinks1.Location = New System.Drawing.Point(0, 0)
        Me.splLinks1.Name = "splLinks1"
        Me.splLinks1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splLinks1.Panel1
        '
        Me.splLinks1.Panel1.Controls.Add(Me.splLinksAbschnitte)
        Me.splLinks1.Panel1MinSize = 120
        '
        'splLinks1.Panel2
        '
        Me.splLinks1.Panel2.Controls.Add(Me.lvwMeldungen)
        Me.splLinks1.Panel2.Controls.Add(Me.grpFilter)
        Me.splLinks1.Panel2.Controls.Add(Me.btnLayoutH)
        Me.splLinks1.Size = New System.Drawing.Size(466, 482)
        Me.splLinks1.SplitterDistance = 220
        Me.splLinks1.TabIndex = 1
        '
        'splLinksAbschnitte
        '
        Me.splLinksAbschnitte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splLinksAbschnitte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLinksAbschnitte.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splLinksAbschnitte.Location = New System.Drawing.Point(0, 0)
        Me.splLinksAbschnitte.Name = "splLinksAbschnitte"
        Me.splLinksAbschnitte.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splLinksAbschnitte.Panel1
        '
        Me.splLinksAbschnitte.Panel1.Controls.Add(Me.tlpZeileA0)
        Me.splLinksAbschnitte.Panel1MinSize = 80
        '
        'splLinksAbschnitte.Panel2
        '
        Me.splLinksAbschnitte.Panel2.Controls.Add(Me.tlpZeileA15)
        Me.splLinksAbschnitte.Panel2MinSize = 80
        Me.splLinksAbschnitte.Size = New System.Drawing.Size(466, 220)
        Me.splLinksAbschnitte.SplitterDistance = 89
        Me.splLinksAbschnitte.TabIndex = 0
        '
        'tlpZeileA0
        '
        Me.tlpZeileA0.ColumnCount = 3
        Me.tlpZeileA0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpZeileA0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA0.Controls.Add(Me.tlpA0, 1, 0)
        Me.tlpZeileA0.Controls.Add(Me.picLogo, 0, 0)
        Me.tlpZeileA0.Controls.Add(Me.grpPatienten, 2, 0)
        Me.tlpZeileA0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpZeileA0.Location = New System.Drawing.Point(0, 0)
        Me.tlpZeileA0.Name = "tlpZeileA0"
        Me.tlpZeileA0.RowCount = 1
        Me.tlpZeileA0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeileA0.Size = New System.Drawing.Size(462, 85)
        Me.tlpZeileA0.TabIndex = 103
        '
        'tlpA0
        '
        Me.tlpA0.ColumnCount = 1
        Me.tlpA0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA0.Controls.Add(Me.lblA0Funk, 0, 3)
        Me.tlpA0.Controls.Add(Me.lblA0Leiter, 0, 2)
        Me.tlpA0.Controls.Add(Me.lblA0Info, 0, 1)
        Me.tlpA0.Controls.Add(Me.lblA0Name, 0, 0)
        Me.tlpA0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA0.Location = New System.Drawing.Point(95, 3)
        Me.tlpA0.Name = "tlpA0"
        Me.tlpA0.RowCount = 4
        Me.tlpA0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpA0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpA0.Size = New System.Drawing.Size(271, 79)
        Me.tlpA0.TabIndex = 1
        '
        'lblA0Funk
        '
        Me.lblA0Funk.AutoEllipsis = True
        Me.lblA0Funk.AutoSize = True
        Me.lblA0Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA0Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA0Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA0Funk.Location = New System.Drawing.Point(3, 49)
        Me.lblA0Funk.Name = "lblA0Funk"
        Me.lblA0Funk.Size = New System.Drawing.Size(265, 30)
        Me.lblA0Funk.TabIndex = 3
        Me.lblA0Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA0Leiter
        '
        Me.lblA0Leiter.AutoEllipsis = True
        Me.lblA0Leiter.AutoSize = True
        Me.lblA0Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA0Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA0Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA0Leiter.Location = New System.Drawing.Point(3, 34)
        Me.lblA0Leiter.Name = "lblA0Leiter"
        Me.lblA0Leiter.Size = New System.Drawing.Size(265, 15)
        Me.lblA0Leiter.TabIndex = 2
        Me.lblA0Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA0Info
        '
        Me.lblA0Info.AutoEllipsis = True
        Me.lblA0Info.AutoSize = True
        Me.lblA0Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA0Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA0Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA0Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA0Info.Location = New System.Drawing.Point(3, 19)
        Me.lblA0Info.Name = "lblA0Info"
        Me.lblA0Info.Size = New System.Drawing.Size(265, 15)
        Me.lblA0Info.TabIndex = 1
        Me.lblA0Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mnuAbschnittAktion
        '
        Me.mnuAbschnittAktion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniAbschnMeldungAn, Me.mniAbschnMeldungVon, Me.mniAbschnBearbeiten, Me.mniAbschnAnsicht})
        Me.mnuAbschnittAktion.Name = "mnuFzgAktion"
        Me.mnuAbschnittAktion.Size = New System.Drawing.Size(236, 92)
        '
        'mniAbschnMeldungAn
        '
        Me.mniAbschnMeldungAn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniAbschnMeldungAn0, Me.mniAbschnMeldungAn1, Me.mniAbschnMeldungAn2, Me.mniAbschnMeldungAn3, Me.mniAbschnMeldungAn4})
        Me.mniAbschnMeldungAn.ImageTransparentColor = System.Drawing.Color.White
        Me.mniAbschnMeldungAn.Name = "mniAbschnMeldungAn"
        Me.mniAbschnMeldungAn.Size = New System.Drawing.Size(235, 22)
        Me.mniAbschnMeldungAn.Text = "Meldung AN Abschnittsleiter"
        '
        'mniAbschnMeldungAn0
        '
        Me.mniAbschnMeldungAn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniAbschnMeldungAn0.Name = "mniAbschnMeldungAn0"
        Me.mniAbschnMeldungAn0.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungAn0.Tag = "0"
        Me.mniAbschnMeldungAn0.Text = "0"
        '
        'mniAbschnMeldungAn1
        '
        Me.mniAbschnMeldungAn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniAbschnMeldungAn1.Name = "mniAbschnMeldungAn1"
        Me.mniAbschnMeldungAn1.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungAn1.Tag = "1"
        Me.mniAbschnMeldungAn1.Text = "1"
        '
        'mniAbschnMeldungAn2
        '
        Me.mniAbschnMeldungAn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniAbschnMeldungAn2.Name = "mniAbschnMeldungAn2"
        Me.mniAbschnMeldungAn2.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungAn2.Tag = "2"
        Me.mniAbschnMeldungAn2.Text = "2"
        '
        'mniAbschnMeldungAn3
        '
        Me.mniAbschnMeldungAn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniAbschnMeldungAn3.Name = "mniAbschnMeldungAn3"
        Me.mniAbschnMeldungAn3.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungAn3.Tag = "3"
        Me.mniAbschnMeldungAn3.Text = "3"
        '
        'mniAbschnMeldungAn4
        '
        Me.mniAbschnMeldungAn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniAbschnMeldungAn4.Name = "mniAbschnMeldungAn4"
        Me.mniAbschnMeldungAn4.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungAn4.Tag = "4"
        Me.mniAbschnMeldungAn4.Text = "4"
        '
        'mniAbschnMeldungVon
        '
        Me.mniAbschnMeldungVon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniAbschnMeldungVon0, Me.mniAbschnMeldungVon1, Me.mniAbschnMeldungVon2, Me.mniAbschnMeldungVon3, Me.mniAbschnMeldungVon4})
        Me.mniAbschnMeldungVon.Name = "mniAbschnMeldungVon"
        Me.mniAbschnMeldungVon.Size = New System.Drawing.Size(235, 22)
        Me.mniAbschnMeldungVon.Text = "Meldung VON Abschnittsleiter"
        '
        'mniAbschnMeldungVon0
        '
        Me.mniAbschnMeldungVon0.ImageTransparentColor = System.Drawing.Color.Red
        Me.mniAbschnMeldungVon0.Name = "mniAbschnMeldungVon0"
        Me.mniAbschnMeldungVon0.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungVon0.Tag = "0"
        Me.mniAbschnMeldungVon0.Text = "0"
        '
        'mniAbschnMeldungVon1
        '
        Me.mniAbschnMeldungVon1.Name = "mniAbschnMeldungVon1"
        Me.mniAbschnMeldungVon1.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungVon1.Tag = "1"
        Me.mniAbschnMeldungVon1.Text = "1"
        '
        'mniAbschnMeldungVon2
        '
        Me.mniAbschnMeldungVon2.Name = "mniAbschnMeldungVon2"
        Me.mniAbschnMeldungVon2.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungVon2.Tag = "2"
        Me.mniAbschnMeldungVon2.Text = "2"
        '
        'mniAbschnMeldungVon3
        '
        Me.mniAbschnMeldungVon3.Name = "mniAbschnMeldungVon3"
        Me.mniAbschnMeldungVon3.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungVon3.Tag = "3"
        Me.mniAbschnMeldungVon3.Text = "3"
        '
        'mniAbschnMeldungVon4
        '
        Me.mniAbschnMeldungVon4.Name = "mniAbschnMeldungVon4"
        Me.mniAbschnMeldungVon4.Size = New System.Drawing.Size(80, 22)
        Me.mniAbschnMeldungVon4.Tag = "4"
        Me.mniAbschnMeldungVon4.Text = "4"
        '
        'mniAbschnBearbeiten
        '
        Me.mniAbschnBearbeiten.Name = "mniAbschnBearbeiten"
        Me.mniAbschnBearbeiten.Size = New System.Drawing.Size(235, 22)
        Me.mniAbschnBearbeiten.Text = "Abschnitte Bearbeiten"
        '
        'mniAbschnAnsicht
        '
        Me.mniAbschnAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniAbschnAnsichtNormal, Me.mniAbschnAnsichtKompakt})
        Me.mniAbschnAnsicht.Name = "mniAbschnAnsicht"
        Me.mniAbschnAnsicht.Size = New System.Drawing.Size(235, 22)
        Me.mniAbschnAnsicht.Text = "Fahrzeugansicht"
        '
        'mniAbschnAnsichtNormal
        '
        Me.mniAbschnAnsichtNormal.Name = "mniAbschnAnsichtNormal"
        Me.mniAbschnAnsichtNormal.Size = New System.Drawing.Size(122, 22)
        Me.mniAbschnAnsichtNormal.Tag = "0"
        Me.mniAbschnAnsichtNormal.Text = "Normal"
        '
        'mniAbschnAnsichtKompakt
        '
        Me.mniAbschnAnsichtKompakt.Name = "mniAbschnAnsichtKompakt"
        Me.mniAbschnAnsichtKompakt.Size = New System.Drawing.Size(122, 22)
        Me.mniAbschnAnsichtKompakt.Tag = "1"
        Me.mniAbschnAnsichtKompakt.Text = "Kompakt"
        '
        'lblA0Name
        '
        Me.lblA0Name.AllowDrop = True
        Me.lblA0Name.AutoSize = True
        Me.lblA0Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA0Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA0Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA0Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA0Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA0Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA0Name.Name = "lblA0Name"
        Me.lblA0Name.Size = New System.Drawing.Size(265, 19)
        Me.lblA0Name.TabIndex = 0
        Me.lblA0Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLogo.Location = New System.Drawing.Point(3, 3)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(86, 79)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 2
        Me.picLogo.TabStop = False
        '
        'grpPatienten
        '
        Me.grpPatienten.Controls.Add(Me.tlpPatienten)
        Me.grpPatienten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPatienten.Location = New System.Drawing.Point(372, 3)
        Me.grpPatienten.Name = "grpPatienten"
        Me.grpPatienten.Size = New System.Drawing.Size(87, 79)
        Me.grpPatienten.TabIndex = 3
        Me.grpPatienten.TabStop = False
        Me.grpPatienten.Text = "Patienten"
        '
        'tlpPatienten
        '
        Me.tlpPatienten.ColumnCount = 1
        Me.tlpPatienten.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPatienten.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPatienten.Controls.Add(Me.lblAnzLeicht, 0, 0)
        Me.tlpPatienten.Controls.Add(Me.lblAnzEx, 0, 3)
        Me.tlpPatienten.Controls.Add(Me.lblAnzMittel, 0, 1)
        Me.tlpPatienten.Controls.Add(Me.lblAnzSchwer, 0, 2)
        Me.tlpPatienten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPatienten.Location = New System.Drawing.Point(3, 16)
        Me.tlpPatienten.Name = "tlpPatienten"
        Me.tlpPatienten.RowCount = 4
        Me.tlpPatienten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPatienten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPatienten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPatienten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPatienten.Size = New System.Drawing.Size(81, 60)
        Me.tlpPatienten.TabIndex = 1011
        '
        'lblAnzLeicht
        '
        Me.lblAnzLeicht.BackColor = System.Drawing.Color.Lime
        Me.lblAnzLeicht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnzLeicht.Location = New System.Drawing.Point(3, 0)
        Me.lblAnzLeicht.Name = "lblAnzLeicht"
        Me.lblAnzLeicht.Size = New System.Drawing.Size(75, 15)
        Me.lblAnzLeicht.TabIndex = 1007
        Me.lblAnzLeicht.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzEx
        '
        Me.lblAnzEx.BackColor = System.Drawing.Color.Black
        Me.lblAnzEx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnzEx.ForeColor = System.Drawing.Color.White
        Me.lblAnzEx.Location = New System.Drawing.Point(3, 45)
        Me.lblAnzEx.Name = "lblAnzEx"
        Me.lblAnzEx.Size = New System.Drawing.Size(75, 15)
        Me.lblAnzEx.TabIndex = 1010
        Me.lblAnzEx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzMittel
        '
        Me.lblAnzMittel.BackColor = System.Drawing.Color.Yellow
        Me.lblAnzMittel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnzMittel.Location = New System.Drawing.Point(3, 15)
        Me.lblAnzMittel.Name = "lblAnzMittel"
        Me.lblAnzMittel.Size = New System.Drawing.Size(75, 15)
        Me.lblAnzMittel.TabIndex = 1008
        Me.lblAnzMittel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzSchwer
        '
        Me.lblAnzSchwer.BackColor = System.Drawing.Color.Red
        Me.lblAnzSchwer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnzSchwer.Location = New System.Drawing.Point(3, 30)
        Me.lblAnzSchwer.Name = "lblAnzSchwer"
        Me.lblAnzSchwer.Size = New System.Drawing.Size(75, 15)
        Me.lblAnzSchwer.TabIndex = 1009
        Me.lblAnzSchwer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpZeileA15
        '
        Me.tlpZeileA15.ColumnCount = 5
        Me.tlpZeileA15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpZeileA15.Controls.Add(Me.tlpA3, 2, 0)
        Me.tlpZeileA15.Controls.Add(Me.tlpA4, 3, 0)
        Me.tlpZeileA15.Controls.Add(Me.tlpA5, 4, 0)
        Me.tlpZeileA15.Controls.Add(Me.tlpA2, 1, 0)
        Me.tlpZeileA15.Controls.Add(Me.tlpA1, 0, 0)
        Me.tlpZeileA15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpZeileA15.Location = New System.Drawing.Point(0, 0)
        Me.tlpZeileA15.Name = "tlpZeileA15"
        Me.tlpZeileA15.RowCount = 1
        Me.tlpZeileA15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeileA15.Size = New System.Drawing.Size(462, 123)
        Me.tlpZeileA15.TabIndex = 2
        '
        'tlpA3
        '
        Me.tlpA3.ColumnCount = 1
        Me.tlpA3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA3.Controls.Add(Me.lblA3Funk, 0, 3)
        Me.tlpA3.Controls.Add(Me.lblA3Leiter, 0, 2)
        Me.tlpA3.Controls.Add(Me.lblA3Info, 0, 1)
        Me.tlpA3.Controls.Add(Me.lblA3Name, 0, 0)
        Me.tlpA3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA3.Location = New System.Drawing.Point(187, 3)
        Me.tlpA3.Name = "tlpA3"
        Me.tlpA3.RowCount = 4
        Me.tlpA3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA3.Size = New System.Drawing.Size(86, 117)
        Me.tlpA3.TabIndex = 4
        '
        'lblA3Funk
        '
        Me.lblA3Funk.AutoEllipsis = True
        Me.lblA3Funk.AutoSize = True
        Me.lblA3Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA3Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA3Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA3Funk.Location = New System.Drawing.Point(3, 81)
        Me.lblA3Funk.Name = "lblA3Funk"
        Me.lblA3Funk.Size = New System.Drawing.Size(80, 36)
        Me.lblA3Funk.TabIndex = 3
        Me.lblA3Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA3Leiter
        '
        Me.lblA3Leiter.AutoEllipsis = True
        Me.lblA3Leiter.AutoSize = True
        Me.lblA3Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA3Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA3Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA3Leiter.Location = New System.Drawing.Point(3, 58)
        Me.lblA3Leiter.Name = "lblA3Leiter"
        Me.lblA3Leiter.Size = New System.Drawing.Size(80, 23)
        Me.lblA3Leiter.TabIndex = 2
        Me.lblA3Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA3Info
        '
        Me.lblA3Info.AutoEllipsis = True
        Me.lblA3Info.AutoSize = True
        Me.lblA3Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA3Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA3Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA3Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA3Info.Location = New System.Drawing.Point(3, 23)
        Me.lblA3Info.Name = "lblA3Info"
        Me.lblA3Info.Size = New System.Drawing.Size(80, 35)
        Me.lblA3Info.TabIndex = 1
        Me.lblA3Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA3Name
        '
        Me.lblA3Name.AllowDrop = True
        Me.lblA3Name.AutoSize = True
        Me.lblA3Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA3Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA3Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA3Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA3Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA3Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA3Name.Name = "lblA3Name"
        Me.lblA3Name.Size = New System.Drawing.Size(80, 23)
        Me.lblA3Name.TabIndex = 0
        Me.lblA3Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpA4
        '
        Me.tlpA4.ColumnCount = 1
        Me.tlpA4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA4.Controls.Add(Me.lblA4Funk, 0, 3)
        Me.tlpA4.Controls.Add(Me.lblA4Leiter, 0, 2)
        Me.tlpA4.Controls.Add(Me.lblA4Info, 0, 1)
        Me.tlpA4.Controls.Add(Me.lblA4Name, 0, 0)
        Me.tlpA4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA4.Location = New System.Drawing.Point(279, 3)
        Me.tlpA4.Name = "tlpA4"
        Me.tlpA4.RowCount = 4
        Me.tlpA4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA4.Size = New System.Drawing.Size(86, 117)
        Me.tlpA4.TabIndex = 3
        '
        'lblA4Funk
        '
        Me.lblA4Funk.AutoEllipsis = True
        Me.lblA4Funk.AutoSize = True
        Me.lblA4Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA4Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA4Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA4Funk.Location = New System.Drawing.Point(3, 81)
        Me.lblA4Funk.Name = "lblA4Funk"
        Me.lblA4Funk.Size = New System.Drawing.Size(80, 36)
        Me.lblA4Funk.TabIndex = 3
        Me.lblA4Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA4Leiter
        '
        Me.lblA4Leiter.AutoEllipsis = True
        Me.lblA4Leiter.AutoSize = True
        Me.lblA4Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA4Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA4Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA4Leiter.Location = New System.Drawing.Point(3, 58)
        Me.lblA4Leiter.Name = "lblA4Leiter"
        Me.lblA4Leiter.Size = New System.Drawing.Size(80, 23)
        Me.lblA4Leiter.TabIndex = 2
        Me.lblA4Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA4Info
        '
        Me.lblA4Info.AutoEllipsis = True
        Me.lblA4Info.AutoSize = True
        Me.lblA4Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA4Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA4Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA4Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA4Info.Location = New System.Drawing.Point(3, 23)
        Me.lblA4Info.Name = "lblA4Info"
        Me.lblA4Info.Size = New System.Drawing.Size(80, 35)
        Me.lblA4Info.TabIndex = 1
        Me.lblA4Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA4Name
        '
        Me.lblA4Name.AllowDrop = True
        Me.lblA4Name.AutoSize = True
        Me.lblA4Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA4Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA4Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA4Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA4Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA4Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA4Name.Name = "lblA4Name"
        Me.lblA4Name.Size = New System.Drawing.Size(80, 23)
        Me.lblA4Name.TabIndex = 0
        Me.lblA4Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpA5
        '
        Me.tlpA5.ColumnCount = 1
        Me.tlpA5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA5.Controls.Add(Me.lblA5Funk, 0, 3)
        Me.tlpA5.Controls.Add(Me.lblA5Leiter, 0, 2)
        Me.tlpA5.Controls.Add(Me.lblA5Info, 0, 1)
        Me.tlpA5.Controls.Add(Me.lblA5Name, 0, 0)
        Me.tlpA5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA5.Location = New System.Drawing.Point(371, 3)
        Me.tlpA5.Name = "tlpA5"
        Me.tlpA5.RowCount = 4
        Me.tlpA5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA5.Size = New System.Drawing.Size(88, 117)
        Me.tlpA5.TabIndex = 2
        '
        'lblA5Funk
        '
        Me.lblA5Funk.AutoEllipsis = True
        Me.lblA5Funk.AutoSize = True
        Me.lblA5Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA5Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA5Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA5Funk.Location = New System.Drawing.Point(3, 81)
        Me.lblA5Funk.Name = "lblA5Funk"
        Me.lblA5Funk.Size = New System.Drawing.Size(82, 36)
        Me.lblA5Funk.TabIndex = 3
        Me.lblA5Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA5Leiter
        '
        Me.lblA5Leiter.AutoEllipsis = True
        Me.lblA5Leiter.AutoSize = True
        Me.lblA5Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA5Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA5Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA5Leiter.Location = New System.Drawing.Point(3, 58)
        Me.lblA5Leiter.Name = "lblA5Leiter"
        Me.lblA5Leiter.Size = New System.Drawing.Size(82, 23)
        Me.lblA5Leiter.TabIndex = 2
        Me.lblA5Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA5Info
        '
        Me.lblA5Info.AutoEllipsis = True
        Me.lblA5Info.AutoSize = True
        Me.lblA5Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA5Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA5Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA5Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA5Info.Location = New System.Drawing.Point(3, 23)
        Me.lblA5Info.Name = "lblA5Info"
        Me.lblA5Info.Size = New System.Drawing.Size(82, 35)
        Me.lblA5Info.TabIndex = 1
        Me.lblA5Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA5Name
        '
        Me.lblA5Name.AllowDrop = True
        Me.lblA5Name.AutoSize = True
        Me.lblA5Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA5Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA5Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA5Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA5Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA5Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA5Name.Name = "lblA5Name"
        Me.lblA5Name.Size = New System.Drawing.Size(82, 23)
        Me.lblA5Name.TabIndex = 0
        Me.lblA5Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpA2
        '
        Me.tlpA2.ColumnCount = 1
        Me.tlpA2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA2.Controls.Add(Me.lblA2Funk, 0, 3)
        Me.tlpA2.Controls.Add(Me.lblA2Leiter, 0, 2)
        Me.tlpA2.Controls.Add(Me.lblA2Info, 0, 1)
        Me.tlpA2.Controls.Add(Me.lblA2Name, 0, 0)
        Me.tlpA2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA2.Location = New System.Drawing.Point(95, 3)
        Me.tlpA2.Name = "tlpA2"
        Me.tlpA2.RowCount = 4
        Me.tlpA2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA2.Size = New System.Drawing.Size(86, 117)
        Me.tlpA2.TabIndex = 1
        '
        'lblA2Funk
        '
        Me.lblA2Funk.AutoEllipsis = True
        Me.lblA2Funk.AutoSize = True
        Me.lblA2Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA2Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA2Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Funk.Location = New System.Drawing.Point(3, 81)
        Me.lblA2Funk.Name = "lblA2Funk"
        Me.lblA2Funk.Size = New System.Drawing.Size(80, 36)
        Me.lblA2Funk.TabIndex = 3
        Me.lblA2Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA2Leiter
        '
        Me.lblA2Leiter.AutoEllipsis = True
        Me.lblA2Leiter.AutoSize = True
        Me.lblA2Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA2Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA2Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Leiter.Location = New System.Drawing.Point(3, 58)
        Me.lblA2Leiter.Name = "lblA2Leiter"
        Me.lblA2Leiter.Size = New System.Drawing.Size(80, 23)
        Me.lblA2Leiter.TabIndex = 2
        Me.lblA2Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA2Info
        '
        Me.lblA2Info.AutoEllipsis = True
        Me.lblA2Info.AutoSize = True
        Me.lblA2Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA2Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA2Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA2Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Info.Location = New System.Drawing.Point(3, 23)
        Me.lblA2Info.Name = "lblA2Info"
        Me.lblA2Info.Size = New System.Drawing.Size(80, 35)
        Me.lblA2Info.TabIndex = 1
        Me.lblA2Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA2Name
        '
        Me.lblA2Name.AllowDrop = True
        Me.lblA2Name.AutoSize = True
        Me.lblA2Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA2Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA2Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA2Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA2Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA2Name.Name = "lblA2Name"
        Me.lblA2Name.Size = New System.Drawing.Size(80, 23)
        Me.lblA2Name.TabIndex = 0
        Me.lblA2Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpA1
        '
        Me.tlpA1.ColumnCount = 1
        Me.tlpA1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpA1.Controls.Add(Me.lblA1Funk, 0, 3)
        Me.tlpA1.Controls.Add(Me.lblA1Leiter, 0, 2)
        Me.tlpA1.Controls.Add(Me.lblA1Info, 0, 1)
        Me.tlpA1.Controls.Add(Me.lblA1Name, 0, 0)
        Me.tlpA1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpA1.Location = New System.Drawing.Point(3, 3)
        Me.tlpA1.Name = "tlpA1"
        Me.tlpA1.RowCount = 4
        Me.tlpA1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpA1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpA1.Size = New System.Drawing.Size(86, 117)
        Me.tlpA1.TabIndex = 0
        '
        'lblA1Funk
        '
        Me.lblA1Funk.AutoEllipsis = True
        Me.lblA1Funk.AutoSize = True
        Me.lblA1Funk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA1Funk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA1Funk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA1Funk.Location = New System.Drawing.Point(3, 81)
        Me.lblA1Funk.Name = "lblA1Funk"
        Me.lblA1Funk.Size = New System.Drawing.Size(80, 36)
        Me.lblA1Funk.TabIndex = 3
        Me.lblA1Funk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA1Leiter
        '
        Me.lblA1Leiter.AutoEllipsis = True
        Me.lblA1Leiter.AutoSize = True
        Me.lblA1Leiter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA1Leiter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA1Leiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA1Leiter.Location = New System.Drawing.Point(3, 58)
        Me.lblA1Leiter.Name = "lblA1Leiter"
        Me.lblA1Leiter.Size = New System.Drawing.Size(80, 23)
        Me.lblA1Leiter.TabIndex = 2
        Me.lblA1Leiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA1Info
        '
        Me.lblA1Info.AutoEllipsis = True
        Me.lblA1Info.AutoSize = True
        Me.lblA1Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA1Info.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA1Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA1Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA1Info.Location = New System.Drawing.Point(3, 23)
        Me.lblA1Info.Name = "lblA1Info"
        Me.lblA1Info.Size = New System.Drawing.Size(80, 35)
        Me.lblA1Info.TabIndex = 1
        Me.lblA1Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA1Name
        '
        Me.lblA1Name.AllowDrop = True
        Me.lblA1Name.AutoSize = True
        Me.lblA1Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA1Name.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblA1Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblA1Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA1Name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblA1Name.Location = New System.Drawing.Point(3, 0)
        Me.lblA1Name.Name = "lblA1Name"
        Me.lblA1Name.Size = New System.Drawing.Size(80, 23)
        Me.lblA1Name.TabIndex = 0
        Me.lblA1Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvwMeldungen
        '
        Me.lvwMeldungen.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvwMeldungen.AllowColumnReorder = True
        Me.lvwMeldungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMeldungen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColZeit, Me.ColTyp, Me.ColAbschnitt, Me.ColSrc, Me.ColDest, Me.ColText})
        Me.lvwMeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwMeldungen.FullRowSelect = True
        Me.lvwMeldungen.GridLines = True
        Me.lvwMeldungen.Location = New System.Drawing.Point(0, 0)
        Me.lvwMeldungen.MultiSelect = False
        Me.lvwMeldungen.Name = "lvwMeldungen"
        Me.lvwMeldungen.ShowItemToolTips = True
        Me.lvwMeldungen.Size = New System.Drawing.Size(466, 230)
        Me.lvwMeldungen.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvwMeldungen.TabIndex = 102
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
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.Label2)
        Me.grpFilter.Controls.Add(Me.txtFilter)
        Me.grpFilter.Controls.Add(Me.Label1)
        Me.grpFilter.Controls.Add(Me.btnFilterMeldLeitStVON)
        Me.grpFilter.Controls.Add(Me.btnFilterMeldLage)
        Me.grpFilter.Controls.Add(Me.btnFilterMeldLeitStAN)
        Me.grpFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFilter.Location = New System.Drawing.Point(2, 225)
        Me.grpFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Padding = New System.Windows.Forms.Padding(0)
        Me.grpFilter.Size = New System.Drawing.Size(426, 32)
        Me.grpFilter.TabIndex = 106
        Me.grpFilter.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(246, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Text:"
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilter.Location = New System.Drawing.Point(281, 10)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(136, 18)
        Me.txtFilter.TabIndex = 107
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 106
        Me.Label1.Text = "Filter:"
        '
        'btnFilterMeldLeitStVON
        '
        Me.btnFilterMeldLeitStVON.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilterMeldLeitStVON.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilterMeldLeitStVON.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterMeldLeitStVON.Location = New System.Drawing.Point(172, 9)
        Me.btnFilterMeldLeitStVON.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFilterMeldLeitStVON.Name = "btnFilterMeldLeitStVON"
        Me.btnFilterMeldLeitStVON.Size = New System.Drawing.Size(60, 21)
        Me.btnFilterMeldLeitStVON.TabIndex = 105
        Me.btnFilterMeldLeitStVON.Text = "Von LeitSt"
        Me.btnFilterMeldLeitStVON.UseVisualStyleBackColor = True
        '
        'btnFilterMeldLage
        '
        Me.btnFilterMeldLage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilterMeldLage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilterMeldLage.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterMeldLage.Location = New System.Drawing.Point(51, 9)
        Me.btnFilterMeldLage.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFilterMeldLage.Name = "btnFilterMeldLage"
        Me.btnFilterMeldLage.Size = New System.Drawing.Size(42, 21)
        Me.btnFilterMeldLage.TabIndex = 103
        Me.btnFilterMeldLage.Text = "Lage"
        Me.btnFilterMeldLage.UseVisualStyleBackColor = True
        '
        'btnFilterMeldLeitStAN
        '
        Me.btnFilterMeldLeitStAN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilterMeldLeitStAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilterMeldLeitStAN.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterMeldLeitStAN.Location = New System.Drawing.Point(102, 9)
        Me.btnFilterMeldLeitStAN.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFilterMeldLeitStAN.Name = "btnFilterMeldLeitStAN"
        Me.btnFilterMeldLeitStAN.Size = New System.Drawing.Size(60, 21)
        Me.btnFilterMeldLeitStAN.TabIndex = 104
        Me.btnFilterMeldLeitStAN.Text = "An LeitSt"
        Me.btnFilterMeldLeitStAN.UseVisualStyleBackColor = True
        '
        'btnLayoutH
        '
        Me.btnLayoutH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLayoutH.FlatAppearance.BorderSize = 0
        Me.btnLayoutH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLayoutH.Image = CType(resources.GetObject("btnLayoutH.Image"), System.Drawing.Image)
        Me.btnLayoutH.Location = New System.Drawing.Point(431, 231)
        Me.btnLayoutH.Name = "btnLayoutH"
        Me.btnLayoutH.Size = New System.Drawing.Size(33, 26)
        Me.btnLayoutH.TabIndex = 0
        Me.btnLayoutH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnLayoutH, "Layout ändern: Meldungen über ganze Fensterbreite")
        Me.btnLayoutH.UseVisualStyleBackColor = True
        '
        'tlpFzgAbschn
        '
        Me.tlpFzgAbschn.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.tlpFzgAbschn.ColumnCount = 6
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpFzgAbschn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA5, 5, 0)
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA4, 4, 0)
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA3, 3, 0)
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA2, 2, 0)
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA1, 1, 0)
        Me.tlpFzgAbschn.Controls.Add(Me.pnlFzgA0, 0, 0)
        Me.tlpFzgAbschn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFzgAbschn.Location = New System.Drawing.Point(0, 0)
        Me.tlpFzgAbschn.Name = "tlpFzgAbschn"
        Me.tlpFzgAbschn.RowCount = 1
        Me.tlpFzgAbschn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFzgAbschn.Size = New System.Drawing.Size(499, 482)
        Me.tlpFzgAbschn.TabIndex = 0
        '
        'pnlFzgA5
        '
        Me.pnlFzgA5.Controls.Add(Me.lblStaerkeA5)
        Me.pnlFzgA5.Controls.Add(Me.lblFzgA5)
        Me.pnlFzgA5.Controls.Add(Me.flpFzgA5)
        Me.pnlFzgA5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA5.Location = New System.Drawing.Point(417, 2)
        Me.pnlFzgA5.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA5.Name = "pnlFzgA5"
        Me.pnlFzgA5.Size = New System.Drawing.Size(80, 478)
        Me.pnlFzgA5.TabIndex = 8
        '
        'lblStaerkeA5
        '
        Me.lblStaerkeA5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA5.AutoEllipsis = True
        Me.lblStaerkeA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA5.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA5.Name = "lblStaerkeA5"
        Me.lblStaerkeA5.Size = New System.Drawing.Size(77, 16)
        Me.lblStaerkeA5.TabIndex = 5
        Me.lblStaerkeA5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA5
        '
        Me.lblFzgA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblFzgA5.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA5.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA5.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA5.Name = "lblFzgA5"
        Me.lblFzgA5.Size = New System.Drawing.Size(80, 22)
        Me.lblFzgA5.TabIndex = 1
        Me.lblFzgA5.Tag = "5"
        Me.lblFzgA5.Text = "Bereitstellung"
        Me.lblFzgA5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA5
        '
        Me.flpFzgA5.AllowDrop = True
        Me.flpFzgA5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA5.AutoScroll = True
        Me.flpFzgA5.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA5.Name = "flpFzgA5"
        Me.flpFzgA5.Size = New System.Drawing.Size(82, 458)
        Me.flpFzgA5.TabIndex = 0
        '
        'pnlFzgA4
        '
        Me.pnlFzgA4.Controls.Add(Me.lblStaerkeA4)
        Me.pnlFzgA4.Controls.Add(Me.lblFzgA4)
        Me.pnlFzgA4.Controls.Add(Me.flpFzgA4)
        Me.pnlFzgA4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA4.Location = New System.Drawing.Point(338, 2)
        Me.pnlFzgA4.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA4.Name = "pnlFzgA4"
        Me.pnlFzgA4.Size = New System.Drawing.Size(77, 478)
        Me.pnlFzgA4.TabIndex = 7
        '
        'lblStaerkeA4
        '
        Me.lblStaerkeA4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA4.AutoEllipsis = True
        Me.lblStaerkeA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA4.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA4.Name = "lblStaerkeA4"
        Me.lblStaerkeA4.Size = New System.Drawing.Size(79, 16)
        Me.lblStaerkeA4.TabIndex = 5
        Me.lblStaerkeA4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA4
        '
        Me.lblFzgA4.BackColor = System.Drawing.Color.White
        Me.lblFzgA4.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA4.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA4.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA4.Name = "lblFzgA4"
        Me.lblFzgA4.Size = New System.Drawing.Size(77, 22)
        Me.lblFzgA4.TabIndex = 1
        Me.lblFzgA4.Tag = "4"
        Me.lblFzgA4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA4
        '
        Me.flpFzgA4.AllowDrop = True
        Me.flpFzgA4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA4.AutoScroll = True
        Me.flpFzgA4.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFzgA4.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA4.Name = "flpFzgA4"
        Me.flpFzgA4.Size = New System.Drawing.Size(79, 458)
        Me.flpFzgA4.TabIndex = 0
        '
        'pnlFzgA3
        '
        Me.pnlFzgA3.Controls.Add(Me.lblStaerkeA3)
        Me.pnlFzgA3.Controls.Add(Me.lblFzgA3)
        Me.pnlFzgA3.Controls.Add(Me.flpFzgA3)
        Me.pnlFzgA3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA3.Location = New System.Drawing.Point(259, 2)
        Me.pnlFzgA3.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA3.Name = "pnlFzgA3"
        Me.pnlFzgA3.Size = New System.Drawing.Size(77, 478)
        Me.pnlFzgA3.TabIndex = 6
        '
        'lblStaerkeA3
        '
        Me.lblStaerkeA3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA3.AutoEllipsis = True
        Me.lblStaerkeA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA3.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA3.Name = "lblStaerkeA3"
        Me.lblStaerkeA3.Size = New System.Drawing.Size(79, 16)
        Me.lblStaerkeA3.TabIndex = 5
        Me.lblStaerkeA3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA3
        '
        Me.lblFzgA3.BackColor = System.Drawing.Color.White
        Me.lblFzgA3.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA3.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA3.Name = "lblFzgA3"
        Me.lblFzgA3.Size = New System.Drawing.Size(77, 22)
        Me.lblFzgA3.TabIndex = 1
        Me.lblFzgA3.Tag = "3"
        Me.lblFzgA3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA3
        '
        Me.flpFzgA3.AllowDrop = True
        Me.flpFzgA3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA3.AutoScroll = True
        Me.flpFzgA3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFzgA3.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA3.Name = "flpFzgA3"
        Me.flpFzgA3.Size = New System.Drawing.Size(79, 458)
        Me.flpFzgA3.TabIndex = 0
        '
        'pnlFzgA2
        '
        Me.pnlFzgA2.Controls.Add(Me.lblStaerkeA2)
        Me.pnlFzgA2.Controls.Add(Me.lblFzgA2)
        Me.pnlFzgA2.Controls.Add(Me.flpFzgA2)
        Me.pnlFzgA2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA2.Location = New System.Drawing.Point(180, 2)
        Me.pnlFzgA2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA2.Name = "pnlFzgA2"
        Me.pnlFzgA2.Size = New System.Drawing.Size(77, 478)
        Me.pnlFzgA2.TabIndex = 5
        '
        'lblStaerkeA2
        '
        Me.lblStaerkeA2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA2.AutoEllipsis = True
        Me.lblStaerkeA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA2.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA2.Name = "lblStaerkeA2"
        Me.lblStaerkeA2.Size = New System.Drawing.Size(79, 16)
        Me.lblStaerkeA2.TabIndex = 5
        Me.lblStaerkeA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA2
        '
        Me.lblFzgA2.BackColor = System.Drawing.Color.White
        Me.lblFzgA2.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA2.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA2.Name = "lblFzgA2"
        Me.lblFzgA2.Size = New System.Drawing.Size(77, 22)
        Me.lblFzgA2.TabIndex = 1
        Me.lblFzgA2.Tag = "2"
        Me.lblFzgA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA2
        '
        Me.flpFzgA2.AllowDrop = True
        Me.flpFzgA2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA2.AutoScroll = True
        Me.flpFzgA2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFzgA2.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA2.Name = "flpFzgA2"
        Me.flpFzgA2.Size = New System.Drawing.Size(79, 458)
        Me.flpFzgA2.TabIndex = 0
        '
        'pnlFzgA1
        '
        Me.pnlFzgA1.Controls.Add(Me.lblStaerkeA1)
        Me.pnlFzgA1.Controls.Add(Me.lblFzgA1)
        Me.pnlFzgA1.Controls.Add(Me.flpFzgA1)
        Me.pnlFzgA1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA1.Location = New System.Drawing.Point(101, 2)
        Me.pnlFzgA1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA1.Name = "pnlFzgA1"
        Me.pnlFzgA1.Size = New System.Drawing.Size(77, 478)
        Me.pnlFzgA1.TabIndex = 4
        '
        'lblStaerkeA1
        '
        Me.lblStaerkeA1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA1.AutoEllipsis = True
        Me.lblStaerkeA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA1.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA1.Name = "lblStaerkeA1"
        Me.lblStaerkeA1.Size = New System.Drawing.Size(79, 16)
        Me.lblStaerkeA1.TabIndex = 4
        Me.lblStaerkeA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA1
        '
        Me.lblFzgA1.BackColor = System.Drawing.Color.White
        Me.lblFzgA1.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA1.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA1.Name = "lblFzgA1"
        Me.lblFzgA1.Size = New System.Drawing.Size(77, 22)
        Me.lblFzgA1.TabIndex = 1
        Me.lblFzgA1.Tag = "1"
        Me.lblFzgA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA1
        '
        Me.flpFzgA1.AllowDrop = True
        Me.flpFzgA1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA1.AutoScroll = True
        Me.flpFzgA1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFzgA1.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA1.Name = "flpFzgA1"
        Me.flpFzgA1.Size = New System.Drawing.Size(79, 443)
        Me.flpFzgA1.TabIndex = 0
        '
        'pnlFzgA0
        '
        Me.pnlFzgA0.Controls.Add(Me.lblStaerkeA0)
        Me.pnlFzgA0.Controls.Add(Me.lblFzgA0)
        Me.pnlFzgA0.Controls.Add(Me.flpFzgA0)
        Me.pnlFzgA0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFzgA0.Location = New System.Drawing.Point(2, 2)
        Me.pnlFzgA0.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFzgA0.Name = "pnlFzgA0"
        Me.pnlFzgA0.Size = New System.Drawing.Size(97, 478)
        Me.pnlFzgA0.TabIndex = 0
        '
        'lblStaerkeA0
        '
        Me.lblStaerkeA0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaerkeA0.AutoEllipsis = True
        Me.lblStaerkeA0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerkeA0.Location = New System.Drawing.Point(-1, 22)
        Me.lblStaerkeA0.Name = "lblStaerkeA0"
        Me.lblStaerkeA0.Size = New System.Drawing.Size(99, 16)
        Me.lblStaerkeA0.TabIndex = 3
        Me.lblStaerkeA0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFzgA0
        '
        Me.lblFzgA0.BackColor = System.Drawing.Color.White
        Me.lblFzgA0.ContextMenuStrip = Me.mnuAbschnittAktion
        Me.lblFzgA0.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFzgA0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFzgA0.Location = New System.Drawing.Point(0, 0)
        Me.lblFzgA0.Name = "lblFzgA0"
        Me.lblFzgA0.Size = New System.Drawing.Size(97, 22)
        Me.lblFzgA0.TabIndex = 1
        Me.lblFzgA0.Tag = "0"
        Me.lblFzgA0.Text = "Gesamt"
        Me.lblFzgA0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpFzgA0
        '
        Me.flpFzgA0.AllowDrop = True
        Me.flpFzgA0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFzgA0.AutoScroll = True
        Me.flpFzgA0.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFzgA0.Location = New System.Drawing.Point(-1, 37)
        Me.flpFzgA0.Name = "flpFzgA0"
        Me.flpFzgA0.Size = New System.Drawing.Size(99, 443)
        Me.flpFzgA0.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'btnLayoutV
        '
        Me.btnLayoutV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLayoutV.FlatAppearance.BorderSize = 0
        Me.btnLayoutV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLayoutV.Image = CType(resources.GetObject("btnLayoutV.Image"), System.Drawing.Image)
        Me.btnLayoutV.Location = New System.Drawing.Point(935, 108)
        Me.btnLayoutV.Name = "btnLayoutV"
        Me.btnLayoutV.Size = New System.Drawing.Size(33, 26)
        Me.btnLayoutV.TabIndex = 1
        Me.btnLayoutV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnLayoutV, "Layout ändern: Einheiten über gesamte Höhe")
        Me.btnLayoutV.UseVisualStyleBackColor = True
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 2000
        '
        'mnuFzgStatus
        '
        Me.mnuFzgStatus.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFzgStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniStatusSetzenLabel, Me.mniFzgStatus1, Me.mniFzgStatus2, Me.mniFzgStatus3, Me.mniFzgStatus4, Me.mniFzgStatus6, Me.mniFzgStatus7, Me.mniFzgStatus8, Me.ToolStripSeparator1, Me.mniStatusSetzenLabel2, Me.mniFzgStatus1om, Me.mniFzgStatus2om, Me.mniFzgStatus3om, Me.mniFzgStatus4om, Me.mniFzgStatus6om, Me.mniFzgStatus7om, Me.mniFzgStatus8om})
        Me.mnuFzgStatus.Name = "mnuEinsatzliste"
        Me.mnuFzgStatus.Size = New System.Drawing.Size(162, 394)
        '
        'mniStatusSetzenLabel
        '
        Me.mniStatusSetzenLabel.BackColor = System.Drawing.Color.White
        Me.mniStatusSetzenLabel.Enabled = False
        Me.mniStatusSetzenLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mniStatusSetzenLabel.Name = "mniStatusSetzenLabel"
        Me.mniStatusSetzenLabel.Size = New System.Drawing.Size(161, 24)
        Me.mniStatusSetzenLabel.Text = "Mit Meldung:"
        '
        'mniFzgStatus1
        '
        Me.mniFzgStatus1.Name = "mniFzgStatus1"
        Me.mniFzgStatus1.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus1.Tag = "1"
        Me.mniFzgStatus1.Text = "Status 1"
        '
        'mniFzgStatus2
        '
        Me.mniFzgStatus2.Name = "mniFzgStatus2"
        Me.mniFzgStatus2.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus2.Tag = "2"
        Me.mniFzgStatus2.Text = "Status 2"
        '
        'mniFzgStatus3
        '
        Me.mniFzgStatus3.Name = "mniFzgStatus3"
        Me.mniFzgStatus3.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus3.Tag = "3"
        Me.mniFzgStatus3.Text = "Status 3"
        '
        'mniFzgStatus4
        '
        Me.mniFzgStatus4.Name = "mniFzgStatus4"
        Me.mniFzgStatus4.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus4.Tag = "4"
        Me.mniFzgStatus4.Text = "Status 4"
        '
        'mniFzgStatus6
        '
        Me.mniFzgStatus6.Name = "mniFzgStatus6"
        Me.mniFzgStatus6.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus6.Tag = "6"
        Me.mniFzgStatus6.Text = "Status 6"
        '
        'mniFzgStatus7
        '
        Me.mniFzgStatus7.Name = "mniFzgStatus7"
        Me.mniFzgStatus7.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus7.Tag = "7"
        Me.mniFzgStatus7.Text = "Status 7"
        '
        'mniFzgStatus8
        '
        Me.mniFzgStatus8.Name = "mniFzgStatus8"
        Me.mniFzgStatus8.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus8.Tag = "8"
        Me.mniFzgStatus8.Text = "Status 8"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        'mniStatusSetzenLabel2
        '
        Me.mniStatusSetzenLabel2.BackColor = System.Drawing.Color.Black
        Me.mniStatusSetzenLabel2.Enabled = False
        Me.mniStatusSetzenLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.mniStatusSetzenLabel2.ForeColor = System.Drawing.Color.White
        Me.mniStatusSetzenLabel2.Name = "mniStatusSetzenLabel2"
        Me.mniStatusSetzenLabel2.Size = New System.Drawing.Size(161, 24)
        Me.mniStatusSetzenLabel2.Text = "Ohne Meldung:"
        '
        'mniFzgStatus1om
        '
        Me.mniFzgStatus1om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus1om.Name = "mniFzgStatus1om"
        Me.mniFzgStatus1om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus1om.Tag = "1"
        Me.mniFzgStatus1om.Text = "Status 1"
        '
        'mniFzgStatus2om
        '
        Me.mniFzgStatus2om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus2om.Name = "mniFzgStatus2om"
        Me.mniFzgStatus2om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus2om.Tag = "2"
        Me.mniFzgStatus2om.Text = "Status 2"
        '
        'mniFzgStatus3om
        '
        Me.mniFzgStatus3om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus3om.Name = "mniFzgStatus3om"
        Me.mniFzgStatus3om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus3om.Tag = "3"
        Me.mniFzgStatus3om.Text = "Status 3"
        '
        'mniFzgStatus4om
        '
        Me.mniFzgStatus4om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus4om.Name = "mniFzgStatus4om"
        Me.mniFzgStatus4om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus4om.Tag = "4"
        Me.mniFzgStatus4om.Text = "Status 4"
        '
        'mniFzgStatus6om
        '
        Me.mniFzgStatus6om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus6om.Name = "mniFzgStatus6om"
        Me.mniFzgStatus6om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus6om.Tag = "6"
        Me.mniFzgStatus6om.Text = "Status 6"
        '
        'mniFzgStatus7om
        '
        Me.mniFzgStatus7om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus7om.Name = "mniFzgStatus7om"
        Me.mniFzgStatus7om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus7om.Tag = "7"
        Me.mniFzgStatus7om.Text = "Status 7"
        '
        'mniFzgStatus8om
        '
        Me.mniFzgStatus8om.ForeColor = System.Drawing.Color.White
        Me.mniFzgStatus8om.Name = "mniFzgStatus8om"
        Me.mniFzgStatus8om.Size = New System.Drawing.Size(161, 24)
        Me.mniFzgStatus8om.Tag = "8"
        Me.mniFzgStatus8om.Text = "Status 8"
        '
        'mnuFzgAktion
        '
        Me.mnuFzgAktion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungAn, Me.mniFzgMeldungVon, Me.mniFzgAuftrag, Me.mniFzgAbschnitt, Me.mniFzgBearbeiten})
        Me.mnuFzgAktion.Name = "mnuFzgAktion"
        Me.mnuFzgAktion.Size = New System.Drawing.Size(190, 114)
        '
        'mniFzgMeldungAn
        '
        Me.mniFzgMeldungAn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungAn0, Me.mniFzgMeldungAn1, Me.mniFzgMeldungAn2, Me.mniFzgMeldungAn3, Me.mniFzgMeldungAn4})
        Me.mniFzgMeldungAn.ImageTransparentColor = System.Drawing.Color.White
        Me.mniFzgMeldungAn.Name = "mniFzgMeldungAn"
        Me.mniFzgMeldungAn.Size = New System.Drawing.Size(189, 22)
        Me.mniFzgMeldungAn.Text = "Meldung AN Einheit"
        '
        'mniFzgMeldungAn0
        '
        Me.mniFzgMeldungAn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn0.Name = "mniFzgMeldungAn0"
        Me.mniFzgMeldungAn0.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungAn0.Tag = "0"
        Me.mniFzgMeldungAn0.Text = "0"
        '
        'mniFzgMeldungAn1
        '
        Me.mniFzgMeldungAn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn1.Name = "mniFzgMeldungAn1"
        Me.mniFzgMeldungAn1.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungAn1.Tag = "1"
        Me.mniFzgMeldungAn1.Text = "1"
        '
        'mniFzgMeldungAn2
        '
        Me.mniFzgMeldungAn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn2.Name = "mniFzgMeldungAn2"
        Me.mniFzgMeldungAn2.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungAn2.Tag = "2"
        Me.mniFzgMeldungAn2.Text = "2"
        '
        'mniFzgMeldungAn3
        '
        Me.mniFzgMeldungAn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn3.Name = "mniFzgMeldungAn3"
        Me.mniFzgMeldungAn3.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungAn3.Tag = "3"
        Me.mniFzgMeldungAn3.Text = "3"
        '
        'mniFzgMeldungAn4
        '
        Me.mniFzgMeldungAn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mniFzgMeldungAn4.Name = "mniFzgMeldungAn4"
        Me.mniFzgMeldungAn4.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungAn4.Tag = "4"
        Me.mniFzgMeldungAn4.Text = "4"
        '
        'mniFzgMeldungVon
        '
        Me.mniFzgMeldungVon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgMeldungVon0, Me.mniFzgMeldungVon1, Me.mniFzgMeldungVon2, Me.mniFzgMeldungVon3, Me.mniFzgMeldungVon4})
        Me.mniFzgMeldungVon.Name = "mniFzgMeldungVon"
        Me.mniFzgMeldungVon.Size = New System.Drawing.Size(189, 22)
        Me.mniFzgMeldungVon.Text = "Meldung VON Einheit"
        '
        'mniFzgMeldungVon0
        '
        Me.mniFzgMeldungVon0.ImageTransparentColor = System.Drawing.Color.Red
        Me.mniFzgMeldungVon0.Name = "mniFzgMeldungVon0"
        Me.mniFzgMeldungVon0.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungVon0.Tag = "0"
        Me.mniFzgMeldungVon0.Text = "0"
        '
        'mniFzgMeldungVon1
        '
        Me.mniFzgMeldungVon1.Name = "mniFzgMeldungVon1"
        Me.mniFzgMeldungVon1.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungVon1.Tag = "1"
        Me.mniFzgMeldungVon1.Text = "1"
        '
        'mniFzgMeldungVon2
        '
        Me.mniFzgMeldungVon2.Name = "mniFzgMeldungVon2"
        Me.mniFzgMeldungVon2.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungVon2.Tag = "2"
        Me.mniFzgMeldungVon2.Text = "2"
        '
        'mniFzgMeldungVon3
        '
        Me.mniFzgMeldungVon3.Name = "mniFzgMeldungVon3"
        Me.mniFzgMeldungVon3.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungVon3.Tag = "3"
        Me.mniFzgMeldungVon3.Text = "3"
        '
        'mniFzgMeldungVon4
        '
        Me.mniFzgMeldungVon4.Name = "mniFzgMeldungVon4"
        Me.mniFzgMeldungVon4.Size = New System.Drawing.Size(80, 22)
        Me.mniFzgMeldungVon4.Tag = "4"
        Me.mniFzgMeldungVon4.Text = "4"
        '
        'mniFzgAuftrag
        '
        Me.mniFzgAuftrag.Name = "mniFzgAuftrag"
        Me.mniFzgAuftrag.Size = New System.Drawing.Size(189, 22)
        Me.mniFzgAuftrag.Text = "Auftrag an Einheit"
        '
        'mniFzgAbschnitt
        '
        Me.mniFzgAbschnitt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFzgAbschnitt0, Me.mniFzgAbschnitt1, Me.mniFzgAbschnitt2, Me.mniFzgAbschnitt3, Me.mniFzgAbschnitt4, Me.mniFzgAbschnitt5, Me.mniFzgAbschnitt6})
        Me.mniFzgAbschnitt.Name = "mniFzgAbschnitt"
        Me.mniFzgAbschnitt.Size = New System.Drawing.Size(189, 22)
        Me.mniFzgAbschnitt.Text = "Abschnitt Zuweisen"
        '
        'mniFzgAbschnitt0
        '
        Me.mniFzgAbschnitt0.Name = "mniFzgAbschnitt0"
        Me.mniFzgAbschnitt0.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt0.Tag = "0"
        Me.mniFzgAbschnitt0.Text = "0: Gesamt"
        '
        'mniFzgAbschnitt1
        '
        Me.mniFzgAbschnitt1.Name = "mniFzgAbschnitt1"
        Me.mniFzgAbschnitt1.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt1.Tag = "1"
        Me.mniFzgAbschnitt1.Text = "1"
        '
        'mniFzgAbschnitt2
        '
        Me.mniFzgAbschnitt2.Name = "mniFzgAbschnitt2"
        Me.mniFzgAbschnitt2.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt2.Tag = "2"
        Me.mniFzgAbschnitt2.Text = "2"
        '
        'mniFzgAbschnitt3
        '
        Me.mniFzgAbschnitt3.Name = "mniFzgAbschnitt3"
        Me.mniFzgAbschnitt3.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt3.Tag = "3"
        Me.mniFzgAbschnitt3.Text = "3"
        '
        'mniFzgAbschnitt4
        '
        Me.mniFzgAbschnitt4.Name = "mniFzgAbschnitt4"
        Me.mniFzgAbschnitt4.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt4.Tag = "4"
        Me.mniFzgAbschnitt4.Text = "4"
        '
        'mniFzgAbschnitt5
        '
        Me.mniFzgAbschnitt5.Name = "mniFzgAbschnitt5"
        Me.mniFzgAbschnitt5.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt5.Tag = "5"
        Me.mniFzgAbschnitt5.Text = "5"
        '
        'mniFzgAbschnitt6
        '
        Me.mniFzgAbschnitt6.Name = "mniFzgAbschnitt6"
        Me.mniFzgAbschnitt6.Size = New System.Drawing.Size(126, 22)
        Me.mniFzgAbschnitt6.Tag = "6"
        Me.mniFzgAbschnitt6.Text = "6"
        '
        'mniFzgBearbeiten
        '
        Me.mniFzgBearbeiten.Name = "mniFzgBearbeiten"
        Me.mniFzgBearbeiten.Size = New System.Drawing.Size(189, 22)
        Me.mniFzgBearbeiten.Text = "Einheit Bearbeiten"
        '
        'splLageHoriz
        '
        Me.splLageHoriz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLageHoriz.Location = New System.Drawing.Point(0, 0)
        Me.splLageHoriz.Margin = New System.Windows.Forms.Padding(0)
        Me.splLageHoriz.Name = "splLageHoriz"
        Me.splLageHoriz.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splLageHoriz.Panel1
        '
        Me.splLageHoriz.Panel1.Controls.Add(Me.splLage1)
        Me.splLageHoriz.Panel1MinSize = 250
        '
        'splLageHoriz.Panel2
        '
        Me.splLageHoriz.Panel2.Controls.Add(Me.btnLayoutV)
        Me.splLageHoriz.Panel2Collapsed = True
        Me.splLageHoriz.Panel2MinSize = 0
        Me.splLageHoriz.Size = New System.Drawing.Size(969, 482)
        Me.splLageHoriz.SplitterDistance = 343
        Me.splLageHoriz.TabIndex = 3
        '
        'FrmEDokuLage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 482)
        Me.Controls.Add(Me.splLageHoriz)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(600, 520)
        Me.Name = "FrmEDokuLage"
        Me.Text = "Lageübersicht / Schadenskonto"
        Me.splLage1.Panel1.ResumeLayout(False)
        Me.splLage1.Panel2.ResumeLayout(False)
        CType(Me.splLage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splLage1.ResumeLayout(False)
        Me.splLinks1.Panel1.ResumeLayout(False)
        Me.splLinks1.Panel2.ResumeLayout(False)
        CType(Me.splLinks1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splLinks1.ResumeLayout(False)
        Me.splLinksAbschnitte.Panel1.ResumeLayout(False)
        Me.splLinksAbschnitte.Panel2.ResumeLayout(False)
        CType(Me.splLinksAbschnitte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splLinksAbschnitte.ResumeLayout(False)
        Me.tlpZeileA0.ResumeLayout(False)
        Me.tlpA0.ResumeLayout(False)
        Me.tlpA0.PerformLayout()
        Me.mnuAbschnittAktion.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPatienten.ResumeLayout(False)
        Me.tlpPatienten.ResumeLayout(False)
        Me.tlpZeileA15.ResumeLayout(False)
        Me.tlpA3.ResumeLayout(False)
        Me.tlpA3.PerformLayout()
        Me.tlpA4.ResumeLayout(False)
        Me.tlpA4.PerformLayout()
        Me.tlpA5.ResumeLayout(False)
        Me.tlpA5.PerformLayout()
        Me.tlpA2.ResumeLayout(False)
        Me.tlpA2.PerformLayout()
        Me.tlpA1.ResumeLayout(False)
        Me.tlpA1.PerformLayout()
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.tlpFzgAbschn.ResumeLayout(False)
        Me.pnlFzgA5.ResumeLayout(False)
        Me.pnlFzgA4.ResumeLayout(False)
        Me.pnlFzgA3.ResumeLayout(False)
        Me.pnlFzgA2.ResumeLayout(False)
        Me.pnlFzgA1.ResumeLayout(False)
        Me.pnlFzgA0.ResumeLayout(False)
        Me.mnuFzgStatus.ResumeLayout(False)
        Me.mnuFzgAktion.ResumeLayout(False)
        Me.splLageHoriz.Panel1.ResumeLayout(False)
        Me.splLageHoriz.Panel2.ResumeLayout(False)
        CType(Me.splLageHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splLageHoriz.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
