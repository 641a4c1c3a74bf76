<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZeichnen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmZeichnen))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAusbreitung = New System.Windows.Forms.Button()
        Me.btnPolygon = New System.Windows.Forms.Button()
        Me.btnOval = New System.Windows.Forms.Button()
        Me.btnLinie = New System.Windows.Forms.Button()
        Me.btnRechteck = New System.Windows.Forms.Button()
        Me.btnKreis = New System.Windows.Forms.Button()
        Me.btnSpeichern = New System.Windows.Forms.Button()
        Me.grpLinien = New System.Windows.Forms.GroupBox()
        Me.btnFarbeRahmen = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudLinienStaerke = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpFuellung = New System.Windows.Forms.GroupBox()
        Me.btnFarbeFuellung = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudTransparenz = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnLoeschen = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtTextE = New System.Windows.Forms.TextBox()
        Me.txtTextA = New System.Windows.Forms.TextBox()
        Me.lblEnde = New System.Windows.Forms.Label()
        Me.lblAnfang = New System.Windows.Forms.Label()
        Me.grpAusbreitung = New System.Windows.Forms.GroupBox()
        Me.nudWinkel = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDistanz2 = New System.Windows.Forms.TextBox()
        Me.txtDistanz1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDist1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwZeichenObj = New System.Windows.Forms.ListView()
        Me.ColFarbe = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColTyp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpDaten = New System.Windows.Forms.GroupBox()
        Me.txtDaten = New System.Windows.Forms.TextBox()
        Me.tmrUpdateListe = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpLinien.SuspendLayout()
        CType(Me.nudLinienStaerke, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFuellung.SuspendLayout()
        CType(Me.nudTransparenz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.grpAusbreitung.SuspendLayout()
        CType(Me.nudWinkel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDaten.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnAusbreitung, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPolygon, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOval, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnLinie, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRechteck, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnKreis, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(165, 92)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnAusbreitung
        '
        Me.btnAusbreitung.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnAusbreitung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAusbreitung.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnAusbreitung.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAusbreitung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAusbreitung.ForeColor = System.Drawing.Color.Black
        Me.btnAusbreitung.Image = CType(resources.GetObject("btnAusbreitung.Image"), System.Drawing.Image)
        Me.btnAusbreitung.Location = New System.Drawing.Point(113, 49)
        Me.btnAusbreitung.Name = "btnAusbreitung"
        Me.btnAusbreitung.Size = New System.Drawing.Size(49, 40)
        Me.btnAusbreitung.TabIndex = 5
        Me.btnAusbreitung.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnAusbreitung, "Ausbreitung")
        Me.btnAusbreitung.UseVisualStyleBackColor = False
        '
        'btnPolygon
        '
        Me.btnPolygon.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPolygon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPolygon.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnPolygon.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPolygon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPolygon.ForeColor = System.Drawing.Color.Black
        Me.btnPolygon.Image = CType(resources.GetObject("btnPolygon.Image"), System.Drawing.Image)
        Me.btnPolygon.Location = New System.Drawing.Point(58, 49)
        Me.btnPolygon.Name = "btnPolygon"
        Me.btnPolygon.Size = New System.Drawing.Size(49, 40)
        Me.btnPolygon.TabIndex = 4
        Me.btnPolygon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnPolygon, "Polygon")
        Me.btnPolygon.UseVisualStyleBackColor = False
        '
        'btnOval
        '
        Me.btnOval.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnOval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOval.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnOval.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOval.ForeColor = System.Drawing.Color.Black
        Me.btnOval.Image = CType(resources.GetObject("btnOval.Image"), System.Drawing.Image)
        Me.btnOval.Location = New System.Drawing.Point(3, 49)
        Me.btnOval.Name = "btnOval"
        Me.btnOval.Size = New System.Drawing.Size(49, 40)
        Me.btnOval.TabIndex = 3
        Me.btnOval.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnOval, "Oval")
        Me.btnOval.UseVisualStyleBackColor = False
        '
        'btnLinie
        '
        Me.btnLinie.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnLinie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLinie.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnLinie.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnLinie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLinie.ForeColor = System.Drawing.Color.Black
        Me.btnLinie.Image = CType(resources.GetObject("btnLinie.Image"), System.Drawing.Image)
        Me.btnLinie.Location = New System.Drawing.Point(113, 3)
        Me.btnLinie.Name = "btnLinie"
        Me.btnLinie.Size = New System.Drawing.Size(49, 40)
        Me.btnLinie.TabIndex = 2
        Me.btnLinie.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnLinie, "Linien")
        Me.btnLinie.UseVisualStyleBackColor = False
        '
        'btnRechteck
        '
        Me.btnRechteck.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnRechteck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRechteck.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnRechteck.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRechteck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRechteck.ForeColor = System.Drawing.Color.Black
        Me.btnRechteck.Image = CType(resources.GetObject("btnRechteck.Image"), System.Drawing.Image)
        Me.btnRechteck.Location = New System.Drawing.Point(58, 3)
        Me.btnRechteck.Name = "btnRechteck"
        Me.btnRechteck.Size = New System.Drawing.Size(49, 40)
        Me.btnRechteck.TabIndex = 1
        Me.btnRechteck.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnRechteck, "Rechteck")
        Me.btnRechteck.UseVisualStyleBackColor = False
        '
        'btnKreis
        '
        Me.btnKreis.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnKreis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnKreis.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnKreis.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnKreis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKreis.ForeColor = System.Drawing.Color.Black
        Me.btnKreis.Image = CType(resources.GetObject("btnKreis.Image"), System.Drawing.Image)
        Me.btnKreis.Location = New System.Drawing.Point(3, 3)
        Me.btnKreis.Name = "btnKreis"
        Me.btnKreis.Size = New System.Drawing.Size(49, 40)
        Me.btnKreis.TabIndex = 0
        Me.btnKreis.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnKreis, "Kreis")
        Me.btnKreis.UseVisualStyleBackColor = False
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSpeichern.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnSpeichern.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSpeichern.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSpeichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpeichern.ForeColor = System.Drawing.Color.Black
        Me.btnSpeichern.Location = New System.Drawing.Point(72, 379)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(88, 28)
        Me.btnSpeichern.TabIndex = 2
        Me.btnSpeichern.Text = "Speichern"
        Me.ToolTip1.SetToolTip(Me.btnSpeichern, "Zeichnung speichern")
        Me.btnSpeichern.UseVisualStyleBackColor = False
        '
        'grpLinien
        '
        Me.grpLinien.Controls.Add(Me.btnFarbeRahmen)
        Me.grpLinien.Controls.Add(Me.Label2)
        Me.grpLinien.Controls.Add(Me.nudLinienStaerke)
        Me.grpLinien.Controls.Add(Me.Label1)
        Me.grpLinien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLinien.Location = New System.Drawing.Point(2, 95)
        Me.grpLinien.Name = "grpLinien"
        Me.grpLinien.Size = New System.Drawing.Size(159, 60)
        Me.grpLinien.TabIndex = 3
        Me.grpLinien.TabStop = False
        Me.grpLinien.Text = "Linien"
        '
        'btnFarbeRahmen
        '
        Me.btnFarbeRahmen.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnFarbeRahmen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnFarbeRahmen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnFarbeRahmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFarbeRahmen.ForeColor = System.Drawing.Color.Black
        Me.btnFarbeRahmen.Location = New System.Drawing.Point(88, 24)
        Me.btnFarbeRahmen.Name = "btnFarbeRahmen"
        Me.btnFarbeRahmen.Size = New System.Drawing.Size(61, 31)
        Me.btnFarbeRahmen.TabIndex = 3
        Me.btnFarbeRahmen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnFarbeRahmen, "Linienfarbe auswählen")
        Me.btnFarbeRahmen.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(86, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Farbe"
        '
        'nudLinienStaerke
        '
        Me.nudLinienStaerke.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLinienStaerke.Location = New System.Drawing.Point(9, 25)
        Me.nudLinienStaerke.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudLinienStaerke.Name = "nudLinienStaerke"
        Me.nudLinienStaerke.Size = New System.Drawing.Size(47, 29)
        Me.nudLinienStaerke.TabIndex = 4
        Me.nudLinienStaerke.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudLinienStaerke.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Stärke"
        '
        'grpFuellung
        '
        Me.grpFuellung.Controls.Add(Me.btnFarbeFuellung)
        Me.grpFuellung.Controls.Add(Me.Label3)
        Me.grpFuellung.Controls.Add(Me.nudTransparenz)
        Me.grpFuellung.Controls.Add(Me.Label4)
        Me.grpFuellung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFuellung.Location = New System.Drawing.Point(2, 155)
        Me.grpFuellung.Name = "grpFuellung"
        Me.grpFuellung.Size = New System.Drawing.Size(159, 60)
        Me.grpFuellung.TabIndex = 4
        Me.grpFuellung.TabStop = False
        Me.grpFuellung.Text = "Füllung"
        '
        'btnFarbeFuellung
        '
        Me.btnFarbeFuellung.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnFarbeFuellung.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnFarbeFuellung.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnFarbeFuellung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFarbeFuellung.ForeColor = System.Drawing.Color.Black
        Me.btnFarbeFuellung.Location = New System.Drawing.Point(88, 25)
        Me.btnFarbeFuellung.Name = "btnFarbeFuellung"
        Me.btnFarbeFuellung.Size = New System.Drawing.Size(61, 31)
        Me.btnFarbeFuellung.TabIndex = 3
        Me.btnFarbeFuellung.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnFarbeFuellung, "Füllfarbe auswählen")
        Me.btnFarbeFuellung.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(86, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Farbe"
        '
        'nudTransparenz
        '
        Me.nudTransparenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTransparenz.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTransparenz.Location = New System.Drawing.Point(9, 25)
        Me.nudTransparenz.Name = "nudTransparenz"
        Me.nudTransparenz.Size = New System.Drawing.Size(63, 29)
        Me.nudTransparenz.TabIndex = 4
        Me.nudTransparenz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Transparenz"
        '
        'btnLoeschen
        '
        Me.btnLoeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoeschen.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnLoeschen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnLoeschen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnLoeschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoeschen.ForeColor = System.Drawing.Color.Black
        Me.btnLoeschen.Location = New System.Drawing.Point(2, 379)
        Me.btnLoeschen.Name = "btnLoeschen"
        Me.btnLoeschen.Size = New System.Drawing.Size(64, 28)
        Me.btnLoeschen.TabIndex = 5
        Me.btnLoeschen.Text = "Löschen"
        Me.ToolTip1.SetToolTip(Me.btnLoeschen, "Zeichnung löschen")
        Me.btnLoeschen.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTextE)
        Me.GroupBox3.Controls.Add(Me.txtTextA)
        Me.GroupBox3.Controls.Add(Me.lblEnde)
        Me.GroupBox3.Controls.Add(Me.lblAnfang)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Location = New System.Drawing.Point(2, 215)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(159, 65)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Beschriftung"
        '
        'txtTextE
        '
        Me.txtTextE.Location = New System.Drawing.Point(57, 40)
        Me.txtTextE.MaxLength = 20
        Me.txtTextE.Name = "txtTextE"
        Me.txtTextE.Size = New System.Drawing.Size(95, 20)
        Me.txtTextE.TabIndex = 8
        '
        'txtTextA
        '
        Me.txtTextA.Location = New System.Drawing.Point(57, 16)
        Me.txtTextA.MaxLength = 20
        Me.txtTextA.Name = "txtTextA"
        Me.txtTextA.Size = New System.Drawing.Size(95, 20)
        Me.txtTextA.TabIndex = 7
        '
        'lblEnde
        '
        Me.lblEnde.AutoSize = True
        Me.lblEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnde.Location = New System.Drawing.Point(7, 43)
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.Size = New System.Drawing.Size(36, 13)
        Me.lblEnde.TabIndex = 6
        Me.lblEnde.Text = "Ende"
        '
        'lblAnfang
        '
        Me.lblAnfang.AutoSize = True
        Me.lblAnfang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnfang.Location = New System.Drawing.Point(7, 19)
        Me.lblAnfang.Name = "lblAnfang"
        Me.lblAnfang.Size = New System.Drawing.Size(47, 13)
        Me.lblAnfang.TabIndex = 5
        Me.lblAnfang.Text = "Anfang"
        '
        'grpAusbreitung
        '
        Me.grpAusbreitung.Controls.Add(Me.nudWinkel)
        Me.grpAusbreitung.Controls.Add(Me.Label6)
        Me.grpAusbreitung.Controls.Add(Me.txtDistanz2)
        Me.grpAusbreitung.Controls.Add(Me.txtDistanz1)
        Me.grpAusbreitung.Controls.Add(Me.Label5)
        Me.grpAusbreitung.Controls.Add(Me.lblDist1)
        Me.grpAusbreitung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpAusbreitung.Location = New System.Drawing.Point(2, 286)
        Me.grpAusbreitung.Name = "grpAusbreitung"
        Me.grpAusbreitung.Size = New System.Drawing.Size(159, 87)
        Me.grpAusbreitung.TabIndex = 7
        Me.grpAusbreitung.TabStop = False
        Me.grpAusbreitung.Text = "Ausbreitung"
        Me.grpAusbreitung.Visible = False
        '
        'nudWinkel
        '
        Me.nudWinkel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudWinkel.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinkel.Location = New System.Drawing.Point(90, 60)
        Me.nudWinkel.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nudWinkel.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudWinkel.Name = "nudWinkel"
        Me.nudWinkel.Size = New System.Drawing.Size(49, 22)
        Me.nudWinkel.TabIndex = 11
        Me.nudWinkel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudWinkel.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Winkel (°)"
        '
        'txtDistanz2
        '
        Me.txtDistanz2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDistanz2.Location = New System.Drawing.Point(88, 39)
        Me.txtDistanz2.MaxLength = 6
        Me.txtDistanz2.Name = "txtDistanz2"
        Me.txtDistanz2.Size = New System.Drawing.Size(64, 20)
        Me.txtDistanz2.TabIndex = 8
        Me.txtDistanz2.Text = "1000"
        '
        'txtDistanz1
        '
        Me.txtDistanz1.BackColor = System.Drawing.Color.Red
        Me.txtDistanz1.Location = New System.Drawing.Point(88, 16)
        Me.txtDistanz1.MaxLength = 6
        Me.txtDistanz1.Name = "txtDistanz1"
        Me.txtDistanz1.Size = New System.Drawing.Size(64, 20)
        Me.txtDistanz1.TabIndex = 7
        Me.txtDistanz1.Text = "500"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Distanz 2 (m)"
        '
        'lblDist1
        '
        Me.lblDist1.AutoSize = True
        Me.lblDist1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDist1.Location = New System.Drawing.Point(7, 19)
        Me.lblDist1.Name = "lblDist1"
        Me.lblDist1.Size = New System.Drawing.Size(81, 13)
        Me.lblDist1.TabIndex = 5
        Me.lblDist1.Text = "Distanz 1 (m)"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'lvwZeichenObj
        '
        Me.lvwZeichenObj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwZeichenObj.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColFarbe, Me.ColTyp, Me.ColText})
        Me.lvwZeichenObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwZeichenObj.FullRowSelect = True
        Me.lvwZeichenObj.GridLines = True
        Me.lvwZeichenObj.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwZeichenObj.Location = New System.Drawing.Point(168, 3)
        Me.lvwZeichenObj.MultiSelect = False
        Me.lvwZeichenObj.Name = "lvwZeichenObj"
        Me.lvwZeichenObj.Size = New System.Drawing.Size(282, 404)
        Me.lvwZeichenObj.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwZeichenObj.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.lvwZeichenObj, "Mausklick zum Bearbeiten / neu Zeichnen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Doppelklick zum Zentrieren der Karte")
        Me.lvwZeichenObj.UseCompatibleStateImageBehavior = False
        Me.lvwZeichenObj.View = System.Windows.Forms.View.Details
        '
        'ColFarbe
        '
        Me.ColFarbe.Text = "F"
        Me.ColFarbe.Width = 20
        '
        'ColTyp
        '
        Me.ColTyp.Text = "Typ"
        Me.ColTyp.Width = 90
        '
        'ColText
        '
        Me.ColText.Text = "Text"
        Me.ColText.Width = 150
        '
        'grpDaten
        '
        Me.grpDaten.Controls.Add(Me.txtDaten)
        Me.grpDaten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDaten.Location = New System.Drawing.Point(2, 286)
        Me.grpDaten.Name = "grpDaten"
        Me.grpDaten.Size = New System.Drawing.Size(159, 87)
        Me.grpDaten.TabIndex = 13
        Me.grpDaten.TabStop = False
        Me.grpDaten.Text = "Daten"
        Me.ToolTip1.SetToolTip(Me.grpDaten, "Informationen zum Zeichenobjekt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tip: Per Copy & Paste zur Beschriftung hinzufügen")
        '
        'txtDaten
        '
        Me.txtDaten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDaten.Location = New System.Drawing.Point(3, 16)
        Me.txtDaten.Multiline = True
        Me.txtDaten.Name = "txtDaten"
        Me.txtDaten.ReadOnly = True
        Me.txtDaten.Size = New System.Drawing.Size(153, 68)
        Me.txtDaten.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDaten, "Informationen zum Zeichenobjekt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tip: Per Copy & Paste zur Beschriftung hinzufügen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'tmrUpdateListe
        '
        Me.tmrUpdateListe.Interval = 2001
        '
        'FrmZeichnen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(453, 409)
        Me.Controls.Add(Me.lvwZeichenObj)
        Me.Controls.Add(Me.grpAusbreitung)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnLoeschen)
        Me.Controls.Add(Me.grpFuellung)
        Me.Controls.Add(Me.grpLinien)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grpDaten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximumSize = New System.Drawing.Size(600, 800)
        Me.MinimumSize = New System.Drawing.Size(180, 443)
        Me.Name = "FrmZeichnen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpLinien.ResumeLayout(False)
        Me.grpLinien.PerformLayout()
        CType(Me.nudLinienStaerke, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFuellung.ResumeLayout(False)
        Me.grpFuellung.PerformLayout()
        CType(Me.nudTransparenz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpAusbreitung.ResumeLayout(False)
        Me.grpAusbreitung.PerformLayout()
        CType(Me.nudWinkel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDaten.ResumeLayout(False)
        Me.grpDaten.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnAusbreitung As System.Windows.Forms.Button
    Friend WithEvents btnPolygon As System.Windows.Forms.Button
    Friend WithEvents btnOval As System.Windows.Forms.Button
    Friend WithEvents btnLinie As System.Windows.Forms.Button
    Friend WithEvents btnRechteck As System.Windows.Forms.Button
    Friend WithEvents btnKreis As System.Windows.Forms.Button
    Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    Friend WithEvents grpLinien As System.Windows.Forms.GroupBox
    Friend WithEvents btnFarbeRahmen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudLinienStaerke As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpFuellung As System.Windows.Forms.GroupBox
    Friend WithEvents btnFarbeFuellung As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudTransparenz As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnLoeschen As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTextE As System.Windows.Forms.TextBox
    Friend WithEvents txtTextA As System.Windows.Forms.TextBox
    Friend WithEvents lblEnde As System.Windows.Forms.Label
    Friend WithEvents lblAnfang As System.Windows.Forms.Label
    Friend WithEvents grpAusbreitung As System.Windows.Forms.GroupBox
    Friend WithEvents nudWinkel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDistanz2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanz1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDist1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lvwZeichenObj As System.Windows.Forms.ListView
    Friend WithEvents ColFarbe As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTyp As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColText As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmrUpdateListe As System.Windows.Forms.Timer
    Friend WithEvents grpDaten As System.Windows.Forms.GroupBox
    Friend WithEvents txtDaten As System.Windows.Forms.TextBox
End Class
