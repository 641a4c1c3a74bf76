<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuAbschnitte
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuAbschnitte))
        Me.grpAbschnitt0 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFunk0 = New System.Windows.Forms.TextBox()
        Me.txtLeiter0 = New System.Windows.Forms.TextBox()
        Me.txtBeschr0 = New System.Windows.Forms.TextBox()
        Me.cmbName0 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFunk1 = New System.Windows.Forms.TextBox()
        Me.txtLeiter1 = New System.Windows.Forms.TextBox()
        Me.txtBeschr1 = New System.Windows.Forms.TextBox()
        Me.cmbName1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFunk2 = New System.Windows.Forms.TextBox()
        Me.txtLeiter2 = New System.Windows.Forms.TextBox()
        Me.txtBeschr2 = New System.Windows.Forms.TextBox()
        Me.cmbName2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFunk3 = New System.Windows.Forms.TextBox()
        Me.txtLeiter3 = New System.Windows.Forms.TextBox()
        Me.txtBeschr3 = New System.Windows.Forms.TextBox()
        Me.cmbName3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtFunk4 = New System.Windows.Forms.TextBox()
        Me.txtLeiter4 = New System.Windows.Forms.TextBox()
        Me.txtBeschr4 = New System.Windows.Forms.TextBox()
        Me.cmbName4 = New System.Windows.Forms.ComboBox()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFunk5 = New System.Windows.Forms.TextBox()
        Me.txtLeiter5 = New System.Windows.Forms.TextBox()
        Me.txtBeschr5 = New System.Windows.Forms.TextBox()
        Me.cmbName5 = New System.Windows.Forms.ComboBox()
        Me.grpAbschnitt0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAbschnitt0
        '
        Me.grpAbschnitt0.Controls.Add(Me.Label4)
        Me.grpAbschnitt0.Controls.Add(Me.Label3)
        Me.grpAbschnitt0.Controls.Add(Me.Label1)
        Me.grpAbschnitt0.Controls.Add(Me.Label2)
        Me.grpAbschnitt0.Controls.Add(Me.txtFunk0)
        Me.grpAbschnitt0.Controls.Add(Me.txtLeiter0)
        Me.grpAbschnitt0.Controls.Add(Me.txtBeschr0)
        Me.grpAbschnitt0.Controls.Add(Me.cmbName0)
        Me.grpAbschnitt0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAbschnitt0.Location = New System.Drawing.Point(3, 3)
        Me.grpAbschnitt0.Name = "grpAbschnitt0"
        Me.grpAbschnitt0.Size = New System.Drawing.Size(577, 62)
        Me.grpAbschnitt0.TabIndex = 0
        Me.grpAbschnitt0.TabStop = False
        Me.grpAbschnitt0.Text = "Gesamteinsatz"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(455, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Funkkanal/Telefon"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(321, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Einsatzleiter"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(146, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Beschreibung / Info"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Name"
        '
        'txtFunk0
        '
        Me.txtFunk0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk0.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk0.MaxLength = 33
        Me.txtFunk0.Name = "txtFunk0"
        Me.txtFunk0.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk0.TabIndex = 4
        '
        'txtLeiter0
        '
        Me.txtLeiter0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter0.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter0.MaxLength = 25
        Me.txtLeiter0.Name = "txtLeiter0"
        Me.txtLeiter0.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter0.TabIndex = 3
        '
        'txtBeschr0
        '
        Me.txtBeschr0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr0.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr0.MaxLength = 40
        Me.txtBeschr0.Name = "txtBeschr0"
        Me.txtBeschr0.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr0.TabIndex = 2
        Me.txtBeschr0.Text = "Alle nicht zugeordneten Einheiten"
        '
        'cmbName0
        '
        Me.cmbName0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName0.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName0.DropDownHeight = 400
        Me.cmbName0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName0.FormattingEnabled = True
        Me.cmbName0.IntegralHeight = False
        Me.cmbName0.ItemHeight = 18
        Me.cmbName0.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName0.Location = New System.Drawing.Point(9, 30)
        Me.cmbName0.Name = "cmbName0"
        Me.cmbName0.Size = New System.Drawing.Size(131, 26)
        Me.cmbName0.TabIndex = 1
        Me.cmbName0.Text = "Gesamt"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtFunk1)
        Me.GroupBox1.Controls.Add(Me.txtLeiter1)
        Me.GroupBox1.Controls.Add(Me.txtBeschr1)
        Me.GroupBox1.Controls.Add(Me.cmbName1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 62)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Abschnitt 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(455, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Funkkanal/Telefon"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(321, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Abschnittsleiter"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(146, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Info / Aufgaben"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Name"
        '
        'txtFunk1
        '
        Me.txtFunk1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk1.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk1.MaxLength = 33
        Me.txtFunk1.Name = "txtFunk1"
        Me.txtFunk1.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk1.TabIndex = 8
        '
        'txtLeiter1
        '
        Me.txtLeiter1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter1.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter1.MaxLength = 25
        Me.txtLeiter1.Name = "txtLeiter1"
        Me.txtLeiter1.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter1.TabIndex = 7
        '
        'txtBeschr1
        '
        Me.txtBeschr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr1.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr1.MaxLength = 40
        Me.txtBeschr1.Name = "txtBeschr1"
        Me.txtBeschr1.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr1.TabIndex = 6
        '
        'cmbName1
        '
        Me.cmbName1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName1.DropDownHeight = 400
        Me.cmbName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName1.FormattingEnabled = True
        Me.cmbName1.IntegralHeight = False
        Me.cmbName1.ItemHeight = 18
        Me.cmbName1.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName1.Location = New System.Drawing.Point(9, 30)
        Me.cmbName1.MaxLength = 22
        Me.cmbName1.Name = "cmbName1"
        Me.cmbName1.Size = New System.Drawing.Size(131, 26)
        Me.cmbName1.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtFunk2)
        Me.GroupBox2.Controls.Add(Me.txtLeiter2)
        Me.GroupBox2.Controls.Add(Me.txtBeschr2)
        Me.GroupBox2.Controls.Add(Me.cmbName2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(577, 62)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Abschnitt 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(455, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Funkkanal/Telefon"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(321, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Abschnittsleiter"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(146, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Info / Aufgaben"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Name"
        '
        'txtFunk2
        '
        Me.txtFunk2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk2.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk2.MaxLength = 33
        Me.txtFunk2.Name = "txtFunk2"
        Me.txtFunk2.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk2.TabIndex = 12
        '
        'txtLeiter2
        '
        Me.txtLeiter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter2.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter2.MaxLength = 25
        Me.txtLeiter2.Name = "txtLeiter2"
        Me.txtLeiter2.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter2.TabIndex = 11
        '
        'txtBeschr2
        '
        Me.txtBeschr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr2.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr2.MaxLength = 40
        Me.txtBeschr2.Name = "txtBeschr2"
        Me.txtBeschr2.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr2.TabIndex = 10
        '
        'cmbName2
        '
        Me.cmbName2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName2.DropDownHeight = 400
        Me.cmbName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName2.FormattingEnabled = True
        Me.cmbName2.IntegralHeight = False
        Me.cmbName2.ItemHeight = 18
        Me.cmbName2.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName2.Location = New System.Drawing.Point(9, 30)
        Me.cmbName2.MaxLength = 22
        Me.cmbName2.Name = "cmbName2"
        Me.cmbName2.Size = New System.Drawing.Size(131, 26)
        Me.cmbName2.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtFunk3)
        Me.GroupBox3.Controls.Add(Me.txtLeiter3)
        Me.GroupBox3.Controls.Add(Me.txtBeschr3)
        Me.GroupBox3.Controls.Add(Me.cmbName3)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 206)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(577, 62)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Abschnitt 3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(455, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Funkkanal/Telefon"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(321, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Abschnittsleiter"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(146, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Info / Aufgaben"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Name"
        '
        'txtFunk3
        '
        Me.txtFunk3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk3.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk3.MaxLength = 33
        Me.txtFunk3.Name = "txtFunk3"
        Me.txtFunk3.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk3.TabIndex = 16
        '
        'txtLeiter3
        '
        Me.txtLeiter3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter3.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter3.MaxLength = 25
        Me.txtLeiter3.Name = "txtLeiter3"
        Me.txtLeiter3.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter3.TabIndex = 15
        '
        'txtBeschr3
        '
        Me.txtBeschr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr3.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr3.MaxLength = 40
        Me.txtBeschr3.Name = "txtBeschr3"
        Me.txtBeschr3.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr3.TabIndex = 14
        '
        'cmbName3
        '
        Me.cmbName3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName3.DropDownHeight = 400
        Me.cmbName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName3.FormattingEnabled = True
        Me.cmbName3.IntegralHeight = False
        Me.cmbName3.ItemHeight = 18
        Me.cmbName3.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName3.Location = New System.Drawing.Point(9, 30)
        Me.cmbName3.MaxLength = 22
        Me.cmbName3.Name = "cmbName3"
        Me.cmbName3.Size = New System.Drawing.Size(131, 26)
        Me.cmbName3.TabIndex = 13
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtFunk4)
        Me.GroupBox4.Controls.Add(Me.txtLeiter4)
        Me.GroupBox4.Controls.Add(Me.txtBeschr4)
        Me.GroupBox4.Controls.Add(Me.cmbName4)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 274)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(577, 62)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Abschnitt 4"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(455, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Funkkanal/Telefon"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(321, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Abschnittsleiter"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(146, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Info / Aufgaben"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(9, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Name"
        '
        'txtFunk4
        '
        Me.txtFunk4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk4.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk4.MaxLength = 33
        Me.txtFunk4.Name = "txtFunk4"
        Me.txtFunk4.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk4.TabIndex = 20
        '
        'txtLeiter4
        '
        Me.txtLeiter4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter4.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter4.MaxLength = 25
        Me.txtLeiter4.Name = "txtLeiter4"
        Me.txtLeiter4.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter4.TabIndex = 19
        '
        'txtBeschr4
        '
        Me.txtBeschr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr4.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr4.MaxLength = 40
        Me.txtBeschr4.Name = "txtBeschr4"
        Me.txtBeschr4.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr4.TabIndex = 18
        '
        'cmbName4
        '
        Me.cmbName4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName4.DropDownHeight = 400
        Me.cmbName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName4.FormattingEnabled = True
        Me.cmbName4.IntegralHeight = False
        Me.cmbName4.ItemHeight = 18
        Me.cmbName4.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName4.Location = New System.Drawing.Point(9, 30)
        Me.cmbName4.MaxLength = 22
        Me.cmbName4.Name = "cmbName4"
        Me.cmbName4.Size = New System.Drawing.Size(131, 26)
        Me.cmbName4.TabIndex = 7
        '
        'btnOkay
        '
        Me.btnOkay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOkay.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkay.Image = CType(resources.GetObject("btnOkay.Image"), System.Drawing.Image)
        Me.btnOkay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOkay.Location = New System.Drawing.Point(403, 411)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(177, 40)
        Me.btnOkay.TabIndex = 21
        Me.btnOkay.Text = "   Übernehmen"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.Image = CType(resources.GetObject("btnAbbrechen.Image"), System.Drawing.Image)
        Me.btnAbbrechen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbbrechen.Location = New System.Drawing.Point(218, 411)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(161, 40)
        Me.btnAbbrechen.TabIndex = 22
        Me.btnAbbrechen.TabStop = False
        Me.btnAbbrechen.Text = "   Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.txtFunk5)
        Me.GroupBox5.Controls.Add(Me.txtLeiter5)
        Me.GroupBox5.Controls.Add(Me.txtBeschr5)
        Me.GroupBox5.Controls.Add(Me.cmbName5)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(3, 342)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(577, 62)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Abschnitt Bereitstellungsraum"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(455, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(92, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Funkkanal/Telefon"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(321, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "Abschnittsleiter"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(146, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Info / Aufgaben"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(9, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "Name"
        '
        'txtFunk5
        '
        Me.txtFunk5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunk5.Location = New System.Drawing.Point(455, 30)
        Me.txtFunk5.MaxLength = 33
        Me.txtFunk5.Name = "txtFunk5"
        Me.txtFunk5.Size = New System.Drawing.Size(116, 24)
        Me.txtFunk5.TabIndex = 20
        '
        'txtLeiter5
        '
        Me.txtLeiter5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeiter5.Location = New System.Drawing.Point(321, 30)
        Me.txtLeiter5.MaxLength = 25
        Me.txtLeiter5.Name = "txtLeiter5"
        Me.txtLeiter5.Size = New System.Drawing.Size(128, 24)
        Me.txtLeiter5.TabIndex = 19
        '
        'txtBeschr5
        '
        Me.txtBeschr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeschr5.Location = New System.Drawing.Point(146, 30)
        Me.txtBeschr5.MaxLength = 40
        Me.txtBeschr5.Name = "txtBeschr5"
        Me.txtBeschr5.Size = New System.Drawing.Size(169, 24)
        Me.txtBeschr5.TabIndex = 18
        '
        'cmbName5
        '
        Me.cmbName5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName5.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName5.DropDownHeight = 400
        Me.cmbName5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbName5.FormattingEnabled = True
        Me.cmbName5.IntegralHeight = False
        Me.cmbName5.ItemHeight = 18
        Me.cmbName5.Items.AddRange(New Object() {"Innen", "Außen", "Versorgung"})
        Me.cmbName5.Location = New System.Drawing.Point(9, 30)
        Me.cmbName5.MaxLength = 22
        Me.cmbName5.Name = "cmbName5"
        Me.cmbName5.Size = New System.Drawing.Size(131, 26)
        Me.cmbName5.TabIndex = 7
        '
        'FrmEDokuAbschnitte
        '
        Me.AcceptButton = Me.btnOkay
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(584, 456)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpAbschnitt0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEDokuAbschnitte"
        Me.Text = "Abschnitte"
        Me.grpAbschnitt0.ResumeLayout(False)
        Me.grpAbschnitt0.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAbschnitt0 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbName0 As System.Windows.Forms.ComboBox
    Friend WithEvents txtBeschr0 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter0 As System.Windows.Forms.TextBox
    Friend WithEvents txtFunk0 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFunk1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeschr1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbName1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFunk2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeschr2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbName2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFunk3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeschr3 As System.Windows.Forms.TextBox
    Friend WithEvents cmbName3 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFunk4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter4 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeschr4 As System.Windows.Forms.TextBox
    Friend WithEvents cmbName4 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFunk5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeiter5 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeschr5 As System.Windows.Forms.TextBox
    Friend WithEvents cmbName5 As System.Windows.Forms.ComboBox
End Class
