<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuPatienten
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuPatienten))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lvwPatienten = New System.Windows.Forms.ListView()
        Me.ColNr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitEin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZeitAus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColNachname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColVorname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColGeschlecht = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColKategorie = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColVerlMuster = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAdr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTelefon = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColFzg = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAbschnitt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTransportZiel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTransportart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColVerbleib = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBemerkung = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpGeschlecht = New System.Windows.Forms.GroupBox()
        Me.rbnGeschlechtU = New System.Windows.Forms.RadioButton()
        Me.rbnGeschlechtW = New System.Windows.Forms.RadioButton()
        Me.rbnGeschlechtM = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTelefon = New System.Windows.Forms.TextBox()
        Me.btnZeitAusgangNow = New System.Windows.Forms.Button()
        Me.btnZeitEingangNow = New System.Windows.Forms.Button()
        Me.txtZeitAusgang = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtZeitEingang = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rbnOÜ = New System.Windows.Forms.RadioButton()
        Me.rbnExitus = New System.Windows.Forms.RadioButton()
        Me.rbnSchwer = New System.Windows.Forms.RadioButton()
        Me.rbnMittel = New System.Windows.Forms.RadioButton()
        Me.rbnLeicht = New System.Windows.Forms.RadioButton()
        Me.rbnUnverletzt = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVerbleib = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTransportart = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTransportziel = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbAbschnitt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbEinheit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVerletzungsmuster = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAdresse = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNachname = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNummer = New System.Windows.Forms.TextBox()
        Me.grpSuche = New System.Windows.Forms.GroupBox()
        Me.txtSuche = New System.Windows.Forms.TextBox()
        Me.btnNeu = New System.Windows.Forms.Button()
        Me.btnDrucken = New System.Windows.Forms.Button()
        Me.lblAnzLeicht = New System.Windows.Forms.Label()
        Me.lblAnzMittel = New System.Windows.Forms.Label()
        Me.lblAnzSchwer = New System.Windows.Forms.Label()
        Me.lblAnzEx = New System.Windows.Forms.Label()
        Me.lblAnzOÜ = New System.Windows.Forms.Label()
        Me.lblAnzUn = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.grpGeschlecht.SuspendLayout()
        Me.grpSuche.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(1171, 15)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 31)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(973, 15)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(121, 31)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Speichern"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lvwPatienten
        '
        Me.lvwPatienten.AllowColumnReorder = True
        Me.lvwPatienten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPatienten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColNr, Me.ColZeitEin, Me.ColZeitAus, Me.ColNachname, Me.ColVorname, Me.ColGeschlecht, Me.ColKategorie, Me.ColVerlMuster, Me.ColAdr, Me.ColTelefon, Me.ColFzg, Me.ColAbschnitt, Me.ColTransportZiel, Me.ColTransportart, Me.ColVerbleib, Me.ColBemerkung})
        Me.lvwPatienten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwPatienten.FullRowSelect = True
        Me.lvwPatienten.GridLines = True
        Me.lvwPatienten.HideSelection = False
        Me.lvwPatienten.Location = New System.Drawing.Point(0, 256)
        Me.lvwPatienten.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwPatienten.MultiSelect = False
        Me.lvwPatienten.Name = "lvwPatienten"
        Me.lvwPatienten.Size = New System.Drawing.Size(1299, 287)
        Me.lvwPatienten.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwPatienten.TabIndex = 0
        Me.lvwPatienten.UseCompatibleStateImageBehavior = False
        Me.lvwPatienten.View = System.Windows.Forms.View.Details
        '
        'ColNr
        '
        Me.ColNr.Text = "Nr."
        '
        'ColZeitEin
        '
        Me.ColZeitEin.Text = "Eingang"
        '
        'ColZeitAus
        '
        Me.ColZeitAus.Text = "Ausgang"
        '
        'ColNachname
        '
        Me.ColNachname.Text = "Nachname"
        Me.ColNachname.Width = 124
        '
        'ColVorname
        '
        Me.ColVorname.Text = "Vorname"
        Me.ColVorname.Width = 90
        '
        'ColGeschlecht
        '
        Me.ColGeschlecht.Text = "M/W"
        Me.ColGeschlecht.Width = 30
        '
        'ColKategorie
        '
        Me.ColKategorie.Text = "Kategorie"
        Me.ColKategorie.Width = 90
        '
        'ColVerlMuster
        '
        Me.ColVerlMuster.Text = "Verletzungsmuster"
        Me.ColVerlMuster.Width = 130
        '
        'ColAdr
        '
        Me.ColAdr.Text = "Adresse Pat"
        Me.ColAdr.Width = 120
        '
        'ColTelefon
        '
        Me.ColTelefon.Text = "Telefon Pat"
        '
        'ColFzg
        '
        Me.ColFzg.Text = "Fahrzeug"
        Me.ColFzg.Width = 80
        '
        'ColAbschnitt
        '
        Me.ColAbschnitt.Text = "Abschnitt"
        Me.ColAbschnitt.Width = 70
        '
        'ColTransportZiel
        '
        Me.ColTransportZiel.Text = "Transportziel"
        Me.ColTransportZiel.Width = 100
        '
        'ColTransportart
        '
        Me.ColTransportart.Text = "Transportart"
        Me.ColTransportart.Width = 100
        '
        'ColVerbleib
        '
        Me.ColVerbleib.Text = "Verbleib"
        Me.ColVerbleib.Width = 80
        '
        'ColBemerkung
        '
        Me.ColBemerkung.Text = "Bemerkung"
        Me.ColBemerkung.Width = 150
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.grpGeschlecht)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtTelefon)
        Me.GroupBox1.Controls.Add(Me.btnZeitAusgangNow)
        Me.GroupBox1.Controls.Add(Me.btnZeitEingangNow)
        Me.GroupBox1.Controls.Add(Me.txtZeitAusgang)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtZeitEingang)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.rbnOÜ)
        Me.GroupBox1.Controls.Add(Me.rbnExitus)
        Me.GroupBox1.Controls.Add(Me.rbnSchwer)
        Me.GroupBox1.Controls.Add(Me.rbnMittel)
        Me.GroupBox1.Controls.Add(Me.rbnLeicht)
        Me.GroupBox1.Controls.Add(Me.rbnUnverletzt)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtBemerkung)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtVerbleib)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtTransportart)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtTransportziel)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbAbschnitt)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmbEinheit)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtVerletzungsmuster)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtAdresse)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtVorname)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNachname)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtNummer)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(959, 229)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Patientendaten"
        '
        'grpGeschlecht
        '
        Me.grpGeschlecht.Controls.Add(Me.rbnGeschlechtU)
        Me.grpGeschlecht.Controls.Add(Me.rbnGeschlechtW)
        Me.grpGeschlecht.Controls.Add(Me.rbnGeschlechtM)
        Me.grpGeschlecht.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.grpGeschlecht.Location = New System.Drawing.Point(589, 65)
        Me.grpGeschlecht.Name = "grpGeschlecht"
        Me.grpGeschlecht.Size = New System.Drawing.Size(163, 46)
        Me.grpGeschlecht.TabIndex = 13
        Me.grpGeschlecht.TabStop = False
        Me.grpGeschlecht.Text = "Geschlecht"
        '
        'rbnGeschlechtU
        '
        Me.rbnGeschlechtU.AutoSize = True
        Me.rbnGeschlechtU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnGeschlechtU.Location = New System.Drawing.Point(102, 20)
        Me.rbnGeschlechtU.Name = "rbnGeschlechtU"
        Me.rbnGeschlechtU.Size = New System.Drawing.Size(57, 21)
        Me.rbnGeschlechtU.TabIndex = 2
        Me.rbnGeschlechtU.TabStop = True
        Me.rbnGeschlechtU.Text = "unb."
        Me.rbnGeschlechtU.UseVisualStyleBackColor = True
        '
        'rbnGeschlechtW
        '
        Me.rbnGeschlechtW.AutoSize = True
        Me.rbnGeschlechtW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnGeschlechtW.Location = New System.Drawing.Point(58, 20)
        Me.rbnGeschlechtW.Name = "rbnGeschlechtW"
        Me.rbnGeschlechtW.Size = New System.Drawing.Size(38, 21)
        Me.rbnGeschlechtW.TabIndex = 1
        Me.rbnGeschlechtW.TabStop = True
        Me.rbnGeschlechtW.Text = "w"
        Me.rbnGeschlechtW.UseVisualStyleBackColor = True
        '
        'rbnGeschlechtM
        '
        Me.rbnGeschlechtM.AutoSize = True
        Me.rbnGeschlechtM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnGeschlechtM.Location = New System.Drawing.Point(9, 20)
        Me.rbnGeschlechtM.Name = "rbnGeschlechtM"
        Me.rbnGeschlechtM.Size = New System.Drawing.Size(40, 21)
        Me.rbnGeschlechtM.TabIndex = 0
        Me.rbnGeschlechtM.TabStop = True
        Me.rbnGeschlechtM.Text = "m"
        Me.rbnGeschlechtM.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(760, 64)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 15)
        Me.Label14.TabIndex = 1003
        Me.Label14.Text = "Telefon"
        '
        'txtTelefon
        '
        Me.txtTelefon.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTelefon.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTelefon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefon.Location = New System.Drawing.Point(758, 80)
        Me.txtTelefon.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTelefon.MaxLength = 80
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(192, 30)
        Me.txtTelefon.TabIndex = 10
        '
        'btnZeitAusgangNow
        '
        Me.btnZeitAusgangNow.Image = CType(resources.GetObject("btnZeitAusgangNow.Image"), System.Drawing.Image)
        Me.btnZeitAusgangNow.Location = New System.Drawing.Point(546, 79)
        Me.btnZeitAusgangNow.Margin = New System.Windows.Forms.Padding(4)
        Me.btnZeitAusgangNow.Name = "btnZeitAusgangNow"
        Me.btnZeitAusgangNow.Size = New System.Drawing.Size(30, 31)
        Me.btnZeitAusgangNow.TabIndex = 1001
        Me.btnZeitAusgangNow.TabStop = False
        Me.btnZeitAusgangNow.UseVisualStyleBackColor = True
        '
        'btnZeitEingangNow
        '
        Me.btnZeitEingangNow.Image = CType(resources.GetObject("btnZeitEingangNow.Image"), System.Drawing.Image)
        Me.btnZeitEingangNow.Location = New System.Drawing.Point(336, 79)
        Me.btnZeitEingangNow.Margin = New System.Windows.Forms.Padding(4)
        Me.btnZeitEingangNow.Name = "btnZeitEingangNow"
        Me.btnZeitEingangNow.Size = New System.Drawing.Size(30, 31)
        Me.btnZeitEingangNow.TabIndex = 1000
        Me.btnZeitEingangNow.TabStop = False
        Me.btnZeitEingangNow.UseVisualStyleBackColor = True
        '
        'txtZeitAusgang
        '
        Me.txtZeitAusgang.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitAusgang.Location = New System.Drawing.Point(388, 80)
        Me.txtZeitAusgang.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZeitAusgang.MaxLength = 50
        Me.txtZeitAusgang.Name = "txtZeitAusgang"
        Me.txtZeitAusgang.Size = New System.Drawing.Size(153, 30)
        Me.txtZeitAusgang.TabIndex = 12
        Me.txtZeitAusgang.Text = "01.01.01 00:00"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(385, 64)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 15)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "Ausgang"
        '
        'txtZeitEingang
        '
        Me.txtZeitEingang.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitEingang.Location = New System.Drawing.Point(177, 80)
        Me.txtZeitEingang.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZeitEingang.MaxLength = 50
        Me.txtZeitEingang.Name = "txtZeitEingang"
        Me.txtZeitEingang.Size = New System.Drawing.Size(153, 30)
        Me.txtZeitEingang.TabIndex = 11
        Me.txtZeitEingang.Text = "01.01.01 00:00"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(174, 64)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 15)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Eingang"
        '
        'rbnOÜ
        '
        Me.rbnOÜ.BackColor = System.Drawing.Color.Blue
        Me.rbnOÜ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnOÜ.ForeColor = System.Drawing.Color.White
        Me.rbnOÜ.Location = New System.Drawing.Point(15, 154)
        Me.rbnOÜ.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnOÜ.Name = "rbnOÜ"
        Me.rbnOÜ.Size = New System.Drawing.Size(85, 21)
        Me.rbnOÜ.TabIndex = 6
        Me.rbnOÜ.TabStop = True
        Me.rbnOÜ.Tag = "4"
        Me.rbnOÜ.Text = "o.Ü. (IV)"
        Me.rbnOÜ.UseVisualStyleBackColor = False
        '
        'rbnExitus
        '
        Me.rbnExitus.BackColor = System.Drawing.Color.Black
        Me.rbnExitus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnExitus.ForeColor = System.Drawing.Color.White
        Me.rbnExitus.Location = New System.Drawing.Point(100, 154)
        Me.rbnExitus.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnExitus.Name = "rbnExitus"
        Me.rbnExitus.Size = New System.Drawing.Size(64, 21)
        Me.rbnExitus.TabIndex = 7
        Me.rbnExitus.TabStop = True
        Me.rbnExitus.Tag = "4"
        Me.rbnExitus.Text = "Ex"
        Me.rbnExitus.UseVisualStyleBackColor = False
        '
        'rbnSchwer
        '
        Me.rbnSchwer.BackColor = System.Drawing.Color.Red
        Me.rbnSchwer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnSchwer.Location = New System.Drawing.Point(15, 133)
        Me.rbnSchwer.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnSchwer.Name = "rbnSchwer"
        Me.rbnSchwer.Size = New System.Drawing.Size(149, 21)
        Me.rbnSchwer.TabIndex = 5
        Me.rbnSchwer.TabStop = True
        Me.rbnSchwer.Tag = "3"
        Me.rbnSchwer.Text = "Schwer (I)"
        Me.rbnSchwer.UseVisualStyleBackColor = False
        '
        'rbnMittel
        '
        Me.rbnMittel.BackColor = System.Drawing.Color.Yellow
        Me.rbnMittel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnMittel.Location = New System.Drawing.Point(15, 111)
        Me.rbnMittel.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnMittel.Name = "rbnMittel"
        Me.rbnMittel.Size = New System.Drawing.Size(149, 21)
        Me.rbnMittel.TabIndex = 4
        Me.rbnMittel.TabStop = True
        Me.rbnMittel.Tag = "2"
        Me.rbnMittel.Text = "Mittel (II)"
        Me.rbnMittel.UseVisualStyleBackColor = False
        '
        'rbnLeicht
        '
        Me.rbnLeicht.BackColor = System.Drawing.Color.Lime
        Me.rbnLeicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnLeicht.Location = New System.Drawing.Point(15, 89)
        Me.rbnLeicht.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnLeicht.Name = "rbnLeicht"
        Me.rbnLeicht.Size = New System.Drawing.Size(149, 21)
        Me.rbnLeicht.TabIndex = 3
        Me.rbnLeicht.TabStop = True
        Me.rbnLeicht.Tag = "1"
        Me.rbnLeicht.Text = "Leicht (III)"
        Me.rbnLeicht.UseVisualStyleBackColor = False
        '
        'rbnUnverletzt
        '
        Me.rbnUnverletzt.BackColor = System.Drawing.Color.White
        Me.rbnUnverletzt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnUnverletzt.Location = New System.Drawing.Point(15, 66)
        Me.rbnUnverletzt.Margin = New System.Windows.Forms.Padding(4)
        Me.rbnUnverletzt.Name = "rbnUnverletzt"
        Me.rbnUnverletzt.Size = New System.Drawing.Size(149, 21)
        Me.rbnUnverletzt.TabIndex = 2
        Me.rbnUnverletzt.TabStop = True
        Me.rbnUnverletzt.Tag = "0"
        Me.rbnUnverletzt.Text = "Unverletzt"
        Me.rbnUnverletzt.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(593, 174)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 15)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Bemerkung"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBemerkung.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBemerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBemerkung.Location = New System.Drawing.Point(591, 190)
        Me.txtBemerkung.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBemerkung.MaxLength = 200
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(359, 30)
        Me.txtBemerkung.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(439, 174)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 15)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Verbleib"
        '
        'txtVerbleib
        '
        Me.txtVerbleib.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVerbleib.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVerbleib.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerbleib.Location = New System.Drawing.Point(436, 190)
        Me.txtVerbleib.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVerbleib.MaxLength = 80
        Me.txtVerbleib.Name = "txtVerbleib"
        Me.txtVerbleib.Size = New System.Drawing.Size(145, 30)
        Me.txtVerbleib.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(800, 118)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 15)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Transportart"
        '
        'txtTransportart
        '
        Me.txtTransportart.AutoCompleteCustomSource.AddRange(New String() {"liegend", "sitzend"})
        Me.txtTransportart.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTransportart.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTransportart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransportart.Location = New System.Drawing.Point(797, 134)
        Me.txtTransportart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTransportart.MaxLength = 25
        Me.txtTransportart.Name = "txtTransportart"
        Me.txtTransportart.Size = New System.Drawing.Size(152, 30)
        Me.txtTransportart.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(180, 174)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 15)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Transportziel"
        '
        'txtTransportziel
        '
        Me.txtTransportziel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTransportziel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTransportziel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransportziel.Location = New System.Drawing.Point(177, 190)
        Me.txtTransportziel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTransportziel.MaxLength = 80
        Me.txtTransportziel.Name = "txtTransportziel"
        Me.txtTransportziel.Size = New System.Drawing.Size(249, 30)
        Me.txtTransportziel.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(440, 117)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 15)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Abschnitt"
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
        Me.cmbAbschnitt.ItemHeight = 25
        Me.cmbAbschnitt.Items.AddRange(New Object() {"0: Gesamt", "1: Innen", "2: Außen", "3: Abschnitt 3", "4: Abschnitt 4", "5: Abschnitt 5"})
        Me.cmbAbschnitt.Location = New System.Drawing.Point(436, 134)
        Me.cmbAbschnitt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAbschnitt.MaxLength = 3
        Me.cmbAbschnitt.Name = "cmbAbschnitt"
        Me.cmbAbschnitt.Size = New System.Drawing.Size(140, 33)
        Me.cmbAbschnitt.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(595, 117)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 15)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Einheit / Fahrzeug"
        '
        'cmbEinheit
        '
        Me.cmbEinheit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbEinheit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbEinheit.DropDownHeight = 400
        Me.cmbEinheit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEinheit.FormattingEnabled = True
        Me.cmbEinheit.IntegralHeight = False
        Me.cmbEinheit.ItemHeight = 25
        Me.cmbEinheit.Location = New System.Drawing.Point(591, 134)
        Me.cmbEinheit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbEinheit.MaxDropDownItems = 12
        Me.cmbEinheit.MaxLength = 30
        Me.cmbEinheit.Name = "cmbEinheit"
        Me.cmbEinheit.Size = New System.Drawing.Size(199, 33)
        Me.cmbEinheit.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(180, 118)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 15)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Verletzungsmuster"
        '
        'txtVerletzungsmuster
        '
        Me.txtVerletzungsmuster.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVerletzungsmuster.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVerletzungsmuster.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerletzungsmuster.Location = New System.Drawing.Point(177, 134)
        Me.txtVerletzungsmuster.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVerletzungsmuster.MaxLength = 60
        Me.txtVerletzungsmuster.Name = "txtVerletzungsmuster"
        Me.txtVerletzungsmuster.Size = New System.Drawing.Size(249, 30)
        Me.txtVerletzungsmuster.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(593, 15)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Adresse"
        '
        'txtAdresse
        '
        Me.txtAdresse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAdresse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAdresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdresse.Location = New System.Drawing.Point(591, 31)
        Me.txtAdresse.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdresse.MaxLength = 80
        Me.txtAdresse.Name = "txtAdresse"
        Me.txtAdresse.Size = New System.Drawing.Size(359, 30)
        Me.txtAdresse.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(439, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Vorname"
        '
        'txtVorname
        '
        Me.txtVorname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVorname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVorname.Location = New System.Drawing.Point(436, 31)
        Me.txtVorname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVorname.MaxLength = 25
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(145, 30)
        Me.txtVorname.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(131, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Nachname"
        '
        'txtNachname
        '
        Me.txtNachname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNachname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNachname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNachname.Location = New System.Drawing.Point(129, 31)
        Me.txtNachname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNachname.MaxLength = 30
        Me.txtNachname.Name = "txtNachname"
        Me.txtNachname.Size = New System.Drawing.Size(297, 30)
        Me.txtNachname.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 15)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 15)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Nummer"
        '
        'txtNummer
        '
        Me.txtNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNummer.Location = New System.Drawing.Point(9, 31)
        Me.txtNummer.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNummer.MaxLength = 12
        Me.txtNummer.Name = "txtNummer"
        Me.txtNummer.Size = New System.Drawing.Size(103, 30)
        Me.txtNummer.TabIndex = 1
        Me.txtNummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpSuche
        '
        Me.grpSuche.Controls.Add(Me.txtSuche)
        Me.grpSuche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSuche.Location = New System.Drawing.Point(973, 66)
        Me.grpSuche.Margin = New System.Windows.Forms.Padding(4)
        Me.grpSuche.Name = "grpSuche"
        Me.grpSuche.Padding = New System.Windows.Forms.Padding(4)
        Me.grpSuche.Size = New System.Drawing.Size(241, 62)
        Me.grpSuche.TabIndex = 5
        Me.grpSuche.TabStop = False
        Me.grpSuche.Text = "Suche"
        '
        'txtSuche
        '
        Me.txtSuche.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSuche.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuche.Location = New System.Drawing.Point(8, 23)
        Me.txtSuche.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSuche.MaxLength = 25
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(227, 30)
        Me.txtSuche.TabIndex = 30
        '
        'btnNeu
        '
        Me.btnNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNeu.Location = New System.Drawing.Point(1103, 15)
        Me.btnNeu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeu.Name = "btnNeu"
        Me.btnNeu.Size = New System.Drawing.Size(60, 31)
        Me.btnNeu.TabIndex = 3
        Me.btnNeu.Text = "Neu"
        Me.btnNeu.UseVisualStyleBackColor = True
        '
        'btnDrucken
        '
        Me.btnDrucken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDrucken.Image = CType(resources.GetObject("btnDrucken.Image"), System.Drawing.Image)
        Me.btnDrucken.Location = New System.Drawing.Point(1247, 140)
        Me.btnDrucken.Margin = New System.Windows.Forms.Padding(4, 4, 11, 4)
        Me.btnDrucken.Name = "btnDrucken"
        Me.btnDrucken.Size = New System.Drawing.Size(40, 37)
        Me.btnDrucken.TabIndex = 1002
        Me.btnDrucken.UseVisualStyleBackColor = True
        '
        'lblAnzLeicht
        '
        Me.lblAnzLeicht.BackColor = System.Drawing.Color.Lime
        Me.lblAnzLeicht.Location = New System.Drawing.Point(979, 134)
        Me.lblAnzLeicht.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzLeicht.Name = "lblAnzLeicht"
        Me.lblAnzLeicht.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzLeicht.TabIndex = 1003
        Me.lblAnzLeicht.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzMittel
        '
        Me.lblAnzMittel.BackColor = System.Drawing.Color.Yellow
        Me.lblAnzMittel.Location = New System.Drawing.Point(977, 162)
        Me.lblAnzMittel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzMittel.Name = "lblAnzMittel"
        Me.lblAnzMittel.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzMittel.TabIndex = 1004
        Me.lblAnzMittel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzSchwer
        '
        Me.lblAnzSchwer.BackColor = System.Drawing.Color.Red
        Me.lblAnzSchwer.Location = New System.Drawing.Point(1053, 134)
        Me.lblAnzSchwer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzSchwer.Name = "lblAnzSchwer"
        Me.lblAnzSchwer.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzSchwer.TabIndex = 1005
        Me.lblAnzSchwer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzEx
        '
        Me.lblAnzEx.BackColor = System.Drawing.Color.Black
        Me.lblAnzEx.ForeColor = System.Drawing.Color.White
        Me.lblAnzEx.Location = New System.Drawing.Point(1128, 162)
        Me.lblAnzEx.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzEx.Name = "lblAnzEx"
        Me.lblAnzEx.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzEx.TabIndex = 1006
        Me.lblAnzEx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzOÜ
        '
        Me.lblAnzOÜ.BackColor = System.Drawing.Color.Blue
        Me.lblAnzOÜ.ForeColor = System.Drawing.Color.White
        Me.lblAnzOÜ.Location = New System.Drawing.Point(1053, 162)
        Me.lblAnzOÜ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzOÜ.Name = "lblAnzOÜ"
        Me.lblAnzOÜ.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzOÜ.TabIndex = 1007
        Me.lblAnzOÜ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnzUn
        '
        Me.lblAnzUn.BackColor = System.Drawing.Color.White
        Me.lblAnzUn.Location = New System.Drawing.Point(1127, 134)
        Me.lblAnzUn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnzUn.Name = "lblAnzUn"
        Me.lblAnzUn.Size = New System.Drawing.Size(67, 22)
        Me.lblAnzUn.TabIndex = 1008
        Me.lblAnzUn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmEDokuPatienten
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1299, 544)
        Me.Controls.Add(Me.lblAnzUn)
        Me.Controls.Add(Me.lblAnzOÜ)
        Me.Controls.Add(Me.lblAnzEx)
        Me.Controls.Add(Me.lblAnzSchwer)
        Me.Controls.Add(Me.lblAnzMittel)
        Me.Controls.Add(Me.lblAnzLeicht)
        Me.Controls.Add(Me.btnDrucken)
        Me.Controls.Add(Me.btnNeu)
        Me.Controls.Add(Me.grpSuche)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lvwPatienten)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1314, 580)
        Me.Name = "FrmEDokuPatienten"
        Me.Text = "Patienten"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpGeschlecht.ResumeLayout(False)
        Me.grpGeschlecht.PerformLayout()
        Me.grpSuche.ResumeLayout(False)
        Me.grpSuche.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lvwPatienten As System.Windows.Forms.ListView
    Friend WithEvents ColNachname As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColKategorie As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVerlMuster As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAdr As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTransportZiel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBemerkung As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColNr As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVorname As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTransportart As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVerbleib As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColFzg As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNachname As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNummer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdresse As System.Windows.Forms.TextBox
    Friend WithEvents grpSuche As System.Windows.Forms.GroupBox
    Friend WithEvents ColAbschnitt As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtVerletzungsmuster As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbEinheit As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTransportart As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTransportziel As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbAbschnitt As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtVerbleib As System.Windows.Forms.TextBox
    Friend WithEvents rbnUnverletzt As System.Windows.Forms.RadioButton
    Friend WithEvents btnNeu As System.Windows.Forms.Button
    Friend WithEvents rbnLeicht As System.Windows.Forms.RadioButton
    Friend WithEvents rbnMittel As System.Windows.Forms.RadioButton
    Friend WithEvents rbnExitus As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSchwer As System.Windows.Forms.RadioButton
    Friend WithEvents txtSuche As System.Windows.Forms.TextBox
    Friend WithEvents btnDrucken As System.Windows.Forms.Button
    Friend WithEvents lblAnzLeicht As System.Windows.Forms.Label
    Friend WithEvents lblAnzMittel As System.Windows.Forms.Label
    Friend WithEvents lblAnzSchwer As System.Windows.Forms.Label
    Friend WithEvents lblAnzEx As System.Windows.Forms.Label
    Friend WithEvents rbnOÜ As System.Windows.Forms.RadioButton
    Friend WithEvents lblAnzOÜ As System.Windows.Forms.Label
    Friend WithEvents lblAnzUn As System.Windows.Forms.Label
    Friend WithEvents txtZeitEingang As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grpGeschlecht As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTelefon As System.Windows.Forms.TextBox
    Friend WithEvents btnZeitAusgangNow As System.Windows.Forms.Button
    Friend WithEvents btnZeitEingangNow As System.Windows.Forms.Button
    Friend WithEvents txtZeitAusgang As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents rbnGeschlechtU As System.Windows.Forms.RadioButton
    Friend WithEvents rbnGeschlechtW As System.Windows.Forms.RadioButton
    Friend WithEvents rbnGeschlechtM As System.Windows.Forms.RadioButton
    Friend WithEvents ColZeitEin As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColZeitAus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColGeschlecht As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTelefon As System.Windows.Forms.ColumnHeader

End Class
