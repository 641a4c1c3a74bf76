<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuMeldungEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuMeldungEdit))
        Me.grpTyp = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungTyp = New System.Windows.Forms.ComboBox()
        Me.grpSender = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungSender = New System.Windows.Forms.ComboBox()
        Me.grpEmpf = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungEmpf = New System.Windows.Forms.ComboBox()
        Me.grpAbschnitt = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungAbschnitt = New System.Windows.Forms.ComboBox()
        Me.grpMeldung = New System.Windows.Forms.GroupBox()
        Me.txtMeldungText = New System.Windows.Forms.TextBox()
        Me.tlpZeile1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSEtauschen = New System.Windows.Forms.Button()
        Me.tlpZeile2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDatum = New System.Windows.Forms.GroupBox()
        Me.txtDatum = New System.Windows.Forms.TextBox()
        Me.grpZeit = New System.Windows.Forms.GroupBox()
        Me.txtZeit = New System.Windows.Forms.TextBox()
        Me.chkZeitAktuell = New System.Windows.Forms.CheckBox()
        Me.tlpZeile3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpSpalte1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnStayOnTop = New System.Windows.Forms.Button()
        Me.btnMeldungAdd = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSDSsenden = New System.Windows.Forms.Button()
        Me.grpTyp.SuspendLayout()
        Me.grpSender.SuspendLayout()
        Me.grpEmpf.SuspendLayout()
        Me.grpAbschnitt.SuspendLayout()
        Me.grpMeldung.SuspendLayout()
        Me.tlpZeile1.SuspendLayout()
        Me.tlpZeile2.SuspendLayout()
        Me.grpDatum.SuspendLayout()
        Me.grpZeit.SuspendLayout()
        Me.tlpZeile3.SuspendLayout()
        Me.tlpSpalte1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTyp
        '
        Me.grpTyp.Controls.Add(Me.cmbMeldungTyp)
        Me.grpTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTyp.Location = New System.Drawing.Point(4, 5)
        Me.grpTyp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpTyp.Name = "grpTyp"
        Me.grpTyp.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpTyp.Size = New System.Drawing.Size(338, 67)
        Me.grpTyp.TabIndex = 0
        Me.grpTyp.TabStop = False
        Me.grpTyp.Text = "Typ"
        '
        'cmbMeldungTyp
        '
        Me.cmbMeldungTyp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungTyp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungTyp.DropDownHeight = 500
        Me.cmbMeldungTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungTyp.FormattingEnabled = True
        Me.cmbMeldungTyp.IntegralHeight = False
        Me.cmbMeldungTyp.ItemHeight = 25
        Me.cmbMeldungTyp.Items.AddRange(New Object() {"Lage", "Info", "Auftrag", "Frage"})
        Me.cmbMeldungTyp.Location = New System.Drawing.Point(4, 21)
        Me.cmbMeldungTyp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbMeldungTyp.Name = "cmbMeldungTyp"
        Me.cmbMeldungTyp.Size = New System.Drawing.Size(330, 33)
        Me.cmbMeldungTyp.TabIndex = 0
        '
        'grpSender
        '
        Me.grpSender.Controls.Add(Me.cmbMeldungSender)
        Me.grpSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSender.Location = New System.Drawing.Point(350, 5)
        Me.grpSender.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpSender.Name = "grpSender"
        Me.grpSender.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpSender.Size = New System.Drawing.Size(396, 67)
        Me.grpSender.TabIndex = 1
        Me.grpSender.TabStop = False
        Me.grpSender.Text = "Sender"
        '
        'cmbMeldungSender
        '
        Me.cmbMeldungSender.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungSender.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungSender.DropDownHeight = 500
        Me.cmbMeldungSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungSender.FormattingEnabled = True
        Me.cmbMeldungSender.IntegralHeight = False
        Me.cmbMeldungSender.ItemHeight = 25
        Me.cmbMeldungSender.Items.AddRange(New Object() {"Lst", "120/11", "120/22", "120/38", "120/44"})
        Me.cmbMeldungSender.Location = New System.Drawing.Point(4, 21)
        Me.cmbMeldungSender.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbMeldungSender.Name = "cmbMeldungSender"
        Me.cmbMeldungSender.Size = New System.Drawing.Size(388, 33)
        Me.cmbMeldungSender.TabIndex = 0
        '
        'grpEmpf
        '
        Me.grpEmpf.Controls.Add(Me.cmbMeldungEmpf)
        Me.grpEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEmpf.Location = New System.Drawing.Point(793, 5)
        Me.grpEmpf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpEmpf.Name = "grpEmpf"
        Me.grpEmpf.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpEmpf.Size = New System.Drawing.Size(398, 67)
        Me.grpEmpf.TabIndex = 2
        Me.grpEmpf.TabStop = False
        Me.grpEmpf.Text = "Empfänger"
        '
        'cmbMeldungEmpf
        '
        Me.cmbMeldungEmpf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungEmpf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungEmpf.DropDownHeight = 500
        Me.cmbMeldungEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungEmpf.FormattingEnabled = True
        Me.cmbMeldungEmpf.IntegralHeight = False
        Me.cmbMeldungEmpf.ItemHeight = 25
        Me.cmbMeldungEmpf.Items.AddRange(New Object() {"Lst", "120/44"})
        Me.cmbMeldungEmpf.Location = New System.Drawing.Point(4, 21)
        Me.cmbMeldungEmpf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbMeldungEmpf.Name = "cmbMeldungEmpf"
        Me.cmbMeldungEmpf.Size = New System.Drawing.Size(390, 33)
        Me.cmbMeldungEmpf.TabIndex = 0
        '
        'grpAbschnitt
        '
        Me.grpAbschnitt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAbschnitt.Controls.Add(Me.cmbMeldungAbschnitt)
        Me.grpAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAbschnitt.Location = New System.Drawing.Point(4, 5)
        Me.grpAbschnitt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpAbschnitt.Name = "grpAbschnitt"
        Me.grpAbschnitt.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpAbschnitt.Size = New System.Drawing.Size(399, 67)
        Me.grpAbschnitt.TabIndex = 0
        Me.grpAbschnitt.TabStop = False
        Me.grpAbschnitt.Text = "Abschnitt"
        '
        'cmbMeldungAbschnitt
        '
        Me.cmbMeldungAbschnitt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungAbschnitt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungAbschnitt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungAbschnitt.DropDownHeight = 500
        Me.cmbMeldungAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungAbschnitt.FormattingEnabled = True
        Me.cmbMeldungAbschnitt.IntegralHeight = False
        Me.cmbMeldungAbschnitt.ItemHeight = 25
        Me.cmbMeldungAbschnitt.Items.AddRange(New Object() {"0: Gesamt", "1: Außen", "2: Innen", "3:", "4:"})
        Me.cmbMeldungAbschnitt.Location = New System.Drawing.Point(4, 21)
        Me.cmbMeldungAbschnitt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbMeldungAbschnitt.Name = "cmbMeldungAbschnitt"
        Me.cmbMeldungAbschnitt.Size = New System.Drawing.Size(391, 33)
        Me.cmbMeldungAbschnitt.TabIndex = 0
        '
        'grpMeldung
        '
        Me.grpMeldung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMeldung.Controls.Add(Me.txtMeldungText)
        Me.grpMeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMeldung.Location = New System.Drawing.Point(4, 5)
        Me.grpMeldung.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpMeldung.Name = "grpMeldung"
        Me.grpMeldung.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpMeldung.Size = New System.Drawing.Size(1187, 156)
        Me.grpMeldung.TabIndex = 0
        Me.grpMeldung.TabStop = False
        Me.grpMeldung.Text = "Meldung / Text"
        '
        'txtMeldungText
        '
        Me.txtMeldungText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMeldungText.Location = New System.Drawing.Point(7, 27)
        Me.txtMeldungText.MaxLength = 1400
        Me.txtMeldungText.Multiline = True
        Me.txtMeldungText.Name = "txtMeldungText"
        Me.txtMeldungText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMeldungText.Size = New System.Drawing.Size(1173, 121)
        Me.txtMeldungText.TabIndex = 1
        '
        'tlpZeile1
        '
        Me.tlpZeile1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpZeile1.ColumnCount = 4
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpZeile1.Controls.Add(Me.grpTyp, 0, 0)
        Me.tlpZeile1.Controls.Add(Me.grpSender, 1, 0)
        Me.tlpZeile1.Controls.Add(Me.grpEmpf, 3, 0)
        Me.tlpZeile1.Controls.Add(Me.btnSEtauschen, 2, 0)
        Me.tlpZeile1.Location = New System.Drawing.Point(4, 5)
        Me.tlpZeile1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlpZeile1.Name = "tlpZeile1"
        Me.tlpZeile1.RowCount = 1
        Me.tlpZeile1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeile1.Size = New System.Drawing.Size(1195, 77)
        Me.tlpZeile1.TabIndex = 0
        '
        'btnSEtauschen
        '
        Me.btnSEtauschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnSEtauschen.FlatAppearance.BorderSize = 0
        Me.btnSEtauschen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnSEtauschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSEtauschen.Image = CType(resources.GetObject("btnSEtauschen.Image"), System.Drawing.Image)
        Me.btnSEtauschen.Location = New System.Drawing.Point(751, 0)
        Me.btnSEtauschen.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnSEtauschen.Name = "btnSEtauschen"
        Me.btnSEtauschen.Size = New System.Drawing.Size(33, 77)
        Me.btnSEtauschen.TabIndex = 3
        Me.btnSEtauschen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnSEtauschen, "Sender/Empfänger tauschen")
        Me.btnSEtauschen.UseVisualStyleBackColor = True
        '
        'tlpZeile2
        '
        Me.tlpZeile2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpZeile2.ColumnCount = 5
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.42553!))
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.53192!))
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.53192!))
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.510638!))
        Me.tlpZeile2.Controls.Add(Me.grpDatum, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.grpZeit, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.grpAbschnitt, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.chkZeitAktuell, 3, 0)
        Me.tlpZeile2.Location = New System.Drawing.Point(4, 92)
        Me.tlpZeile2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlpZeile2.Name = "tlpZeile2"
        Me.tlpZeile2.RowCount = 1
        Me.tlpZeile2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeile2.Size = New System.Drawing.Size(1195, 77)
        Me.tlpZeile2.TabIndex = 1
        '
        'grpDatum
        '
        Me.grpDatum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDatum.Controls.Add(Me.txtDatum)
        Me.grpDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDatum.Location = New System.Drawing.Point(668, 5)
        Me.grpDatum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpDatum.Name = "grpDatum"
        Me.grpDatum.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpDatum.Size = New System.Drawing.Size(249, 67)
        Me.grpDatum.TabIndex = 2
        Me.grpDatum.TabStop = False
        Me.grpDatum.Text = "Datum"
        '
        'txtDatum
        '
        Me.txtDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatum.Location = New System.Drawing.Point(4, 21)
        Me.txtDatum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDatum.MaxLength = 10
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(241, 30)
        Me.txtDatum.TabIndex = 0
        Me.txtDatum.Text = "01.01.01"
        '
        'grpZeit
        '
        Me.grpZeit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpZeit.Controls.Add(Me.txtZeit)
        Me.grpZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpZeit.Location = New System.Drawing.Point(411, 5)
        Me.grpZeit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpZeit.Name = "grpZeit"
        Me.grpZeit.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpZeit.Size = New System.Drawing.Size(249, 67)
        Me.grpZeit.TabIndex = 1
        Me.grpZeit.TabStop = False
        Me.grpZeit.Text = "Zeit"
        '
        'txtZeit
        '
        Me.txtZeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeit.Location = New System.Drawing.Point(4, 21)
        Me.txtZeit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtZeit.MaxLength = 8
        Me.txtZeit.Name = "txtZeit"
        Me.txtZeit.Size = New System.Drawing.Size(241, 30)
        Me.txtZeit.TabIndex = 0
        Me.txtZeit.Text = "00:00"
        '
        'chkZeitAktuell
        '
        Me.chkZeitAktuell.AutoSize = True
        Me.chkZeitAktuell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkZeitAktuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZeitAktuell.Location = New System.Drawing.Point(925, 5)
        Me.chkZeitAktuell.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkZeitAktuell.Name = "chkZeitAktuell"
        Me.chkZeitAktuell.Size = New System.Drawing.Size(180, 67)
        Me.chkZeitAktuell.TabIndex = 3
        Me.chkZeitAktuell.Text = "Aktuelle Zeit verwenden"
        Me.chkZeitAktuell.UseVisualStyleBackColor = True
        '
        'tlpZeile3
        '
        Me.tlpZeile3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpZeile3.ColumnCount = 1
        Me.tlpZeile3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.56604!))
        Me.tlpZeile3.Controls.Add(Me.grpMeldung, 0, 0)
        Me.tlpZeile3.Location = New System.Drawing.Point(4, 179)
        Me.tlpZeile3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlpZeile3.Name = "tlpZeile3"
        Me.tlpZeile3.RowCount = 1
        Me.tlpZeile3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpZeile3.Size = New System.Drawing.Size(1195, 166)
        Me.tlpZeile3.TabIndex = 2
        '
        'tlpSpalte1
        '
        Me.tlpSpalte1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpSpalte1.ColumnCount = 1
        Me.tlpSpalte1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile1, 0, 0)
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile3, 0, 2)
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile2, 0, 1)
        Me.tlpSpalte1.Location = New System.Drawing.Point(6, 6)
        Me.tlpSpalte1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlpSpalte1.Name = "tlpSpalte1"
        Me.tlpSpalte1.RowCount = 3
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSpalte1.Size = New System.Drawing.Size(1203, 350)
        Me.tlpSpalte1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        '
        'btnStayOnTop
        '
        Me.btnStayOnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStayOnTop.Image = My.Resources.Resources.Pin_weiss
        Me.btnStayOnTop.Location = New System.Drawing.Point(1307, 6)
        Me.btnStayOnTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnStayOnTop.Name = "btnStayOnTop"
        Me.btnStayOnTop.Size = New System.Drawing.Size(51, 51)
        Me.btnStayOnTop.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnStayOnTop, "Immer im Vordergrund")
        Me.btnStayOnTop.UseVisualStyleBackColor = True
        '
        'btnMeldungAdd
        '
        Me.btnMeldungAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeldungAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.btnMeldungAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldungAdd.Location = New System.Drawing.Point(1214, 190)
        Me.btnMeldungAdd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnMeldungAdd.Name = "btnMeldungAdd"
        Me.btnMeldungAdd.Size = New System.Drawing.Size(147, 78)
        Me.btnMeldungAdd.TabIndex = 1
        Me.btnMeldungAdd.Text = "Speichern"
        Me.ToolTip1.SetToolTip(Me.btnMeldungAdd, "Meldung Anlegen")
        Me.btnMeldungAdd.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(1214, 278)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(147, 78)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Schließen"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Fenster Schließen")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSDSsenden
        '
        Me.btnSDSsenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSDSsenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSDSsenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSDSsenden.Location = New System.Drawing.Point(1214, 135)
        Me.btnSDSsenden.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSDSsenden.Name = "btnSDSsenden"
        Me.btnSDSsenden.Size = New System.Drawing.Size(147, 46)
        Me.btnSDSsenden.TabIndex = 4
        Me.btnSDSsenden.Tag = "XXXXXXXXXXXX"
        Me.btnSDSsenden.Text = "SDS"
        Me.ToolTip1.SetToolTip(Me.btnSDSsenden, "SDS an Empfänger senden")
        Me.btnSDSsenden.UseVisualStyleBackColor = False
        Me.btnSDSsenden.Visible = False
        '
        'FrmEDokuMeldungEdit
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1365, 361)
        Me.Controls.Add(Me.btnSDSsenden)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMeldungAdd)
        Me.Controls.Add(Me.btnStayOnTop)
        Me.Controls.Add(Me.tlpSpalte1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(739, 336)
        Me.Name = "FrmEDokuMeldungEdit"
        Me.Text = "Meldungen Erfassen"
        Me.grpTyp.ResumeLayout(False)
        Me.grpSender.ResumeLayout(False)
        Me.grpEmpf.ResumeLayout(False)
        Me.grpAbschnitt.ResumeLayout(False)
        Me.grpMeldung.ResumeLayout(False)
        Me.grpMeldung.PerformLayout()
        Me.tlpZeile1.ResumeLayout(False)
        Me.tlpZeile2.ResumeLayout(False)
        Me.tlpZeile2.PerformLayout()
        Me.grpDatum.ResumeLayout(False)
        Me.grpDatum.PerformLayout()
        Me.grpZeit.ResumeLayout(False)
        Me.grpZeit.PerformLayout()
        Me.tlpZeile3.ResumeLayout(False)
        Me.tlpSpalte1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpTyp As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMeldungTyp As System.Windows.Forms.ComboBox
    Friend WithEvents grpSender As System.Windows.Forms.GroupBox
    Friend WithEvents grpEmpf As System.Windows.Forms.GroupBox
    Friend WithEvents grpAbschnitt As System.Windows.Forms.GroupBox
    Friend WithEvents grpMeldung As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMeldungSender As System.Windows.Forms.ComboBox
    Friend WithEvents tlpZeile1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpZeile2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpZeile3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpSpalte1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbMeldungEmpf As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMeldungAbschnitt As System.Windows.Forms.ComboBox
    Friend WithEvents grpZeit As System.Windows.Forms.GroupBox
    Friend WithEvents txtZeit As System.Windows.Forms.TextBox
    Friend WithEvents chkZeitAktuell As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnStayOnTop As System.Windows.Forms.Button
    Friend WithEvents btnMeldungAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpDatum As System.Windows.Forms.GroupBox
    Friend WithEvents txtDatum As System.Windows.Forms.TextBox
    Friend WithEvents btnSEtauschen As System.Windows.Forms.Button
    Friend WithEvents btnSDSsenden As System.Windows.Forms.Button
    Friend WithEvents txtMeldungText As System.Windows.Forms.TextBox
End Class
