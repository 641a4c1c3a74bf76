<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuAuftraege
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuAuftraege))
        Me.SplAuftraege = New System.Windows.Forms.SplitContainer()
        Me.SplAuftrLinks = New System.Windows.Forms.SplitContainer()
        Me.tlpAuftrListe = New System.Windows.Forms.TableLayoutPanel()
        Me.lvwAuftraege = New System.Windows.Forms.ListView()
        Me.ColText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEinheiten = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitErfasst = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitErteilt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitTermin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitErledigt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNeu = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbnNichtZugewiesen = New System.Windows.Forms.RadioButton()
        Me.rbnErledigt = New System.Windows.Forms.RadioButton()
        Me.rbnOffen = New System.Windows.Forms.RadioButton()
        Me.rbnAlle = New System.Windows.Forms.RadioButton()
        Me.tlpAuftragFzge = New System.Windows.Forms.TableLayoutPanel()
        Me.lvwEinheitenAuftrag = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwEinheitenFrei = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpBeauftrEinheiten = New System.Windows.Forms.GroupBox()
        Me.clbAuftragEmpf = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbAuftragSender = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnZeitTermin60 = New System.Windows.Forms.Button()
        Me.btnZeitTermin30 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnZeitBeendetNow = New System.Windows.Forms.Button()
        Me.txtZeitBeendet = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnZeitTermin15 = New System.Windows.Forms.Button()
        Me.txtZeitTermin = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnZeitErteiltNow = New System.Windows.Forms.Button()
        Me.txtZeitErteilt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnZeitErfasstNow = New System.Windows.Forms.Button()
        Me.txtZeitErfasst = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtAuftrag = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnInfoNeuZuEmpf = New System.Windows.Forms.Button()
        Me.btnInfoNeuZuSender = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtInfoNeu = New System.Windows.Forms.TextBox()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtAlleMeldungen = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.cmbBefWeg = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SplAuftraege.Panel1.SuspendLayout()
        Me.SplAuftraege.Panel2.SuspendLayout()
        Me.SplAuftraege.SuspendLayout()
        Me.SplAuftrLinks.Panel1.SuspendLayout()
        Me.SplAuftrLinks.Panel2.SuspendLayout()
        Me.SplAuftrLinks.SuspendLayout()
        Me.tlpAuftrListe.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tlpAuftragFzge.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpBeauftrEinheiten.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplAuftraege
        '
        Me.SplAuftraege.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplAuftraege.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplAuftraege.Location = New System.Drawing.Point(0, 0)
        Me.SplAuftraege.MinimumSize = New System.Drawing.Size(800, 0)
        Me.SplAuftraege.Name = "SplAuftraege"
        '
        'SplAuftraege.Panel1
        '
        Me.SplAuftraege.Panel1.Controls.Add(Me.SplAuftrLinks)
        Me.SplAuftraege.Panel1MinSize = 480
        '
        'SplAuftraege.Panel2
        '
        Me.SplAuftraege.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplAuftraege.Panel2.Controls.Add(Me.GroupBox6)
        Me.SplAuftraege.Panel2.Controls.Add(Me.GroupBox3)
        Me.SplAuftraege.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplAuftraege.Panel2.Controls.Add(Me.btnAbbrechen)
        Me.SplAuftraege.Panel2.Controls.Add(Me.btnOkay)
        Me.SplAuftraege.Panel2.Controls.Add(Me.GroupBox7)
        Me.SplAuftraege.Panel2MinSize = 295
        Me.SplAuftraege.Size = New System.Drawing.Size(868, 438)
        Me.SplAuftraege.SplitterDistance = 485
        Me.SplAuftraege.TabIndex = 0
        '
        'SplAuftrLinks
        '
        Me.SplAuftrLinks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplAuftrLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplAuftrLinks.Location = New System.Drawing.Point(0, 0)
        Me.SplAuftrLinks.Name = "SplAuftrLinks"
        Me.SplAuftrLinks.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplAuftrLinks.Panel1
        '
        Me.SplAuftrLinks.Panel1.Controls.Add(Me.tlpAuftrListe)
        Me.SplAuftrLinks.Panel1MinSize = 160
        '
        'SplAuftrLinks.Panel2
        '
        Me.SplAuftrLinks.Panel2.Controls.Add(Me.tlpAuftragFzge)
        Me.SplAuftrLinks.Size = New System.Drawing.Size(485, 438)
        Me.SplAuftrLinks.SplitterDistance = 250
        Me.SplAuftrLinks.TabIndex = 0
        '
        'tlpAuftrListe
        '
        Me.tlpAuftrListe.ColumnCount = 1
        Me.tlpAuftrListe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAuftrListe.Controls.Add(Me.lvwAuftraege, 0, 1)
        Me.tlpAuftrListe.Controls.Add(Me.Panel1, 0, 0)
        Me.tlpAuftrListe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAuftrListe.Location = New System.Drawing.Point(0, 0)
        Me.tlpAuftrListe.Name = "tlpAuftrListe"
        Me.tlpAuftrListe.RowCount = 2
        Me.tlpAuftrListe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpAuftrListe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAuftrListe.Size = New System.Drawing.Size(483, 248)
        Me.tlpAuftrListe.TabIndex = 0
        '
        'lvwAuftraege
        '
        Me.lvwAuftraege.AllowColumnReorder = True
        Me.lvwAuftraege.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColText, Me.ColEinheiten, Me.ColZeitErfasst, Me.ColZeitErteilt, Me.ColZeitTermin, Me.ColZeitErledigt})
        Me.lvwAuftraege.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAuftraege.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwAuftraege.FullRowSelect = True
        Me.lvwAuftraege.GridLines = True
        Me.lvwAuftraege.Location = New System.Drawing.Point(0, 40)
        Me.lvwAuftraege.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwAuftraege.MultiSelect = False
        Me.lvwAuftraege.Name = "lvwAuftraege"
        Me.lvwAuftraege.Size = New System.Drawing.Size(483, 208)
        Me.lvwAuftraege.TabIndex = 0
        Me.lvwAuftraege.UseCompatibleStateImageBehavior = False
        Me.lvwAuftraege.View = System.Windows.Forms.View.Details
        '
        'ColText
        '
        Me.ColText.Text = "Auftrag"
        Me.ColText.Width = 200
        '
        'ColEinheiten
        '
        Me.ColEinheiten.Text = "Einheiten"
        Me.ColEinheiten.Width = 80
        '
        'ColZeitErfasst
        '
        Me.ColZeitErfasst.Text = "Erfasst"
        Me.ColZeitErfasst.Width = 90
        '
        'ColZeitErteilt
        '
        Me.ColZeitErteilt.Text = "Übermittelt"
        Me.ColZeitErteilt.Width = 90
        '
        'ColZeitTermin
        '
        Me.ColZeitTermin.Text = "Termin"
        Me.ColZeitTermin.Width = 90
        '
        'ColZeitErledigt
        '
        Me.ColZeitErledigt.Text = "Erledigt"
        Me.ColZeitErledigt.Width = 90
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNeu)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(483, 40)
        Me.Panel1.TabIndex = 0
        '
        'btnNeu
        '
        Me.btnNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNeu.Location = New System.Drawing.Point(336, 8)
        Me.btnNeu.Name = "btnNeu"
        Me.btnNeu.Size = New System.Drawing.Size(136, 26)
        Me.btnNeu.TabIndex = 1
        Me.btnNeu.Text = "Neuer Auftrag"
        Me.btnNeu.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbnNichtZugewiesen)
        Me.GroupBox1.Controls.Add(Me.rbnErledigt)
        Me.GroupBox1.Controls.Add(Me.rbnOffen)
        Me.GroupBox1.Controls.Add(Me.rbnAlle)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 38)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter"
        '
        'rbnNichtZugewiesen
        '
        Me.rbnNichtZugewiesen.AutoSize = True
        Me.rbnNichtZugewiesen.Location = New System.Drawing.Point(202, 17)
        Me.rbnNichtZugewiesen.Name = "rbnNichtZugewiesen"
        Me.rbnNichtZugewiesen.Size = New System.Drawing.Size(103, 17)
        Me.rbnNichtZugewiesen.TabIndex = 3
        Me.rbnNichtZugewiesen.Text = "Nicht Übermittelt"
        Me.rbnNichtZugewiesen.UseVisualStyleBackColor = True
        '
        'rbnErledigt
        '
        Me.rbnErledigt.AutoSize = True
        Me.rbnErledigt.Location = New System.Drawing.Point(131, 17)
        Me.rbnErledigt.Name = "rbnErledigt"
        Me.rbnErledigt.Size = New System.Drawing.Size(60, 17)
        Me.rbnErledigt.TabIndex = 2
        Me.rbnErledigt.Text = "Erledigt"
        Me.rbnErledigt.UseVisualStyleBackColor = True
        '
        'rbnOffen
        '
        Me.rbnOffen.AutoSize = True
        Me.rbnOffen.Checked = True
        Me.rbnOffen.Location = New System.Drawing.Point(65, 17)
        Me.rbnOffen.Name = "rbnOffen"
        Me.rbnOffen.Size = New System.Drawing.Size(51, 17)
        Me.rbnOffen.TabIndex = 1
        Me.rbnOffen.TabStop = True
        Me.rbnOffen.Text = "Offen"
        Me.rbnOffen.UseVisualStyleBackColor = True
        '
        'rbnAlle
        '
        Me.rbnAlle.AutoSize = True
        Me.rbnAlle.Location = New System.Drawing.Point(13, 17)
        Me.rbnAlle.Name = "rbnAlle"
        Me.rbnAlle.Size = New System.Drawing.Size(42, 17)
        Me.rbnAlle.TabIndex = 0
        Me.rbnAlle.Text = "Alle"
        Me.rbnAlle.UseVisualStyleBackColor = True
        '
        'tlpAuftragFzge
        '
        Me.tlpAuftragFzge.ColumnCount = 2
        Me.tlpAuftragFzge.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAuftragFzge.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAuftragFzge.Controls.Add(Me.lvwEinheitenAuftrag, 1, 1)
        Me.tlpAuftragFzge.Controls.Add(Me.lvwEinheitenFrei, 0, 1)
        Me.tlpAuftragFzge.Controls.Add(Me.Label6, 1, 0)
        Me.tlpAuftragFzge.Controls.Add(Me.Label5, 0, 0)
        Me.tlpAuftragFzge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAuftragFzge.Location = New System.Drawing.Point(0, 0)
        Me.tlpAuftragFzge.Name = "tlpAuftragFzge"
        Me.tlpAuftragFzge.RowCount = 2
        Me.tlpAuftragFzge.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAuftragFzge.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAuftragFzge.Size = New System.Drawing.Size(483, 182)
        Me.tlpAuftragFzge.TabIndex = 0
        '
        'lvwEinheitenAuftrag
        '
        Me.lvwEinheitenAuftrag.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvwEinheitenAuftrag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinheitenAuftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEinheitenAuftrag.FullRowSelect = True
        Me.lvwEinheitenAuftrag.GridLines = True
        Me.lvwEinheitenAuftrag.Location = New System.Drawing.Point(241, 24)
        Me.lvwEinheitenAuftrag.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwEinheitenAuftrag.MultiSelect = False
        Me.lvwEinheitenAuftrag.Name = "lvwEinheitenAuftrag"
        Me.lvwEinheitenAuftrag.Size = New System.Drawing.Size(242, 158)
        Me.lvwEinheitenAuftrag.TabIndex = 1
        Me.lvwEinheitenAuftrag.UseCompatibleStateImageBehavior = False
        Me.lvwEinheitenAuftrag.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Rufname"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Stärke"
        Me.ColumnHeader6.Width = 55
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Abschnit"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Info / Bemerkungen"
        Me.ColumnHeader8.Width = 120
        '
        'lvwEinheitenFrei
        '
        Me.lvwEinheitenFrei.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwEinheitenFrei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinheitenFrei.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEinheitenFrei.FullRowSelect = True
        Me.lvwEinheitenFrei.GridLines = True
        Me.lvwEinheitenFrei.Location = New System.Drawing.Point(0, 24)
        Me.lvwEinheitenFrei.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwEinheitenFrei.Name = "lvwEinheitenFrei"
        Me.lvwEinheitenFrei.Size = New System.Drawing.Size(241, 158)
        Me.lvwEinheitenFrei.TabIndex = 0
        Me.lvwEinheitenFrei.UseCompatibleStateImageBehavior = False
        Me.lvwEinheitenFrei.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Rufname"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Stärke"
        Me.ColumnHeader2.Width = 55
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Abschnit"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Info / Bemerkungen"
        Me.ColumnHeader4.Width = 120
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.BackColor = System.Drawing.Color.Red
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(241, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(239, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Einheiten mit Auftrag"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.Color.Lime
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(238, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Einheiten ohne Auftrag"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.06667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.93333!))
        Me.TableLayoutPanel1.Controls.Add(Me.grpBeauftrEinheiten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 64)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(375, 73)
        Me.TableLayoutPanel1.TabIndex = 1022
        '
        'grpBeauftrEinheiten
        '
        Me.grpBeauftrEinheiten.Controls.Add(Me.clbAuftragEmpf)
        Me.grpBeauftrEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpBeauftrEinheiten.Location = New System.Drawing.Point(3, 3)
        Me.grpBeauftrEinheiten.Name = "grpBeauftrEinheiten"
        Me.grpBeauftrEinheiten.Padding = New System.Windows.Forms.Padding(5, 3, 4, 3)
        Me.grpBeauftrEinheiten.Size = New System.Drawing.Size(193, 67)
        Me.grpBeauftrEinheiten.TabIndex = 0
        Me.grpBeauftrEinheiten.TabStop = False
        Me.grpBeauftrEinheiten.Text = "Beauftragte Einheiten"
        '
        'clbAuftragEmpf
        '
        Me.clbAuftragEmpf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbAuftragEmpf.CheckOnClick = True
        Me.clbAuftragEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbAuftragEmpf.FormattingEnabled = True
        Me.clbAuftragEmpf.Location = New System.Drawing.Point(5, 16)
        Me.clbAuftragEmpf.Name = "clbAuftragEmpf"
        Me.clbAuftragEmpf.Size = New System.Drawing.Size(184, 45)
        Me.clbAuftragEmpf.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbAuftragSender)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(202, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(170, 67)
        Me.GroupBox5.TabIndex = 1019
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Auftraggeber"
        '
        'cmbAuftragSender
        '
        Me.cmbAuftragSender.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAuftragSender.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAuftragSender.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAuftragSender.DropDownHeight = 500
        Me.cmbAuftragSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAuftragSender.FormattingEnabled = True
        Me.cmbAuftragSender.IntegralHeight = False
        Me.cmbAuftragSender.ItemHeight = 16
        Me.cmbAuftragSender.Items.AddRange(New Object() {"LeitSt"})
        Me.cmbAuftragSender.Location = New System.Drawing.Point(4, 18)
        Me.cmbAuftragSender.Name = "cmbAuftragSender"
        Me.cmbAuftragSender.Size = New System.Drawing.Size(161, 24)
        Me.cmbAuftragSender.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.cmbBefWeg)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.btnZeitTermin60)
        Me.GroupBox6.Controls.Add(Me.btnZeitTermin30)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.btnZeitBeendetNow)
        Me.GroupBox6.Controls.Add(Me.txtZeitBeendet)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.btnZeitTermin15)
        Me.GroupBox6.Controls.Add(Me.txtZeitTermin)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.btnZeitErteiltNow)
        Me.GroupBox6.Controls.Add(Me.txtZeitErteilt)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.btnZeitErfasstNow)
        Me.GroupBox6.Controls.Add(Me.txtZeitErfasst)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 136)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(371, 110)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Zeiten"
        '
        'btnZeitTermin60
        '
        Me.btnZeitTermin60.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZeitTermin60.ForeColor = System.Drawing.Color.Red
        Me.btnZeitTermin60.Image = CType(resources.GetObject("btnZeitTermin60.Image"), System.Drawing.Image)
        Me.btnZeitTermin60.Location = New System.Drawing.Point(243, 82)
        Me.btnZeitTermin60.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZeitTermin60.Name = "btnZeitTermin60"
        Me.btnZeitTermin60.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitTermin60.TabIndex = 1027
        Me.btnZeitTermin60.TabStop = False
        Me.btnZeitTermin60.Text = "60"
        Me.ToolTip1.SetToolTip(Me.btnZeitTermin60, "In 60 Minuten")
        Me.btnZeitTermin60.UseVisualStyleBackColor = True
        '
        'btnZeitTermin30
        '
        Me.btnZeitTermin30.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZeitTermin30.ForeColor = System.Drawing.Color.Red
        Me.btnZeitTermin30.Image = CType(resources.GetObject("btnZeitTermin30.Image"), System.Drawing.Image)
        Me.btnZeitTermin30.Location = New System.Drawing.Point(219, 82)
        Me.btnZeitTermin30.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZeitTermin30.Name = "btnZeitTermin30"
        Me.btnZeitTermin30.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitTermin30.TabIndex = 1026
        Me.btnZeitTermin30.TabStop = False
        Me.btnZeitTermin30.Text = "30"
        Me.ToolTip1.SetToolTip(Me.btnZeitTermin30, "In 30 Minuten")
        Me.btnZeitTermin30.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 1024
        Me.Label4.Text = "Erledigt"
        '
        'btnZeitBeendetNow
        '
        Me.btnZeitBeendetNow.Image = CType(resources.GetObject("btnZeitBeendetNow.Image"), System.Drawing.Image)
        Me.btnZeitBeendetNow.Location = New System.Drawing.Point(195, 59)
        Me.btnZeitBeendetNow.Name = "btnZeitBeendetNow"
        Me.btnZeitBeendetNow.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitBeendetNow.TabIndex = 1025
        Me.btnZeitBeendetNow.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnZeitBeendetNow, "Jetzt!")
        Me.btnZeitBeendetNow.UseVisualStyleBackColor = True
        '
        'txtZeitBeendet
        '
        Me.txtZeitBeendet.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitBeendet.Location = New System.Drawing.Point(93, 59)
        Me.txtZeitBeendet.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtZeitBeendet.Name = "txtZeitBeendet"
        Me.txtZeitBeendet.Size = New System.Drawing.Size(98, 23)
        Me.txtZeitBeendet.TabIndex = 3
        Me.txtZeitBeendet.Text = "01.01.01 00:00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 1021
        Me.Label2.Text = "Termin"
        '
        'btnZeitTermin15
        '
        Me.btnZeitTermin15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZeitTermin15.ForeColor = System.Drawing.Color.Red
        Me.btnZeitTermin15.Image = CType(resources.GetObject("btnZeitTermin15.Image"), System.Drawing.Image)
        Me.btnZeitTermin15.Location = New System.Drawing.Point(195, 82)
        Me.btnZeitTermin15.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZeitTermin15.Name = "btnZeitTermin15"
        Me.btnZeitTermin15.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitTermin15.TabIndex = 1022
        Me.btnZeitTermin15.TabStop = False
        Me.btnZeitTermin15.Text = "15"
        Me.ToolTip1.SetToolTip(Me.btnZeitTermin15, "In 15 Minuten")
        Me.btnZeitTermin15.UseVisualStyleBackColor = True
        '
        'txtZeitTermin
        '
        Me.txtZeitTermin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitTermin.Location = New System.Drawing.Point(93, 82)
        Me.txtZeitTermin.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtZeitTermin.Name = "txtZeitTermin"
        Me.txtZeitTermin.Size = New System.Drawing.Size(98, 23)
        Me.txtZeitTermin.TabIndex = 4
        Me.txtZeitTermin.Text = "01.01.01 00:00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 17)
        Me.Label1.TabIndex = 1018
        Me.Label1.Text = "Übermittelt"
        '
        'btnZeitErteiltNow
        '
        Me.btnZeitErteiltNow.Image = CType(resources.GetObject("btnZeitErteiltNow.Image"), System.Drawing.Image)
        Me.btnZeitErteiltNow.Location = New System.Drawing.Point(195, 36)
        Me.btnZeitErteiltNow.Name = "btnZeitErteiltNow"
        Me.btnZeitErteiltNow.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitErteiltNow.TabIndex = 1019
        Me.btnZeitErteiltNow.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnZeitErteiltNow, "Jetzt!")
        Me.btnZeitErteiltNow.UseVisualStyleBackColor = True
        '
        'txtZeitErteilt
        '
        Me.txtZeitErteilt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitErteilt.Location = New System.Drawing.Point(93, 36)
        Me.txtZeitErteilt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtZeitErteilt.Name = "txtZeitErteilt"
        Me.txtZeitErteilt.Size = New System.Drawing.Size(98, 23)
        Me.txtZeitErteilt.TabIndex = 2
        Me.txtZeitErteilt.Text = "01.01.01 00:00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 17)
        Me.Label3.TabIndex = 1015
        Me.Label3.Text = "Erfasst"
        '
        'btnZeitErfasstNow
        '
        Me.btnZeitErfasstNow.Image = CType(resources.GetObject("btnZeitErfasstNow.Image"), System.Drawing.Image)
        Me.btnZeitErfasstNow.Location = New System.Drawing.Point(195, 13)
        Me.btnZeitErfasstNow.Name = "btnZeitErfasstNow"
        Me.btnZeitErfasstNow.Size = New System.Drawing.Size(24, 24)
        Me.btnZeitErfasstNow.TabIndex = 1016
        Me.btnZeitErfasstNow.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnZeitErfasstNow, "Jetzt!")
        Me.btnZeitErfasstNow.UseVisualStyleBackColor = True
        '
        'txtZeitErfasst
        '
        Me.txtZeitErfasst.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitErfasst.Location = New System.Drawing.Point(93, 13)
        Me.txtZeitErfasst.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtZeitErfasst.Name = "txtZeitErfasst"
        Me.txtZeitErfasst.Size = New System.Drawing.Size(98, 23)
        Me.txtZeitErfasst.TabIndex = 1
        Me.txtZeitErfasst.Text = "01.01.01 00:00"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtAuftrag)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(371, 63)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Auftragstext"
        '
        'txtAuftrag
        '
        Me.txtAuftrag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAuftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuftrag.Location = New System.Drawing.Point(3, 16)
        Me.txtAuftrag.Multiline = True
        Me.txtAuftrag.Name = "txtAuftrag"
        Me.txtAuftrag.Size = New System.Drawing.Size(365, 44)
        Me.txtAuftrag.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnInfoNeuZuEmpf)
        Me.GroupBox2.Controls.Add(Me.btnInfoNeuZuSender)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.txtInfoNeu)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 286)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(371, 49)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Meldung/Info hinzufügen"
        '
        'btnInfoNeuZuEmpf
        '
        Me.btnInfoNeuZuEmpf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfoNeuZuEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfoNeuZuEmpf.Location = New System.Drawing.Point(273, 15)
        Me.btnInfoNeuZuEmpf.Name = "btnInfoNeuZuEmpf"
        Me.btnInfoNeuZuEmpf.Size = New System.Drawing.Size(34, 26)
        Me.btnInfoNeuZuEmpf.TabIndex = 1
        Me.btnInfoNeuZuEmpf.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.btnInfoNeuZuEmpf, "Meldung zum Fahrzeug")
        Me.btnInfoNeuZuEmpf.UseVisualStyleBackColor = True
        '
        'btnInfoNeuZuSender
        '
        Me.btnInfoNeuZuSender.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfoNeuZuSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfoNeuZuSender.Location = New System.Drawing.Point(332, 15)
        Me.btnInfoNeuZuSender.Name = "btnInfoNeuZuSender"
        Me.btnInfoNeuZuSender.Size = New System.Drawing.Size(34, 26)
        Me.btnInfoNeuZuSender.TabIndex = 2
        Me.btnInfoNeuZuSender.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.btnInfoNeuZuSender, "Meldung vom Fahrzeug")
        Me.btnInfoNeuZuSender.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(307, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 28)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'txtInfoNeu
        '
        Me.txtInfoNeu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfoNeu.Location = New System.Drawing.Point(5, 14)
        Me.txtInfoNeu.Multiline = True
        Me.txtInfoNeu.Name = "txtInfoNeu"
        Me.txtInfoNeu.Size = New System.Drawing.Size(264, 32)
        Me.txtInfoNeu.TabIndex = 0
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.Image = CType(resources.GetObject("btnAbbrechen.Image"), System.Drawing.Image)
        Me.btnAbbrechen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbbrechen.Location = New System.Drawing.Point(229, 247)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(145, 36)
        Me.btnAbbrechen.TabIndex = 3
        Me.btnAbbrechen.Text = "   Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'btnOkay
        '
        Me.btnOkay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOkay.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkay.Image = CType(resources.GetObject("btnOkay.Image"), System.Drawing.Image)
        Me.btnOkay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOkay.Location = New System.Drawing.Point(74, 247)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(145, 36)
        Me.btnOkay.TabIndex = 2
        Me.btnOkay.Text = "    Übernehmen"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.txtAlleMeldungen)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 336)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(371, 98)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Meldungen zum Auftrag"
        '
        'txtAlleMeldungen
        '
        Me.txtAlleMeldungen.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlleMeldungen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAlleMeldungen.Location = New System.Drawing.Point(3, 16)
        Me.txtAlleMeldungen.Multiline = True
        Me.txtAlleMeldungen.Name = "txtAlleMeldungen"
        Me.txtAlleMeldungen.ReadOnly = True
        Me.txtAlleMeldungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAlleMeldungen.Size = New System.Drawing.Size(365, 79)
        Me.txtAlleMeldungen.TabIndex = 0
        Me.txtAlleMeldungen.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 2000
        '
        'cmbBefWeg
        '
        Me.cmbBefWeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBefWeg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbBefWeg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbBefWeg.DropDownHeight = 500
        Me.cmbBefWeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBefWeg.FormattingEnabled = True
        Me.cmbBefWeg.IntegralHeight = False
        Me.cmbBefWeg.ItemHeight = 16
        Me.cmbBefWeg.Items.AddRange(New Object() {"Funk", "Telefon", "Fax", "Melder", "E-Mail"})
        Me.cmbBefWeg.Location = New System.Drawing.Point(255, 37)
        Me.cmbBefWeg.Name = "cmbBefWeg"
        Me.cmbBefWeg.Size = New System.Drawing.Size(110, 24)
        Me.cmbBefWeg.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbBefWeg, "Beförderungsweg")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(225, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 1029
        Me.Label7.Text = "Weg"
        '
        'FrmEDokuAuftraege
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(868, 438)
        Me.Controls.Add(Me.SplAuftraege)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(850, 420)
        Me.Name = "FrmEDokuAuftraege"
        Me.Text = "Aufträge"
        Me.SplAuftraege.Panel1.ResumeLayout(False)
        Me.SplAuftraege.Panel2.ResumeLayout(False)
        Me.SplAuftraege.ResumeLayout(False)
        Me.SplAuftrLinks.Panel1.ResumeLayout(False)
        Me.SplAuftrLinks.Panel2.ResumeLayout(False)
        Me.SplAuftrLinks.ResumeLayout(False)
        Me.tlpAuftrListe.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tlpAuftragFzge.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpBeauftrEinheiten.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplAuftraege As SplitContainer
    Friend WithEvents SplAuftrLinks As SplitContainer
    Friend WithEvents tlpAuftrListe As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnNeu As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbnErledigt As RadioButton
    Friend WithEvents rbnOffen As RadioButton
    Friend WithEvents rbnAlle As RadioButton
    Friend WithEvents lvwAuftraege As ListView
    Friend WithEvents ColText As ColumnHeader
    Friend WithEvents ColEinheiten As ColumnHeader
    Friend WithEvents ColZeitErfasst As ColumnHeader
    Friend WithEvents ColZeitErteilt As ColumnHeader
    Friend WithEvents ColZeitTermin As ColumnHeader
    Friend WithEvents ColZeitErledigt As ColumnHeader
    Friend WithEvents rbnNichtZugewiesen As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnAbbrechen As Button
    Friend WithEvents btnOkay As Button
    Friend WithEvents btnInfoNeuZuEmpf As Button
    Friend WithEvents txtInfoNeu As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnInfoNeuZuSender As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents txtAuftrag As TextBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cmbAuftragSender As ComboBox
    Friend WithEvents grpBeauftrEinheiten As GroupBox
    Friend WithEvents clbAuftragEmpf As CheckedListBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents btnZeitTermin60 As Button
    Friend WithEvents btnZeitTermin30 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents btnZeitBeendetNow As Button
    Friend WithEvents txtZeitBeendet As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnZeitTermin15 As Button
    Friend WithEvents txtZeitTermin As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnZeitErteiltNow As Button
    Friend WithEvents txtZeitErteilt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnZeitErfasstNow As Button
    Friend WithEvents txtZeitErfasst As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents txtAlleMeldungen As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents tlpAuftragFzge As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lvwEinheitenFrei As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents lvwEinheitenAuftrag As ListView
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents cmbBefWeg As ComboBox
    Friend WithEvents Label7 As Label
End Class
