<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTEL_Meldung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTEL_Meldung))
        Me.grpTyp = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungTyp = New System.Windows.Forms.ComboBox()
        Me.grpSender = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungSender = New System.Windows.Forms.ComboBox()
        Me.grpEmpf = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungEmpf = New System.Windows.Forms.ComboBox()
        Me.grpAbschnitt = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungAbschnitt = New System.Windows.Forms.ComboBox()
        Me.grpMeldung = New System.Windows.Forms.GroupBox()
        Me.cmbMeldungText = New System.Windows.Forms.ComboBox()
        Me.tlpZeile1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpZeile2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDatum = New System.Windows.Forms.GroupBox()
        Me.txtDatum = New System.Windows.Forms.TextBox()
        Me.grpZeit = New System.Windows.Forms.GroupBox()
        Me.txtZeit = New System.Windows.Forms.TextBox()
        Me.chkZeitAktuell = New System.Windows.Forms.CheckBox()
        Me.tlpZeile3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpSpalte1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpZeileEinsatz = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAnTelEinsatz = New System.Windows.Forms.CheckBox()
        Me.grpEinsatz = New System.Windows.Forms.GroupBox()
        Me.cmbEinsatz = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMeldungAdd = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSDSsenden = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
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
        Me.tlpZeileEinsatz.SuspendLayout()
        Me.grpEinsatz.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTyp
        '
        Me.grpTyp.Controls.Add(Me.cmbMeldungTyp)
        Me.grpTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTyp.Location = New System.Drawing.Point(3, 3)
        Me.grpTyp.Name = "grpTyp"
        Me.grpTyp.Size = New System.Drawing.Size(229, 46)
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
        Me.cmbMeldungTyp.ItemHeight = 20
        Me.cmbMeldungTyp.Items.AddRange(New Object() {"Lage", "Info", "Auftrag", "Frage"})
        Me.cmbMeldungTyp.Location = New System.Drawing.Point(3, 16)
        Me.cmbMeldungTyp.Name = "cmbMeldungTyp"
        Me.cmbMeldungTyp.Size = New System.Drawing.Size(223, 28)
        Me.cmbMeldungTyp.TabIndex = 0
        '
        'grpSender
        '
        Me.grpSender.Controls.Add(Me.cmbMeldungSender)
        Me.grpSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSender.Location = New System.Drawing.Point(238, 3)
        Me.grpSender.Name = "grpSender"
        Me.grpSender.Size = New System.Drawing.Size(269, 46)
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
        Me.cmbMeldungSender.ItemHeight = 20
        Me.cmbMeldungSender.Items.AddRange(New Object() {"Lst", "120/11", "120/22", "120/38", "120/44"})
        Me.cmbMeldungSender.Location = New System.Drawing.Point(3, 16)
        Me.cmbMeldungSender.Name = "cmbMeldungSender"
        Me.cmbMeldungSender.Size = New System.Drawing.Size(263, 28)
        Me.cmbMeldungSender.TabIndex = 0
        '
        'grpEmpf
        '
        Me.grpEmpf.Controls.Add(Me.cmbMeldungEmpf)
        Me.grpEmpf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEmpf.Location = New System.Drawing.Point(513, 3)
        Me.grpEmpf.Name = "grpEmpf"
        Me.grpEmpf.Size = New System.Drawing.Size(270, 46)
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
        Me.cmbMeldungEmpf.ItemHeight = 20
        Me.cmbMeldungEmpf.Items.AddRange(New Object() {"Lst", "120/44"})
        Me.cmbMeldungEmpf.Location = New System.Drawing.Point(3, 16)
        Me.cmbMeldungEmpf.Name = "cmbMeldungEmpf"
        Me.cmbMeldungEmpf.Size = New System.Drawing.Size(264, 28)
        Me.cmbMeldungEmpf.TabIndex = 0
        '
        'grpAbschnitt
        '
        Me.grpAbschnitt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAbschnitt.Controls.Add(Me.cmbMeldungAbschnitt)
        Me.grpAbschnitt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAbschnitt.Location = New System.Drawing.Point(3, 3)
        Me.grpAbschnitt.Name = "grpAbschnitt"
        Me.grpAbschnitt.Size = New System.Drawing.Size(261, 46)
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
        Me.cmbMeldungAbschnitt.ItemHeight = 20
        Me.cmbMeldungAbschnitt.Items.AddRange(New Object() {"0: Gesamt", "1: Außen", "2: Innen", "3:", "4:"})
        Me.cmbMeldungAbschnitt.Location = New System.Drawing.Point(3, 16)
        Me.cmbMeldungAbschnitt.Name = "cmbMeldungAbschnitt"
        Me.cmbMeldungAbschnitt.Size = New System.Drawing.Size(255, 28)
        Me.cmbMeldungAbschnitt.TabIndex = 0
        '
        'grpMeldung
        '
        Me.grpMeldung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMeldung.Controls.Add(Me.cmbMeldungText)
        Me.grpMeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMeldung.Location = New System.Drawing.Point(3, 3)
        Me.grpMeldung.Name = "grpMeldung"
        Me.grpMeldung.Size = New System.Drawing.Size(780, 49)
        Me.grpMeldung.TabIndex = 0
        Me.grpMeldung.TabStop = False
        Me.grpMeldung.Text = "Meldung / Text"
        '
        'cmbMeldungText
        '
        Me.cmbMeldungText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeldungText.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeldungText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMeldungText.DropDownHeight = 500
        Me.cmbMeldungText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeldungText.FormattingEnabled = True
        Me.cmbMeldungText.IntegralHeight = False
        Me.cmbMeldungText.ItemHeight = 20
        Me.cmbMeldungText.Items.AddRange(New Object() {"Feuer aus", "Keine weiteren Kräfte", "Einsatz beendet"})
        Me.cmbMeldungText.Location = New System.Drawing.Point(3, 16)
        Me.cmbMeldungText.Name = "cmbMeldungText"
        Me.cmbMeldungText.Size = New System.Drawing.Size(774, 28)
        Me.cmbMeldungText.TabIndex = 0
        '
        'tlpZeile1
        '
        Me.tlpZeile1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpZeile1.ColumnCount = 3
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpZeile1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpZeile1.Controls.Add(Me.grpTyp, 0, 0)
        Me.tlpZeile1.Controls.Add(Me.grpSender, 1, 0)
        Me.tlpZeile1.Controls.Add(Me.grpEmpf, 2, 0)
        Me.tlpZeile1.Location = New System.Drawing.Point(3, 61)
        Me.tlpZeile1.Name = "tlpZeile1"
        Me.tlpZeile1.RowCount = 1
        Me.tlpZeile1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeile1.Size = New System.Drawing.Size(786, 52)
        Me.tlpZeile1.TabIndex = 0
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
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpZeile2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.510638!))
        Me.tlpZeile2.Controls.Add(Me.grpDatum, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.grpZeit, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.grpAbschnitt, 0, 0)
        Me.tlpZeile2.Controls.Add(Me.chkZeitAktuell, 3, 0)
        Me.tlpZeile2.Location = New System.Drawing.Point(3, 119)
        Me.tlpZeile2.Name = "tlpZeile2"
        Me.tlpZeile2.RowCount = 1
        Me.tlpZeile2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeile2.Size = New System.Drawing.Size(786, 52)
        Me.tlpZeile2.TabIndex = 1
        '
        'grpDatum
        '
        Me.grpDatum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDatum.Controls.Add(Me.txtDatum)
        Me.grpDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDatum.Location = New System.Drawing.Point(438, 3)
        Me.grpDatum.Name = "grpDatum"
        Me.grpDatum.Size = New System.Drawing.Size(162, 46)
        Me.grpDatum.TabIndex = 2
        Me.grpDatum.TabStop = False
        Me.grpDatum.Text = "Datum"
        '
        'txtDatum
        '
        Me.txtDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatum.Location = New System.Drawing.Point(3, 16)
        Me.txtDatum.MaxLength = 10
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(156, 26)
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
        Me.grpZeit.Location = New System.Drawing.Point(270, 3)
        Me.grpZeit.Name = "grpZeit"
        Me.grpZeit.Size = New System.Drawing.Size(162, 46)
        Me.grpZeit.TabIndex = 1
        Me.grpZeit.TabStop = False
        Me.grpZeit.Text = "Zeit"
        '
        'txtZeit
        '
        Me.txtZeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeit.Location = New System.Drawing.Point(3, 16)
        Me.txtZeit.MaxLength = 8
        Me.txtZeit.Name = "txtZeit"
        Me.txtZeit.Size = New System.Drawing.Size(156, 26)
        Me.txtZeit.TabIndex = 0
        Me.txtZeit.Text = "00:00"
        '
        'chkZeitAktuell
        '
        Me.chkZeitAktuell.AutoSize = True
        Me.chkZeitAktuell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkZeitAktuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZeitAktuell.Location = New System.Drawing.Point(606, 3)
        Me.chkZeitAktuell.Name = "chkZeitAktuell"
        Me.chkZeitAktuell.Size = New System.Drawing.Size(119, 46)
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
        Me.tlpZeile3.Location = New System.Drawing.Point(3, 177)
        Me.tlpZeile3.Name = "tlpZeile3"
        Me.tlpZeile3.RowCount = 1
        Me.tlpZeile3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpZeile3.Size = New System.Drawing.Size(786, 55)
        Me.tlpZeile3.TabIndex = 2
        '
        'tlpSpalte1
        '
        Me.tlpSpalte1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpSpalte1.ColumnCount = 1
        Me.tlpSpalte1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile3, 0, 3)
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile2, 0, 2)
        Me.tlpSpalte1.Controls.Add(Me.tlpZeile1, 0, 1)
        Me.tlpSpalte1.Controls.Add(Me.tlpZeileEinsatz, 0, 0)
        Me.tlpSpalte1.Location = New System.Drawing.Point(4, 4)
        Me.tlpSpalte1.Name = "tlpSpalte1"
        Me.tlpSpalte1.RowCount = 4
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSpalte1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSpalte1.Size = New System.Drawing.Size(792, 235)
        Me.tlpSpalte1.TabIndex = 0
        '
        'tlpZeileEinsatz
        '
        Me.tlpZeileEinsatz.ColumnCount = 2
        Me.tlpZeileEinsatz.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeileEinsatz.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpZeileEinsatz.Controls.Add(Me.chkAnTelEinsatz, 0, 0)
        Me.tlpZeileEinsatz.Controls.Add(Me.grpEinsatz, 0, 0)
        Me.tlpZeileEinsatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpZeileEinsatz.Location = New System.Drawing.Point(3, 3)
        Me.tlpZeileEinsatz.Name = "tlpZeileEinsatz"
        Me.tlpZeileEinsatz.RowCount = 1
        Me.tlpZeileEinsatz.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpZeileEinsatz.Size = New System.Drawing.Size(786, 52)
        Me.tlpZeileEinsatz.TabIndex = 3
        '
        'chkAnTelEinsatz
        '
        Me.chkAnTelEinsatz.AutoSize = True
        Me.chkAnTelEinsatz.Checked = True
        Me.chkAnTelEinsatz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAnTelEinsatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAnTelEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnTelEinsatz.Location = New System.Drawing.Point(639, 3)
        Me.chkAnTelEinsatz.Name = "chkAnTelEinsatz"
        Me.chkAnTelEinsatz.Size = New System.Drawing.Size(144, 46)
        Me.chkAnTelEinsatz.TabIndex = 4
        Me.chkAnTelEinsatz.Text = "Auch an TEL-Einsatz senden"
        Me.chkAnTelEinsatz.UseVisualStyleBackColor = True
        '
        'grpEinsatz
        '
        Me.grpEinsatz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEinsatz.Controls.Add(Me.cmbEinsatz)
        Me.grpEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEinsatz.Location = New System.Drawing.Point(3, 3)
        Me.grpEinsatz.Name = "grpEinsatz"
        Me.grpEinsatz.Size = New System.Drawing.Size(630, 46)
        Me.grpEinsatz.TabIndex = 1
        Me.grpEinsatz.TabStop = False
        Me.grpEinsatz.Text = "Meldung erfassen zu diesem Einsatz:"
        '
        'cmbEinsatz
        '
        Me.cmbEinsatz.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbEinsatz.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbEinsatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbEinsatz.DropDownHeight = 500
        Me.cmbEinsatz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEinsatz.FormattingEnabled = True
        Me.cmbEinsatz.IntegralHeight = False
        Me.cmbEinsatz.ItemHeight = 20
        Me.cmbEinsatz.Items.AddRange(New Object() {"ALLE", "TEL-Einsatz"})
        Me.cmbEinsatz.Location = New System.Drawing.Point(3, 16)
        Me.cmbEinsatz.MaxDropDownItems = 12
        Me.cmbEinsatz.Name = "cmbEinsatz"
        Me.cmbEinsatz.Size = New System.Drawing.Size(624, 28)
        Me.cmbEinsatz.TabIndex = 0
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
        'btnMeldungAdd
        '
        Me.btnMeldungAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeldungAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.btnMeldungAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnMeldungAdd.Location = New System.Drawing.Point(802, 115)
        Me.btnMeldungAdd.Name = "btnMeldungAdd"
        Me.btnMeldungAdd.Size = New System.Drawing.Size(98, 51)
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
        Me.btnClose.Location = New System.Drawing.Point(802, 183)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(98, 51)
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
        Me.btnSDSsenden.Location = New System.Drawing.Point(802, 68)
        Me.btnSDSsenden.Name = "btnSDSsenden"
        Me.btnSDSsenden.Size = New System.Drawing.Size(98, 35)
        Me.btnSDSsenden.TabIndex = 5
        Me.btnSDSsenden.Tag = "XXXXXXXXXXXX"
        Me.btnSDSsenden.Text = "SDS"
        Me.ToolTip1.SetToolTip(Me.btnSDSsenden, "SDS an Empfänger senden")
        Me.btnSDSsenden.UseVisualStyleBackColor = False
        Me.btnSDSsenden.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(54, 94)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Typ"
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.DropDownHeight = 500
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.IntegralHeight = False
        Me.ComboBox1.ItemHeight = 20
        Me.ComboBox1.Items.AddRange(New Object() {"Lage", "Info", "Auftrag", "Frage"})
        Me.ComboBox1.Location = New System.Drawing.Point(3, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(48, 28)
        Me.ComboBox1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(243, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(275, 31)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sender"
        '
        'ComboBox2
        '
        Me.ComboBox2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2.DropDownHeight = 500
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.IntegralHeight = False
        Me.ComboBox2.ItemHeight = 20
        Me.ComboBox2.Items.AddRange(New Object() {"Lst", "120/11", "120/22", "120/38", "120/44"})
        Me.ComboBox2.Location = New System.Drawing.Point(3, 16)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(269, 28)
        Me.ComboBox2.TabIndex = 0
        '
        'FrmTEL_Meldung
        '
        Me.AcceptButton = Me.btnMeldungAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(903, 242)
        Me.Controls.Add(Me.btnSDSsenden)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMeldungAdd)
        Me.Controls.Add(Me.tlpSpalte1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 280)
        Me.Name = "FrmTEL_Meldung"
        Me.Tag = "Einsatz"
        Me.Text = "TEL Meldungen Erfassen"
        Me.grpTyp.ResumeLayout(False)
        Me.grpSender.ResumeLayout(False)
        Me.grpEmpf.ResumeLayout(False)
        Me.grpAbschnitt.ResumeLayout(False)
        Me.grpMeldung.ResumeLayout(False)
        Me.tlpZeile1.ResumeLayout(False)
        Me.tlpZeile2.ResumeLayout(False)
        Me.tlpZeile2.PerformLayout()
        Me.grpDatum.ResumeLayout(False)
        Me.grpDatum.PerformLayout()
        Me.grpZeit.ResumeLayout(False)
        Me.grpZeit.PerformLayout()
        Me.tlpZeile3.ResumeLayout(False)
        Me.tlpSpalte1.ResumeLayout(False)
        Me.tlpZeileEinsatz.ResumeLayout(False)
        Me.tlpZeileEinsatz.PerformLayout()
        Me.grpEinsatz.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpTyp As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMeldungTyp As System.Windows.Forms.ComboBox
    Friend WithEvents grpSender As System.Windows.Forms.GroupBox
    Friend WithEvents grpEmpf As System.Windows.Forms.GroupBox
    Friend WithEvents grpAbschnitt As System.Windows.Forms.GroupBox
    Friend WithEvents grpMeldung As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMeldungText As System.Windows.Forms.ComboBox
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
    Friend WithEvents btnMeldungAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpDatum As System.Windows.Forms.GroupBox
    Friend WithEvents txtDatum As System.Windows.Forms.TextBox
    Friend WithEvents tlpZeileEinsatz As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents grpEinsatz As System.Windows.Forms.GroupBox
    Friend WithEvents cmbEinsatz As System.Windows.Forms.ComboBox
    Friend WithEvents chkAnTelEinsatz As System.Windows.Forms.CheckBox
    Friend WithEvents btnSDSsenden As System.Windows.Forms.Button
End Class
