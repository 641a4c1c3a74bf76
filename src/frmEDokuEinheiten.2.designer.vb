Partial Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuEinheiten))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAbschnitt = New System.Windows.Forms.ComboBox()
        Me.cmbRufname = New System.Windows.Forms.ComboBox()
        Me.lvwEinheiten = New System.Windows.Forms.ListView()
        Me.ColRufname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColStaerke = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAbschnitt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColKm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColInfo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColFMS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColS8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAGT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuEinheitenListe = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniLoeschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtStaerke = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFMS = New System.Windows.Forms.TextBox()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKm = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblStaerke = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SplEinheiten = New System.Windows.Forms.SplitContainer()
        Me.tlpEinheiten = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAGT = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnPanelCollapse = New System.Windows.Forms.Button()
        Me.pbTZ = New System.Windows.Forms.PictureBox()
        Me.pbEM = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblEinhAnzahl = New System.Windows.Forms.Label()
        Me.lblZeitUe = New System.Windows.Forms.Label()
        Me.lblZeitZu = New System.Windows.Forms.Label()
        Me.mtxtUeZeit = New System.Windows.Forms.MaskedTextBox()
        Me.mtxtZuZeit = New System.Windows.Forms.MaskedTextBox()
        Me.mtxtS8Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.lblS8Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS8 = New System.Windows.Forms.Label()
        Me.mtxtS7Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.lblS7Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS7 = New System.Windows.Forms.Label()
        Me.mtxtS2Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.lblS2Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS2 = New System.Windows.Forms.Label()
        Me.mtxtS1Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.lblS1Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS1 = New System.Windows.Forms.Label()
        Me.mtxtS4Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.lblS4Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS4 = New System.Windows.Forms.Label()
        Me.mtxtS3Zeit = New System.Windows.Forms.MaskedTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblS3Zeit = New System.Windows.Forms.Label()
        Me.lblZeitS3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnZuTELEinsatz = New System.Windows.Forms.Button()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.lvwFMS = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrUpdFMS = New System.Windows.Forms.Timer(Me.components)
        Me.mniClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEinheitenListe.SuspendLayout()
        CType(Me.SplEinheiten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplEinheiten.Panel1.SuspendLayout()
        Me.SplEinheiten.Panel2.SuspendLayout()
        Me.SplEinheiten.SuspendLayout()
        Me.tlpEinheiten.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(511, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 39)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "Speichern"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(266, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Abschnitt"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Fahrzeugname"
        '
        'cmbAbschnitt
        '
        Me.cmbAbschnitt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAbschnitt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAbschnitt.DropDownHeight = 400
        Me.cmbAbschnitt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAbschnitt.FormattingEnabled = True
        Me.cmbAbschnitt.IntegralHeight = False
        Me.cmbAbschnitt.ItemHeight = 20
        Me.cmbAbschnitt.Items.AddRange(New Object() {"0: Gesamt", "1: Innen", "2: Außen", "3: Abschnitt 3", "4: Abschnitt 4", "5: Abschnitt 5"})
        Me.cmbAbschnitt.Location = New System.Drawing.Point(264, 19)
        Me.cmbAbschnitt.MaxLength = 3
        Me.cmbAbschnitt.Name = "cmbAbschnitt"
        Me.cmbAbschnitt.Size = New System.Drawing.Size(130, 28)
        Me.cmbAbschnitt.TabIndex = 4
        '
        'cmbRufname
        '
        Me.cmbRufname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbRufname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbRufname.DropDownHeight = 400
        Me.cmbRufname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRufname.FormattingEnabled = True
        Me.cmbRufname.IntegralHeight = False
        Me.cmbRufname.ItemHeight = 20
        Me.cmbRufname.Items.AddRange(New Object() {"120/00", "120/11", "120/16", "120/19", "120/22", "120/38", "120/44", "120/74", "Main-Kinzig 12", "RK GN 92/82"})
        Me.cmbRufname.Location = New System.Drawing.Point(4, 19)
        Me.cmbRufname.MaxLength = 18
        Me.cmbRufname.Name = "cmbRufname"
        Me.cmbRufname.Size = New System.Drawing.Size(163, 28)
        Me.cmbRufname.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbRufname, "Max. 16 Zeichen!")
        '
        'lvwEinheiten
        '
        Me.lvwEinheiten.AllowColumnReorder = True
        Me.lvwEinheiten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColRufname, Me.ColStaerke, Me.ColAbschnitt, Me.ColKm, Me.ColInfo, Me.ColFMS, Me.ColS3, Me.ColS4, Me.ColS1, Me.ColS2, Me.ColS7, Me.ColS8, Me.ColAGT})
        Me.lvwEinheiten.ContextMenuStrip = Me.mnuEinheitenListe
        Me.lvwEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinheiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEinheiten.FullRowSelect = True
        Me.lvwEinheiten.GridLines = True
        Me.lvwEinheiten.HideSelection = False
        Me.lvwEinheiten.Location = New System.Drawing.Point(0, 175)
        Me.lvwEinheiten.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwEinheiten.MultiSelect = False
        Me.lvwEinheiten.Name = "lvwEinheiten"
        Me.lvwEinheiten.Size = New System.Drawing.Size(795, 237)
        Me.lvwEinheiten.TabIndex = 8
        Me.lvwEinheiten.UseCompatibleStateImageBehavior = False
        Me.lvwEinheiten.View = System.Windows.Forms.View.Details
        '
        'ColRufname
        '
        Me.ColRufname.Text = "Rufname"
        Me.ColRufname.Width = 150
        '
        'ColStaerke
        '
        Me.ColStaerke.Text = "Stärke"
        '
        'ColAbschnitt
        '
        Me.ColAbschnitt.DisplayIndex = 3
        Me.ColAbschnitt.Text = "Abschnitt"
        Me.ColAbschnitt.Width = 120
        '
        'ColKm
        '
        Me.ColKm.DisplayIndex = 4
        Me.ColKm.Text = "Km"
        Me.ColKm.Width = 40
        '
        'ColInfo
        '
        Me.ColInfo.DisplayIndex = 5
        Me.ColInfo.Text = "Bemerkungen"
        Me.ColInfo.Width = 150
        '
        'ColFMS
        '
        Me.ColFMS.DisplayIndex = 6
        Me.ColFMS.Text = "FMS-Kennung"
        Me.ColFMS.Width = 90
        '
        'ColS3
        '
        Me.ColS3.DisplayIndex = 7
        Me.ColS3.Text = "S3"
        '
        'ColS4
        '
        Me.ColS4.DisplayIndex = 8
        Me.ColS4.Text = "S4"
        '
        'ColS1
        '
        Me.ColS1.DisplayIndex = 9
        Me.ColS1.Text = "S1"
        '
        'ColS2
        '
        Me.ColS2.DisplayIndex = 10
        Me.ColS2.Text = "S2"
        '
        'ColS7
        '
        Me.ColS7.DisplayIndex = 11
        Me.ColS7.Text = "S7"
        '
        'ColS8
        '
        Me.ColS8.DisplayIndex = 12
        Me.ColS8.Text = "S8"
        '
        'ColAGT
        '
        Me.ColAGT.DisplayIndex = 2
        Me.ColAGT.Text = "AGT"
        Me.ColAGT.Width = 40
        '
        'mnuEinheitenListe
        '
        Me.mnuEinheitenListe.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniLoeschen, Me.mniClipboard})
        Me.mnuEinheitenListe.Name = "mnuEinsatzliste"
        Me.mnuEinheitenListe.Size = New System.Drawing.Size(200, 70)
        '
        'mniLoeschen
        '
        Me.mniLoeschen.Image = CType(resources.GetObject("mniLoeschen.Image"), System.Drawing.Image)
        Me.mniLoeschen.Name = "mniLoeschen"
        Me.mniLoeschen.Size = New System.Drawing.Size(199, 22)
        Me.mniLoeschen.Text = "Entfernen"
        '
        'txtStaerke
        '
        Me.txtStaerke.AutoCompleteCustomSource.AddRange(New String() {"1/1", "1/2", "1/3", "1/4", "1/5", "1/6", "1/7", "1/8"})
        Me.txtStaerke.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtStaerke.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtStaerke.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStaerke.Location = New System.Drawing.Point(171, 20)
        Me.txtStaerke.MaxLength = 12
        Me.txtStaerke.Name = "txtStaerke"
        Me.txtStaerke.Size = New System.Drawing.Size(53, 26)
        Me.txtStaerke.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtStaerke, "Stärke im Format F/U/M oder F/M")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(172, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Stärke"
        Me.ToolTip1.SetToolTip(Me.Label3, "Stärke im Format F/U/M oder F/M")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(313, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "FMS-Kennung"
        '
        'txtFMS
        '
        Me.txtFMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMS.Location = New System.Drawing.Point(313, 64)
        Me.txtFMS.Name = "txtFMS"
        Me.txtFMS.Size = New System.Drawing.Size(81, 26)
        Me.txtFMS.TabIndex = 7
        '
        'txtInfo
        '
        Me.txtInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo.Location = New System.Drawing.Point(47, 64)
        Me.txtInfo.MaxLength = 50
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(260, 26)
        Me.txtInfo.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(47, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Bemerkungen"
        '
        'txtKm
        '
        Me.txtKm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKm.Location = New System.Drawing.Point(4, 64)
        Me.txtKm.MaxLength = 3
        Me.txtKm.Name = "txtKm"
        Me.txtKm.Size = New System.Drawing.Size(37, 26)
        Me.txtKm.TabIndex = 5
        Me.txtKm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtKm, "Gefahrene Kilometer")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Km"
        '
        'lblStaerke
        '
        Me.lblStaerke.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStaerke.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaerke.Location = New System.Drawing.Point(400, 20)
        Me.lblStaerke.Name = "lblStaerke"
        Me.lblStaerke.Size = New System.Drawing.Size(105, 70)
        Me.lblStaerke.TabIndex = 22
        Me.lblStaerke.Text = "Personal: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Einheiten:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AGT:"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(511, 53)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 39)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'SplEinheiten
        '
        Me.SplEinheiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplEinheiten.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplEinheiten.Location = New System.Drawing.Point(0, 0)
        Me.SplEinheiten.Margin = New System.Windows.Forms.Padding(0)
        Me.SplEinheiten.Name = "SplEinheiten"
        '
        'SplEinheiten.Panel1
        '
        Me.SplEinheiten.Panel1.Controls.Add(Me.tlpEinheiten)
        Me.SplEinheiten.Panel1MinSize = 610
        '
        'SplEinheiten.Panel2
        '
        Me.SplEinheiten.Panel2.Controls.Add(Me.Panel3)
        Me.SplEinheiten.Size = New System.Drawing.Size(1083, 414)
        Me.SplEinheiten.SplitterDistance = 797
        Me.SplEinheiten.TabIndex = 23
        '
        'tlpEinheiten
        '
        Me.tlpEinheiten.ColumnCount = 1
        Me.tlpEinheiten.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEinheiten.Controls.Add(Me.lvwEinheiten, 0, 2)
        Me.tlpEinheiten.Controls.Add(Me.Panel1, 0, 0)
        Me.tlpEinheiten.Controls.Add(Me.Panel2, 0, 1)
        Me.tlpEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEinheiten.Location = New System.Drawing.Point(0, 0)
        Me.tlpEinheiten.Name = "tlpEinheiten"
        Me.tlpEinheiten.RowCount = 3
        Me.tlpEinheiten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.tlpEinheiten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpEinheiten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEinheiten.Size = New System.Drawing.Size(795, 412)
        Me.tlpEinheiten.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtAGT)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.btnPanelCollapse)
        Me.Panel1.Controls.Add(Me.pbTZ)
        Me.Panel1.Controls.Add(Me.pbEM)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblStaerke)
        Me.Panel1.Controls.Add(Me.cmbRufname)
        Me.Panel1.Controls.Add(Me.cmbAbschnitt)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.txtKm)
        Me.Panel1.Controls.Add(Me.txtStaerke)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtInfo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtFMS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(789, 99)
        Me.Panel1.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(401, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 13)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Personalstärke:"
        '
        'txtAGT
        '
        Me.txtAGT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAGT.Location = New System.Drawing.Point(228, 20)
        Me.txtAGT.MaxLength = 2
        Me.txtAGT.Name = "txtAGT"
        Me.txtAGT.Size = New System.Drawing.Size(28, 26)
        Me.txtAGT.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtAGT, "Anzahl Atemschutzgeräteträger")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(229, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "AGT"
        Me.ToolTip1.SetToolTip(Me.Label11, "Anzahl Atemschutzgeräteträger")
        '
        'btnPanelCollapse
        '
        Me.btnPanelCollapse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPanelCollapse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPanelCollapse.Location = New System.Drawing.Point(760, -1)
        Me.btnPanelCollapse.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPanelCollapse.Name = "btnPanelCollapse"
        Me.btnPanelCollapse.Size = New System.Drawing.Size(30, 20)
        Me.btnPanelCollapse.TabIndex = 23
        Me.btnPanelCollapse.Text = "<<"
        Me.btnPanelCollapse.UseVisualStyleBackColor = True
        '
        'pbTZ
        '
        Me.pbTZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbTZ.Location = New System.Drawing.Point(689, 21)
        Me.pbTZ.Name = "pbTZ"
        Me.pbTZ.Size = New System.Drawing.Size(80, 71)
        Me.pbTZ.TabIndex = 25
        Me.pbTZ.TabStop = False
        Me.pbTZ.Visible = False
        '
        'pbEM
        '
        Me.pbEM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbEM.Location = New System.Drawing.Point(604, 21)
        Me.pbEM.Name = "pbEM"
        Me.pbEM.Size = New System.Drawing.Size(80, 71)
        Me.pbEM.TabIndex = 24
        Me.pbEM.TabStop = False
        Me.pbEM.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblEinhAnzahl)
        Me.Panel2.Controls.Add(Me.lblZeitUe)
        Me.Panel2.Controls.Add(Me.lblZeitZu)
        Me.Panel2.Controls.Add(Me.mtxtUeZeit)
        Me.Panel2.Controls.Add(Me.mtxtZuZeit)
        Me.Panel2.Controls.Add(Me.mtxtS8Zeit)
        Me.Panel2.Controls.Add(Me.lblS8Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS8)
        Me.Panel2.Controls.Add(Me.mtxtS7Zeit)
        Me.Panel2.Controls.Add(Me.lblS7Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS7)
        Me.Panel2.Controls.Add(Me.mtxtS2Zeit)
        Me.Panel2.Controls.Add(Me.lblS2Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS2)
        Me.Panel2.Controls.Add(Me.mtxtS1Zeit)
        Me.Panel2.Controls.Add(Me.lblS1Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS1)
        Me.Panel2.Controls.Add(Me.mtxtS4Zeit)
        Me.Panel2.Controls.Add(Me.lblS4Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS4)
        Me.Panel2.Controls.Add(Me.mtxtS3Zeit)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lblS3Zeit)
        Me.Panel2.Controls.Add(Me.lblZeitS3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 108)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(789, 64)
        Me.Panel2.TabIndex = 10
        '
        'lblEinhAnzahl
        '
        Me.lblEinhAnzahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEinhAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEinhAnzahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinhAnzahl.Location = New System.Drawing.Point(668, 40)
        Me.lblEinhAnzahl.Name = "lblEinhAnzahl"
        Me.lblEinhAnzahl.Size = New System.Drawing.Size(118, 20)
        Me.lblEinhAnzahl.TabIndex = 45
        Me.lblEinhAnzahl.Text = "Gesamt:"
        '
        'lblZeitUe
        '
        Me.lblZeitUe.AutoSize = True
        Me.lblZeitUe.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitUe.Location = New System.Drawing.Point(530, 0)
        Me.lblZeitUe.Name = "lblZeitUe"
        Me.lblZeitUe.Size = New System.Drawing.Size(56, 13)
        Me.lblZeitUe.TabIndex = 44
        Me.lblZeitUe.Text = "Beauftragt"
        Me.ToolTip1.SetToolTip(Me.lblZeitUe, "Doppelklick = Zeit setzen")
        '
        'lblZeitZu
        '
        Me.lblZeitZu.AutoSize = True
        Me.lblZeitZu.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitZu.Location = New System.Drawing.Point(466, 0)
        Me.lblZeitZu.Name = "lblZeitZu"
        Me.lblZeitZu.Size = New System.Drawing.Size(47, 13)
        Me.lblZeitZu.TabIndex = 43
        Me.lblZeitZu.Text = "Zugeteilt"
        Me.ToolTip1.SetToolTip(Me.lblZeitZu, "Doppelklick = Zeit setzen")
        '
        'mtxtUeZeit
        '
        Me.mtxtUeZeit.AsciiOnly = True
        Me.mtxtUeZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtUeZeit.Location = New System.Drawing.Point(531, 15)
        Me.mtxtUeZeit.Mask = "00:00"
        Me.mtxtUeZeit.Name = "mtxtUeZeit"
        Me.mtxtUeZeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtUeZeit.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.mtxtUeZeit, "Uhrzeit im Format HH:MM")
        '
        'mtxtZuZeit
        '
        Me.mtxtZuZeit.AsciiOnly = True
        Me.mtxtZuZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtZuZeit.Location = New System.Drawing.Point(467, 15)
        Me.mtxtZuZeit.Mask = "00:00"
        Me.mtxtZuZeit.Name = "mtxtZuZeit"
        Me.mtxtZuZeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtZuZeit.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.mtxtZuZeit, "Uhrzeit im Format HH:MM")
        '
        'mtxtS8Zeit
        '
        Me.mtxtS8Zeit.AsciiOnly = True
        Me.mtxtS8Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS8Zeit.Location = New System.Drawing.Point(389, 15)
        Me.mtxtS8Zeit.Mask = "00:00"
        Me.mtxtS8Zeit.Name = "mtxtS8Zeit"
        Me.mtxtS8Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS8Zeit.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.mtxtS8Zeit, "Uhrzeit im Format HH:MM")
        '
        'lblS8Zeit
        '
        Me.lblS8Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS8Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS8Zeit.Location = New System.Drawing.Point(389, 39)
        Me.lblS8Zeit.Name = "lblS8Zeit"
        Me.lblS8Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS8Zeit.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.lblS8Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS8
        '
        Me.lblZeitS8.AutoSize = True
        Me.lblZeitS8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS8.Location = New System.Drawing.Point(387, 0)
        Me.lblZeitS8.Name = "lblZeitS8"
        Me.lblZeitS8.Size = New System.Drawing.Size(38, 13)
        Me.lblZeitS8.TabIndex = 38
        Me.lblZeitS8.Text = "Ziel (8)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS8, "Doppelklick = Zeit setzen")
        '
        'mtxtS7Zeit
        '
        Me.mtxtS7Zeit.AsciiOnly = True
        Me.mtxtS7Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS7Zeit.Location = New System.Drawing.Point(325, 15)
        Me.mtxtS7Zeit.Mask = "00:00"
        Me.mtxtS7Zeit.Name = "mtxtS7Zeit"
        Me.mtxtS7Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS7Zeit.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.mtxtS7Zeit, "Uhrzeit im Format HH:MM")
        '
        'lblS7Zeit
        '
        Me.lblS7Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS7Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS7Zeit.Location = New System.Drawing.Point(325, 39)
        Me.lblS7Zeit.Name = "lblS7Zeit"
        Me.lblS7Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS7Zeit.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.lblS7Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS7
        '
        Me.lblZeitS7.AutoSize = True
        Me.lblZeitS7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS7.Location = New System.Drawing.Point(323, 0)
        Me.lblZeitS7.Name = "lblZeitS7"
        Me.lblZeitS7.Size = New System.Drawing.Size(56, 13)
        Me.lblZeitS7.TabIndex = 35
        Me.lblZeitS7.Text = "Aufgen (7)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS7, "Doppelklick = Zeit setzen")
        '
        'mtxtS2Zeit
        '
        Me.mtxtS2Zeit.AsciiOnly = True
        Me.mtxtS2Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS2Zeit.Location = New System.Drawing.Point(249, 15)
        Me.mtxtS2Zeit.Mask = "00:00"
        Me.mtxtS2Zeit.Name = "mtxtS2Zeit"
        Me.mtxtS2Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS2Zeit.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.mtxtS2Zeit, "Uhrzeit im Format HH:MM")
        '
        'lblS2Zeit
        '
        Me.lblS2Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS2Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS2Zeit.Location = New System.Drawing.Point(249, 39)
        Me.lblS2Zeit.Name = "lblS2Zeit"
        Me.lblS2Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS2Zeit.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.lblS2Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS2
        '
        Me.lblZeitS2.AutoSize = True
        Me.lblZeitS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS2.Location = New System.Drawing.Point(247, 0)
        Me.lblZeitS2.Name = "lblZeitS2"
        Me.lblZeitS2.Size = New System.Drawing.Size(54, 13)
        Me.lblZeitS2.TabIndex = 32
        Me.lblZeitS2.Text = "Wache (2)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS2, "Doppelklick = Zeit setzen")
        '
        'mtxtS1Zeit
        '
        Me.mtxtS1Zeit.AsciiOnly = True
        Me.mtxtS1Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS1Zeit.Location = New System.Drawing.Point(185, 15)
        Me.mtxtS1Zeit.Mask = "00:00"
        Me.mtxtS1Zeit.Name = "mtxtS1Zeit"
        Me.mtxtS1Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS1Zeit.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.mtxtS1Zeit, "Uhrzeit im Format HH:MM")
        '
        'lblS1Zeit
        '
        Me.lblS1Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS1Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS1Zeit.Location = New System.Drawing.Point(185, 39)
        Me.lblS1Zeit.Name = "lblS1Zeit"
        Me.lblS1Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS1Zeit.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.lblS1Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS1
        '
        Me.lblZeitS1.AutoSize = True
        Me.lblZeitS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS1.Location = New System.Drawing.Point(184, 0)
        Me.lblZeitS1.Name = "lblZeitS1"
        Me.lblZeitS1.Size = New System.Drawing.Size(39, 13)
        Me.lblZeitS1.TabIndex = 29
        Me.lblZeitS1.Text = "Frei (1)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS1, "Doppelklick = Zeit setzen")
        '
        'mtxtS4Zeit
        '
        Me.mtxtS4Zeit.AsciiOnly = True
        Me.mtxtS4Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS4Zeit.Location = New System.Drawing.Point(121, 15)
        Me.mtxtS4Zeit.Mask = "00:00"
        Me.mtxtS4Zeit.Name = "mtxtS4Zeit"
        Me.mtxtS4Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS4Zeit.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.mtxtS4Zeit, "Uhrzeit im Format HH:MM")
        '
        'lblS4Zeit
        '
        Me.lblS4Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS4Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS4Zeit.Location = New System.Drawing.Point(121, 39)
        Me.lblS4Zeit.Name = "lblS4Zeit"
        Me.lblS4Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS4Zeit.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.lblS4Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS4
        '
        Me.lblZeitS4.AutoSize = True
        Me.lblZeitS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS4.Location = New System.Drawing.Point(119, 0)
        Me.lblZeitS4.Name = "lblZeitS4"
        Me.lblZeitS4.Size = New System.Drawing.Size(55, 13)
        Me.lblZeitS4.TabIndex = 26
        Me.lblZeitS4.Text = "EStelle (4)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS4, "Doppelklick = Zeit setzen")
        '
        'mtxtS3Zeit
        '
        Me.mtxtS3Zeit.AsciiOnly = True
        Me.mtxtS3Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtS3Zeit.Location = New System.Drawing.Point(57, 15)
        Me.mtxtS3Zeit.Mask = "00:00"
        Me.mtxtS3Zeit.Name = "mtxtS3Zeit"
        Me.mtxtS3Zeit.Size = New System.Drawing.Size(46, 23)
        Me.mtxtS3Zeit.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.mtxtS3Zeit, "Uhrzeit im Format HH:MM")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, -2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 15)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Zeiten"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 15)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "FMS:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 15)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Doku:"
        '
        'lblS3Zeit
        '
        Me.lblS3Zeit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS3Zeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS3Zeit.Location = New System.Drawing.Point(57, 39)
        Me.lblS3Zeit.Name = "lblS3Zeit"
        Me.lblS3Zeit.Size = New System.Drawing.Size(46, 20)
        Me.lblS3Zeit.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.lblS3Zeit, "Klick => Zeit übernehmen (Leer=Aktuelle Uhrzeit)")
        '
        'lblZeitS3
        '
        Me.lblZeitS3.AutoSize = True
        Me.lblZeitS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitS3.Location = New System.Drawing.Point(55, 0)
        Me.lblZeitS3.Name = "lblZeitS3"
        Me.lblZeitS3.Size = New System.Drawing.Size(40, 13)
        Me.lblZeitS3.TabIndex = 20
        Me.lblZeitS3.Text = "Aus (3)"
        Me.ToolTip1.SetToolTip(Me.lblZeitS3, "Doppelklick = Zeit setzen")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnZuTELEinsatz)
        Me.Panel3.Controls.Add(Me.txtFilter)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.btnShowAll)
        Me.Panel3.Controls.Add(Me.lvwFMS)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(280, 412)
        Me.Panel3.TabIndex = 0
        '
        'btnZuTELEinsatz
        '
        Me.btnZuTELEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZuTELEinsatz.Location = New System.Drawing.Point(203, 2)
        Me.btnZuTELEinsatz.Name = "btnZuTELEinsatz"
        Me.btnZuTELEinsatz.Size = New System.Drawing.Size(105, 20)
        Me.btnZuTELEinsatz.TabIndex = 17
        Me.btnZuTELEinsatz.Text = "==> TEL-Einsatz"
        Me.ToolTip1.SetToolTip(Me.btnZuTELEinsatz, "Ausgewählte Einheiten dem TEL-Einsatz zuteilen")
        Me.btnZuTELEinsatz.UseVisualStyleBackColor = True
        Me.btnZuTELEinsatz.Visible = False
        '
        'txtFilter
        '
        Me.txtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.txtFilter.Location = New System.Drawing.Point(121, 4)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(75, 18)
        Me.txtFilter.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(88, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Filter:"
        '
        'btnShowAll
        '
        Me.btnShowAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowAll.Location = New System.Drawing.Point(2, 2)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(81, 20)
        Me.btnShowAll.TabIndex = 10
        Me.btnShowAll.Text = "Alle Fzg"
        Me.ToolTip1.SetToolTip(Me.btnShowAll, "Umschalten zwischen 'Alle Einheiten' oder nur 'Einheiten mit aktuellem Status'")
        Me.btnShowAll.UseVisualStyleBackColor = True
        '
        'lvwFMS
        '
        Me.lvwFMS.AllowColumnReorder = True
        Me.lvwFMS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwFMS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwFMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwFMS.FullRowSelect = True
        Me.lvwFMS.GridLines = True
        Me.lvwFMS.Location = New System.Drawing.Point(0, 24)
        Me.lvwFMS.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwFMS.MultiSelect = False
        Me.lvwFMS.Name = "lvwFMS"
        Me.lvwFMS.Size = New System.Drawing.Size(280, 388)
        Me.lvwFMS.TabIndex = 9
        Me.lvwFMS.UseCompatibleStateImageBehavior = False
        Me.lvwFMS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "St"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 30
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Zeit"
        Me.ColumnHeader3.Width = 50
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Info"
        Me.ColumnHeader4.Width = 150
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        '
        'tmrUpdFMS
        '
        Me.tmrUpdFMS.Interval = 3000
        '
        'mniClipboard
        '
        Me.mniClipboard.Image = CType(resources.GetObject("mniClipboard.Image"), System.Drawing.Image)
        Me.mniClipboard.Name = "mniClipboard"
        Me.mniClipboard.Size = New System.Drawing.Size(199, 22)
        Me.mniClipboard.Text = "Liste in Zwischenablage"
        '
        'FrmEDokuEinheiten
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1083, 414)
        Me.Controls.Add(Me.SplEinheiten)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(610, 150)
        Me.Name = "FrmEDokuEinheiten"
        Me.Text = "Einheiten"
        Me.mnuEinheitenListe.ResumeLayout(False)
        Me.SplEinheiten.Panel1.ResumeLayout(False)
        Me.SplEinheiten.Panel2.ResumeLayout(False)
        CType(Me.SplEinheiten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplEinheiten.ResumeLayout(False)
        Me.tlpEinheiten.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbTZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
