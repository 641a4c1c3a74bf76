<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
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
        Me.tabAnmelden = New System.Windows.Forms.TabControl()
        Me.tbpFunktion = New System.Windows.Forms.TabPage()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cmbFunktion = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbpServer = New System.Windows.Forms.TabPage()
        Me.txtServerKey = New System.Windows.Forms.TextBox()
        Me.lblServerKey = New System.Windows.Forms.Label()
        Me.txtKennung = New System.Windows.Forms.TextBox()
        Me.chkSpeichern = New System.Windows.Forms.CheckBox()
        Me.btnStarteinstellungen = New System.Windows.Forms.Button()
        Me.txtPasswort = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbServer2 = New System.Windows.Forms.ComboBox()
        Me.cmbServer1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbpEDServer = New System.Windows.Forms.TabPage()
        Me.txtEdServerKey = New System.Windows.Forms.TextBox()
        Me.lblEdServerKey = New System.Windows.Forms.Label()
        Me.chkEdSpeichern = New System.Windows.Forms.CheckBox()
        Me.btnEdStarteinstellungen = New System.Windows.Forms.Button()
        Me.txtEdPasswort = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEdUser = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbEdServer2 = New System.Windows.Forms.ComboBox()
        Me.cmbEdServer1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSpeichern = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblTETRA = New System.Windows.Forms.Label()
        Me.tabAnmelden.SuspendLayout()
        Me.tbpFunktion.SuspendLayout()
        Me.tbpServer.SuspendLayout()
        Me.tbpEDServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabAnmelden
        '
        Me.tabAnmelden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabAnmelden.Controls.Add(Me.tbpFunktion)
        Me.tabAnmelden.Controls.Add(Me.tbpServer)
        Me.tabAnmelden.Controls.Add(Me.tbpEDServer)
        Me.tabAnmelden.Location = New System.Drawing.Point(2, 26)
        Me.tabAnmelden.Name = "tabAnmelden"
        Me.tabAnmelden.SelectedIndex = 0
        Me.tabAnmelden.Size = New System.Drawing.Size(406, 244)
        Me.tabAnmelden.TabIndex = 0
        '
        'tbpFunktion
        '
        Me.tbpFunktion.Controls.Add(Me.txtName)
        Me.tbpFunktion.Controls.Add(Me.cmbFunktion)
        Me.tbpFunktion.Controls.Add(Me.Label2)
        Me.tbpFunktion.Controls.Add(Me.Label1)
        Me.tbpFunktion.Location = New System.Drawing.Point(4, 22)
        Me.tbpFunktion.Name = "tbpFunktion"
        Me.tbpFunktion.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFunktion.Size = New System.Drawing.Size(398, 214)
        Me.tbpFunktion.TabIndex = 0
        Me.tbpFunktion.Text = "Funktion"
        Me.tbpFunktion.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(112, 49)
        Me.txtName.MaxLength = 14
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(140, 22)
        Me.txtName.TabIndex = 6
        '
        'cmbFunktion
        '
        Me.cmbFunktion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFunktion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbFunktion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFunktion.DropDownHeight = 500
        Me.cmbFunktion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFunktion.FormattingEnabled = True
        Me.cmbFunktion.IntegralHeight = False
        Me.cmbFunktion.ItemHeight = 16
        Me.cmbFunktion.Items.AddRange(New Object() {"S1", "S2", "S3", "S4", "S5", "S6", "Leiter", "FmS", "Sichter", "FB"})
        Me.cmbFunktion.Location = New System.Drawing.Point(112, 12)
        Me.cmbFunktion.Name = "cmbFunktion"
        Me.cmbFunktion.Size = New System.Drawing.Size(140, 24)
        Me.cmbFunktion.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name/Kürzel:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Funktion:"
        '
        'tbpServer
        '
        Me.tbpServer.Controls.Add(Me.lblTETRA)
        Me.tbpServer.Controls.Add(Me.Label13)
        Me.tbpServer.Controls.Add(Me.txtServerKey)
        Me.tbpServer.Controls.Add(Me.lblServerKey)
        Me.tbpServer.Controls.Add(Me.txtKennung)
        Me.tbpServer.Controls.Add(Me.chkSpeichern)
        Me.tbpServer.Controls.Add(Me.btnStarteinstellungen)
        Me.tbpServer.Controls.Add(Me.txtPasswort)
        Me.tbpServer.Controls.Add(Me.Label12)
        Me.tbpServer.Controls.Add(Me.txtUserName)
        Me.tbpServer.Controls.Add(Me.Label7)
        Me.tbpServer.Controls.Add(Me.cmbServer2)
        Me.tbpServer.Controls.Add(Me.cmbServer1)
        Me.tbpServer.Controls.Add(Me.Label6)
        Me.tbpServer.Controls.Add(Me.Label5)
        Me.tbpServer.Controls.Add(Me.Label4)
        Me.tbpServer.Controls.Add(Me.Label3)
        Me.tbpServer.Location = New System.Drawing.Point(4, 22)
        Me.tbpServer.Name = "tbpServer"
        Me.tbpServer.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpServer.Size = New System.Drawing.Size(398, 218)
        Me.tbpServer.TabIndex = 1
        Me.tbpServer.Text = "Status-Server"
        Me.tbpServer.UseVisualStyleBackColor = True
        '
        'txtServerKey
        '
        Me.txtServerKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServerKey.Location = New System.Drawing.Point(129, 71)
        Me.txtServerKey.MaxLength = 500
        Me.txtServerKey.Name = "txtServerKey"
        Me.txtServerKey.Size = New System.Drawing.Size(262, 22)
        Me.txtServerKey.TabIndex = 26
        Me.txtServerKey.UseSystemPasswordChar = True
        '
        'lblServerKey
        '
        Me.lblServerKey.AutoSize = True
        Me.lblServerKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServerKey.Location = New System.Drawing.Point(6, 74)
        Me.lblServerKey.Name = "lblServerKey"
        Me.lblServerKey.Size = New System.Drawing.Size(79, 16)
        Me.lblServerKey.TabIndex = 25
        Me.lblServerKey.Text = "Schlüssel:"
        '
        'txtKennung
        '
        Me.txtKennung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKennung.Location = New System.Drawing.Point(129, 125)
        Me.txtKennung.MaxLength = 16
        Me.txtKennung.Name = "txtKennung"
        Me.txtKennung.Size = New System.Drawing.Size(118, 22)
        Me.txtKennung.TabIndex = 24
        '
        'chkSpeichern
        '
        Me.chkSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSpeichern.AutoSize = True
        Me.chkSpeichern.Location = New System.Drawing.Point(11, 194)
        Me.chkSpeichern.Name = "chkSpeichern"
        Me.chkSpeichern.Size = New System.Drawing.Size(137, 17)
        Me.chkSpeichern.TabIndex = 23
        Me.chkSpeichern.Text = "Für Benutzer Speichern"
        Me.chkSpeichern.UseVisualStyleBackColor = True
        '
        'btnStarteinstellungen
        '
        Me.btnStarteinstellungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStarteinstellungen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStarteinstellungen.Location = New System.Drawing.Point(286, 184)
        Me.btnStarteinstellungen.Name = "btnStarteinstellungen"
        Me.btnStarteinstellungen.Size = New System.Drawing.Size(106, 27)
        Me.btnStarteinstellungen.TabIndex = 22
        Me.btnStarteinstellungen.Text = "Starteinstellungen"
        Me.btnStarteinstellungen.UseVisualStyleBackColor = True
        '
        'txtPasswort
        '
        Me.txtPasswort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPasswort.Enabled = False
        Me.txtPasswort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPasswort.Location = New System.Drawing.Point(129, 97)
        Me.txtPasswort.MaxLength = 60
        Me.txtPasswort.Name = "txtPasswort"
        Me.txtPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPasswort.Size = New System.Drawing.Size(262, 22)
        Me.txtPasswort.TabIndex = 21
        Me.txtPasswort.UseSystemPasswordChar = True
        Me.txtPasswort.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 16)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Passwort:"
        Me.Label12.Visible = False
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.Enabled = False
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(129, 102)
        Me.txtUserName.MaxLength = 60
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(262, 22)
        Me.txtUserName.TabIndex = 19
        Me.txtUserName.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Benutzer:"
        Me.Label7.Visible = False
        '
        'cmbServer2
        '
        Me.cmbServer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbServer2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbServer2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbServer2.DropDownHeight = 500
        Me.cmbServer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServer2.FormattingEnabled = True
        Me.cmbServer2.IntegralHeight = False
        Me.cmbServer2.ItemHeight = 16
        Me.cmbServer2.Items.AddRange(New Object() {"127.0.0.1:12000"})
        Me.cmbServer2.Location = New System.Drawing.Point(129, 39)
        Me.cmbServer2.Name = "cmbServer2"
        Me.cmbServer2.Size = New System.Drawing.Size(262, 24)
        Me.cmbServer2.TabIndex = 7
        '
        'cmbServer1
        '
        Me.cmbServer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbServer1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbServer1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbServer1.DropDownHeight = 500
        Me.cmbServer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServer1.FormattingEnabled = True
        Me.cmbServer1.IntegralHeight = False
        Me.cmbServer1.ItemHeight = 16
        Me.cmbServer1.Items.AddRange(New Object() {"127.0.0.1:12000"})
        Me.cmbServer1.Location = New System.Drawing.Point(129, 9)
        Me.cmbServer1.Name = "cmbServer1"
        Me.cmbServer1.Size = New System.Drawing.Size(262, 24)
        Me.cmbServer1.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "(Für GPS Position)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "(FMS)-Kennung:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Server2:Port"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Server1:Port"
        '
        'tbpEDServer
        '
        Me.tbpEDServer.Controls.Add(Me.txtEdServerKey)
        Me.tbpEDServer.Controls.Add(Me.lblEdServerKey)
        Me.tbpEDServer.Controls.Add(Me.chkEdSpeichern)
        Me.tbpEDServer.Controls.Add(Me.btnEdStarteinstellungen)
        Me.tbpEDServer.Controls.Add(Me.txtEdPasswort)
        Me.tbpEDServer.Controls.Add(Me.Label11)
        Me.tbpEDServer.Controls.Add(Me.txtEdUser)
        Me.tbpEDServer.Controls.Add(Me.Label8)
        Me.tbpEDServer.Controls.Add(Me.cmbEdServer2)
        Me.tbpEDServer.Controls.Add(Me.cmbEdServer1)
        Me.tbpEDServer.Controls.Add(Me.Label9)
        Me.tbpEDServer.Controls.Add(Me.Label10)
        Me.tbpEDServer.Location = New System.Drawing.Point(4, 22)
        Me.tbpEDServer.Name = "tbpEDServer"
        Me.tbpEDServer.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpEDServer.Size = New System.Drawing.Size(398, 214)
        Me.tbpEDServer.TabIndex = 2
        Me.tbpEDServer.Text = "Einsatzdoku-Server"
        Me.tbpEDServer.UseVisualStyleBackColor = True
        '
        'txtEdServerKey
        '
        Me.txtEdServerKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEdServerKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEdServerKey.Location = New System.Drawing.Point(120, 138)
        Me.txtEdServerKey.MaxLength = 500
        Me.txtEdServerKey.Name = "txtEdServerKey"
        Me.txtEdServerKey.Size = New System.Drawing.Size(272, 22)
        Me.txtEdServerKey.TabIndex = 20
        Me.txtEdServerKey.UseSystemPasswordChar = True
        '
        'lblEdServerKey
        '
        Me.lblEdServerKey.AutoSize = True
        Me.lblEdServerKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdServerKey.Location = New System.Drawing.Point(7, 141)
        Me.lblEdServerKey.Name = "lblEdServerKey"
        Me.lblEdServerKey.Size = New System.Drawing.Size(79, 16)
        Me.lblEdServerKey.TabIndex = 19
        Me.lblEdServerKey.Text = "Schlüssel:"
        '
        'chkEdSpeichern
        '
        Me.chkEdSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEdSpeichern.AutoSize = True
        Me.chkEdSpeichern.Location = New System.Drawing.Point(11, 183)
        Me.chkEdSpeichern.Name = "chkEdSpeichern"
        Me.chkEdSpeichern.Size = New System.Drawing.Size(137, 17)
        Me.chkEdSpeichern.TabIndex = 18
        Me.chkEdSpeichern.Text = "Für Benutzer Speichern"
        Me.chkEdSpeichern.UseVisualStyleBackColor = True
        '
        'btnEdStarteinstellungen
        '
        Me.btnEdStarteinstellungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdStarteinstellungen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdStarteinstellungen.Location = New System.Drawing.Point(285, 178)
        Me.btnEdStarteinstellungen.Name = "btnEdStarteinstellungen"
        Me.btnEdStarteinstellungen.Size = New System.Drawing.Size(106, 27)
        Me.btnEdStarteinstellungen.TabIndex = 17
        Me.btnEdStarteinstellungen.Text = "Starteinstellungen"
        Me.btnEdStarteinstellungen.UseVisualStyleBackColor = True
        '
        'txtEdPasswort
        '
        Me.txtEdPasswort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEdPasswort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEdPasswort.Location = New System.Drawing.Point(119, 105)
        Me.txtEdPasswort.MaxLength = 60
        Me.txtEdPasswort.Name = "txtEdPasswort"
        Me.txtEdPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtEdPasswort.Size = New System.Drawing.Size(272, 22)
        Me.txtEdPasswort.TabIndex = 16
        Me.txtEdPasswort.UseSystemPasswordChar = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 16)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Passwort:"
        '
        'txtEdUser
        '
        Me.txtEdUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEdUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEdUser.Location = New System.Drawing.Point(119, 73)
        Me.txtEdUser.MaxLength = 60
        Me.txtEdUser.Name = "txtEdUser"
        Me.txtEdUser.Size = New System.Drawing.Size(272, 22)
        Me.txtEdUser.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Benutzer:"
        '
        'cmbEdServer2
        '
        Me.cmbEdServer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEdServer2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbEdServer2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbEdServer2.DropDownHeight = 500
        Me.cmbEdServer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEdServer2.FormattingEnabled = True
        Me.cmbEdServer2.IntegralHeight = False
        Me.cmbEdServer2.ItemHeight = 16
        Me.cmbEdServer2.Items.AddRange(New Object() {"127.0.0.1:12000"})
        Me.cmbEdServer2.Location = New System.Drawing.Point(119, 39)
        Me.cmbEdServer2.Name = "cmbEdServer2"
        Me.cmbEdServer2.Size = New System.Drawing.Size(272, 24)
        Me.cmbEdServer2.TabIndex = 12
        '
        'cmbEdServer1
        '
        Me.cmbEdServer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEdServer1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbEdServer1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbEdServer1.DropDownHeight = 500
        Me.cmbEdServer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEdServer1.FormattingEnabled = True
        Me.cmbEdServer1.IntegralHeight = False
        Me.cmbEdServer1.ItemHeight = 16
        Me.cmbEdServer1.Items.AddRange(New Object() {"127.0.0.1:12000"})
        Me.cmbEdServer1.Location = New System.Drawing.Point(119, 9)
        Me.cmbEdServer1.Name = "cmbEdServer1"
        Me.cmbEdServer1.Size = New System.Drawing.Size(272, 24)
        Me.cmbEdServer1.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Server2:Port"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Server1:Port"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSpeichern.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSpeichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpeichern.Location = New System.Drawing.Point(310, 275)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(94, 40)
        Me.btnSpeichern.TabIndex = 7
        Me.btnSpeichern.Text = "Speichern"
        Me.btnSpeichern.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.Location = New System.Drawing.Point(4, 275)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(94, 40)
        Me.btnAbbrechen.TabIndex = 8
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 161)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 16)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "TETRAcontrol:"
        '
        'lblTETRA
        '
        Me.lblTETRA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTETRA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTETRA.Location = New System.Drawing.Point(129, 161)
        Me.lblTETRA.Name = "lblTETRA"
        Me.lblTETRA.Size = New System.Drawing.Size(262, 20)
        Me.lblTETRA.TabIndex = 28
        Me.lblTETRA.Text = "TETRAcontrol:"
        '
        'FrmLogin
        '
        Me.AcceptButton = Me.btnSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(409, 319)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.tabAnmelden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmLogin"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Anmelden"
        Me.tabAnmelden.ResumeLayout(False)
        Me.tbpFunktion.ResumeLayout(False)
        Me.tbpFunktion.PerformLayout()
        Me.tbpServer.ResumeLayout(False)
        Me.tbpServer.PerformLayout()
        Me.tbpEDServer.ResumeLayout(False)
        Me.tbpEDServer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabAnmelden As System.Windows.Forms.TabControl
    Friend WithEvents tbpFunktion As System.Windows.Forms.TabPage
    Friend WithEvents tbpServer As System.Windows.Forms.TabPage
    Friend WithEvents tbpEDServer As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmbFunktion As System.Windows.Forms.ComboBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbServer2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbServer1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkEdSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents btnEdStarteinstellungen As System.Windows.Forms.Button
    Friend WithEvents txtEdPasswort As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEdUser As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbEdServer2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEdServer1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKennung As System.Windows.Forms.TextBox
    Friend WithEvents chkSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents btnStarteinstellungen As System.Windows.Forms.Button
    Friend WithEvents txtPasswort As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtServerKey As System.Windows.Forms.TextBox
    Friend WithEvents lblServerKey As System.Windows.Forms.Label
    Friend WithEvents txtEdServerKey As System.Windows.Forms.TextBox
    Friend WithEvents lblEdServerKey As System.Windows.Forms.Label
    Friend WithEvents lblTETRA As System.Windows.Forms.Label
    Friend WithEvents Label13 As Label
End Class
