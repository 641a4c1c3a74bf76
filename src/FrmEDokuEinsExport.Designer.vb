<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuEinsExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuEinsExport))
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnAbbrechen = New System.Windows.Forms.Button
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chk25 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk14 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chkgrp1 = New System.Windows.Forms.CheckBox
        Me.grp3 = New System.Windows.Forms.GroupBox
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chkgrp3 = New System.Windows.Forms.CheckBox
        Me.chk104 = New System.Windows.Forms.CheckBox
        Me.chk24 = New System.Windows.Forms.CheckBox
        Me.chk26 = New System.Windows.Forms.CheckBox
        Me.chk23 = New System.Windows.Forms.CheckBox
        Me.chk22 = New System.Windows.Forms.CheckBox
        Me.chk102 = New System.Windows.Forms.CheckBox
        Me.chk103 = New System.Windows.Forms.CheckBox
        Me.chk19 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        Me.chk21 = New System.Windows.Forms.CheckBox
        Me.chk20 = New System.Windows.Forms.CheckBox
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.chkgrp2 = New System.Windows.Forms.CheckBox
        Me.chk101 = New System.Windows.Forms.CheckBox
        Me.chk27 = New System.Windows.Forms.CheckBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.grp4 = New System.Windows.Forms.GroupBox
        Me.chkgrp4 = New System.Windows.Forms.CheckBox
        Me.chk66 = New System.Windows.Forms.CheckBox
        Me.chk61 = New System.Windows.Forms.CheckBox
        Me.chk62 = New System.Windows.Forms.CheckBox
        Me.chk30 = New System.Windows.Forms.CheckBox
        Me.grp5 = New System.Windows.Forms.GroupBox
        Me.chkgrp5 = New System.Windows.Forms.CheckBox
        Me.chk46 = New System.Windows.Forms.CheckBox
        Me.chk44 = New System.Windows.Forms.CheckBox
        Me.chk43 = New System.Windows.Forms.CheckBox
        Me.chk42 = New System.Windows.Forms.CheckBox
        Me.grp6 = New System.Windows.Forms.GroupBox
        Me.chkgrp6 = New System.Windows.Forms.CheckBox
        Me.chk71 = New System.Windows.Forms.CheckBox
        Me.chk45 = New System.Windows.Forms.CheckBox
        Me.chk51 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkAlle = New System.Windows.Forms.CheckBox
        Me.grp1.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp4.SuspendLayout()
        Me.grp5.SuspendLayout()
        Me.grp6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnExport.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnExport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnExport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Black
        Me.btnExport.Location = New System.Drawing.Point(417, 430)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(131, 56)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = "Exportieren..."
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnAbbrechen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.ForeColor = System.Drawing.Color.Black
        Me.btnAbbrechen.Location = New System.Drawing.Point(125, 430)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(131, 56)
        Me.btnAbbrechen.TabIndex = 6
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = False
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chk25)
        Me.grp1.Controls.Add(Me.chk18)
        Me.grp1.Controls.Add(Me.chk14)
        Me.grp1.Controls.Add(Me.chk12)
        Me.grp1.Controls.Add(Me.chk11)
        Me.grp1.Controls.Add(Me.chkgrp1)
        Me.grp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp1.Location = New System.Drawing.Point(6, 30)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(654, 68)
        Me.grp1.TabIndex = 8
        Me.grp1.TabStop = False
        Me.grp1.Text = "Grunddaten"
        '
        'chk25
        '
        Me.chk25.AutoSize = True
        Me.chk25.Location = New System.Drawing.Point(216, 42)
        Me.chk25.Name = "chk25"
        Me.chk25.Size = New System.Drawing.Size(78, 17)
        Me.chk25.TabIndex = 8
        Me.chk25.Text = "Entfernung"
        Me.chk25.UseVisualStyleBackColor = True
        '
        'chk18
        '
        Me.chk18.AutoSize = True
        Me.chk18.Location = New System.Drawing.Point(358, 19)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(83, 17)
        Me.chk18.TabIndex = 7
        Me.chk18.Text = "Koordinaten"
        Me.chk18.UseVisualStyleBackColor = True
        '
        'chk14
        '
        Me.chk14.AutoSize = True
        Me.chk14.Location = New System.Drawing.Point(74, 42)
        Me.chk14.Name = "chk14"
        Me.chk14.Size = New System.Drawing.Size(109, 17)
        Me.chk14.TabIndex = 6
        Me.chk14.Text = "Zusatzinformation"
        Me.chk14.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Location = New System.Drawing.Point(216, 19)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(100, 17)
        Me.chk12.TabIndex = 5
        Me.chk12.Text = "Straße, Hausnr."
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(74, 19)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(72, 17)
        Me.chk11.TabIndex = 4
        Me.chk11.Text = "Einsatzort"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chkgrp1
        '
        Me.chkgrp1.AutoSize = True
        Me.chkgrp1.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp1.Name = "chkgrp1"
        Me.chkgrp1.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp1.TabIndex = 3
        Me.chkgrp1.Text = "Alle"
        Me.chkgrp1.UseVisualStyleBackColor = True
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.chk10)
        Me.grp3.Controls.Add(Me.chkgrp3)
        Me.grp3.Controls.Add(Me.chk104)
        Me.grp3.Controls.Add(Me.chk24)
        Me.grp3.Controls.Add(Me.chk26)
        Me.grp3.Controls.Add(Me.chk23)
        Me.grp3.Controls.Add(Me.chk22)
        Me.grp3.Controls.Add(Me.chk102)
        Me.grp3.Controls.Add(Me.chk103)
        Me.grp3.Controls.Add(Me.chk19)
        Me.grp3.Controls.Add(Me.chk17)
        Me.grp3.Controls.Add(Me.chk16)
        Me.grp3.Controls.Add(Me.chk21)
        Me.grp3.Controls.Add(Me.chk20)
        Me.grp3.Location = New System.Drawing.Point(6, 154)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(654, 109)
        Me.grp3.TabIndex = 9
        Me.grp3.TabStop = False
        Me.grp3.Text = "Einsatzbericht"
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(500, 19)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(97, 17)
        Me.chk10.TabIndex = 30
        Me.chk10.Text = "Einsatznummer"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chkgrp3
        '
        Me.chkgrp3.AutoSize = True
        Me.chkgrp3.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp3.Name = "chkgrp3"
        Me.chkgrp3.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp3.TabIndex = 25
        Me.chkgrp3.Text = "Alle"
        Me.chkgrp3.UseVisualStyleBackColor = True
        '
        'chk104
        '
        Me.chk104.AutoSize = True
        Me.chk104.Location = New System.Drawing.Point(358, 88)
        Me.chk104.Name = "chk104"
        Me.chk104.Size = New System.Drawing.Size(100, 17)
        Me.chk104.TabIndex = 24
        Me.chk104.Text = "LSt-Referenznr."
        Me.chk104.UseVisualStyleBackColor = True
        '
        'chk24
        '
        Me.chk24.AutoSize = True
        Me.chk24.Location = New System.Drawing.Point(216, 42)
        Me.chk24.Name = "chk24"
        Me.chk24.Size = New System.Drawing.Size(86, 17)
        Me.chk24.TabIndex = 23
        Me.chk24.Text = "Kostenträger"
        Me.chk24.UseVisualStyleBackColor = True
        '
        'chk26
        '
        Me.chk26.AutoSize = True
        Me.chk26.Location = New System.Drawing.Point(358, 65)
        Me.chk26.Name = "chk26"
        Me.chk26.Size = New System.Drawing.Size(106, 17)
        Me.chk26.TabIndex = 22
        Me.chk26.Text = "Kfz-Kennzeichen"
        Me.chk26.UseVisualStyleBackColor = True
        '
        'chk23
        '
        Me.chk23.AutoSize = True
        Me.chk23.Location = New System.Drawing.Point(216, 88)
        Me.chk23.Name = "chk23"
        Me.chk23.Size = New System.Drawing.Size(89, 17)
        Me.chk23.TabIndex = 21
        Me.chk23.Text = "Geschädigter"
        Me.chk23.UseVisualStyleBackColor = True
        '
        'chk22
        '
        Me.chk22.AutoSize = True
        Me.chk22.Location = New System.Drawing.Point(216, 65)
        Me.chk22.Name = "chk22"
        Me.chk22.Size = New System.Drawing.Size(79, 17)
        Me.chk22.TabIndex = 20
        Me.chk22.Text = "Eigentümer"
        Me.chk22.UseVisualStyleBackColor = True
        '
        'chk102
        '
        Me.chk102.AutoSize = True
        Me.chk102.Location = New System.Drawing.Point(358, 19)
        Me.chk102.Name = "chk102"
        Me.chk102.Size = New System.Drawing.Size(58, 17)
        Me.chk102.TabIndex = 19
        Me.chk102.Text = "Wetter"
        Me.chk102.UseVisualStyleBackColor = True
        '
        'chk103
        '
        Me.chk103.AutoSize = True
        Me.chk103.Location = New System.Drawing.Point(358, 42)
        Me.chk103.Name = "chk103"
        Me.chk103.Size = New System.Drawing.Size(76, 17)
        Me.chk103.TabIndex = 18
        Me.chk103.Text = "Meldender"
        Me.chk103.UseVisualStyleBackColor = True
        '
        'chk19
        '
        Me.chk19.AutoSize = True
        Me.chk19.Location = New System.Drawing.Point(216, 19)
        Me.chk19.Name = "chk19"
        Me.chk19.Size = New System.Drawing.Size(95, 17)
        Me.chk19.TabIndex = 17
        Me.chk19.Text = "Kostenpflichtig"
        Me.chk19.UseVisualStyleBackColor = True
        '
        'chk17
        '
        Me.chk17.AutoSize = True
        Me.chk17.Location = New System.Drawing.Point(74, 88)
        Me.chk17.Name = "chk17"
        Me.chk17.Size = New System.Drawing.Size(84, 17)
        Me.chk17.TabIndex = 16
        Me.chk17.Text = "Einsatzende"
        Me.chk17.UseVisualStyleBackColor = True
        '
        'chk16
        '
        Me.chk16.AutoSize = True
        Me.chk16.Location = New System.Drawing.Point(74, 65)
        Me.chk16.Name = "chk16"
        Me.chk16.Size = New System.Drawing.Size(92, 17)
        Me.chk16.TabIndex = 15
        Me.chk16.Text = "Einsatzbeginn"
        Me.chk16.UseVisualStyleBackColor = True
        '
        'chk21
        '
        Me.chk21.AutoSize = True
        Me.chk21.Location = New System.Drawing.Point(74, 42)
        Me.chk21.Name = "chk21"
        Me.chk21.Size = New System.Drawing.Size(85, 17)
        Me.chk21.TabIndex = 14
        Me.chk21.Text = "Maßnahmen"
        Me.chk21.UseVisualStyleBackColor = True
        '
        'chk20
        '
        Me.chk20.AutoSize = True
        Me.chk20.Location = New System.Drawing.Point(74, 19)
        Me.chk20.Name = "chk20"
        Me.chk20.Size = New System.Drawing.Size(50, 17)
        Me.chk20.TabIndex = 13
        Me.chk20.Text = "Lage"
        Me.chk20.UseVisualStyleBackColor = True
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.chkgrp2)
        Me.grp2.Controls.Add(Me.chk101)
        Me.grp2.Controls.Add(Me.chk27)
        Me.grp2.Controls.Add(Me.chk15)
        Me.grp2.Location = New System.Drawing.Point(6, 104)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(654, 44)
        Me.grp2.TabIndex = 11
        Me.grp2.TabStop = False
        Me.grp2.Text = "Alarm"
        '
        'chkgrp2
        '
        Me.chkgrp2.AutoSize = True
        Me.chkgrp2.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp2.Name = "chkgrp2"
        Me.chkgrp2.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp2.TabIndex = 15
        Me.chkgrp2.Text = "Alle"
        Me.chkgrp2.UseVisualStyleBackColor = True
        '
        'chk101
        '
        Me.chk101.AutoSize = True
        Me.chk101.Location = New System.Drawing.Point(358, 19)
        Me.chk101.Name = "chk101"
        Me.chk101.Size = New System.Drawing.Size(87, 17)
        Me.chk101.TabIndex = 14
        Me.chk101.Text = "Sondersignal"
        Me.chk101.UseVisualStyleBackColor = True
        '
        'chk27
        '
        Me.chk27.AutoSize = True
        Me.chk27.Location = New System.Drawing.Point(216, 19)
        Me.chk27.Name = "chk27"
        Me.chk27.Size = New System.Drawing.Size(66, 17)
        Me.chk27.TabIndex = 13
        Me.chk27.Text = "Alarmiert"
        Me.chk27.UseVisualStyleBackColor = True
        '
        'chk15
        '
        Me.chk15.AutoSize = True
        Me.chk15.Location = New System.Drawing.Point(74, 19)
        Me.chk15.Name = "chk15"
        Me.chk15.Size = New System.Drawing.Size(102, 17)
        Me.chk15.TabIndex = 12
        Me.chk15.Text = "Einsatzstichwort"
        Me.chk15.UseVisualStyleBackColor = True
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.chkgrp4)
        Me.grp4.Controls.Add(Me.chk66)
        Me.grp4.Controls.Add(Me.chk61)
        Me.grp4.Controls.Add(Me.chk62)
        Me.grp4.Controls.Add(Me.chk30)
        Me.grp4.Location = New System.Drawing.Point(6, 269)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(654, 44)
        Me.grp4.TabIndex = 12
        Me.grp4.TabStop = False
        Me.grp4.Text = "Lage"
        '
        'chkgrp4
        '
        Me.chkgrp4.AutoSize = True
        Me.chkgrp4.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp4.Name = "chkgrp4"
        Me.chkgrp4.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp4.TabIndex = 30
        Me.chkgrp4.Text = "Alle"
        Me.chkgrp4.UseVisualStyleBackColor = True
        '
        'chk66
        '
        Me.chk66.AutoSize = True
        Me.chk66.Location = New System.Drawing.Point(500, 19)
        Me.chk66.Name = "chk66"
        Me.chk66.Size = New System.Drawing.Size(117, 17)
        Me.chk66.TabIndex = 29
        Me.chk66.Text = "Zeichnungsobjekte"
        Me.chk66.UseVisualStyleBackColor = True
        '
        'chk61
        '
        Me.chk61.AutoSize = True
        Me.chk61.Location = New System.Drawing.Point(358, 19)
        Me.chk61.Name = "chk61"
        Me.chk61.Size = New System.Drawing.Size(93, 17)
        Me.chk61.TabIndex = 28
        Me.chk61.Text = "Takt. Zeichen"
        Me.chk61.UseVisualStyleBackColor = True
        '
        'chk62
        '
        Me.chk62.AutoSize = True
        Me.chk62.Enabled = False
        Me.chk62.Location = New System.Drawing.Point(216, 19)
        Me.chk62.Name = "chk62"
        Me.chk62.Size = New System.Drawing.Size(101, 17)
        Me.chk62.TabIndex = 27
        Me.chk62.Text = "Schadenskonto"
        Me.chk62.UseVisualStyleBackColor = True
        '
        'chk30
        '
        Me.chk30.AutoSize = True
        Me.chk30.Location = New System.Drawing.Point(74, 19)
        Me.chk30.Name = "chk30"
        Me.chk30.Size = New System.Drawing.Size(76, 17)
        Me.chk30.TabIndex = 26
        Me.chk30.Text = "Abschnitte"
        Me.chk30.UseVisualStyleBackColor = True
        '
        'grp5
        '
        Me.grp5.Controls.Add(Me.chkgrp5)
        Me.grp5.Controls.Add(Me.chk46)
        Me.grp5.Controls.Add(Me.chk44)
        Me.grp5.Controls.Add(Me.chk43)
        Me.grp5.Controls.Add(Me.chk42)
        Me.grp5.Location = New System.Drawing.Point(6, 319)
        Me.grp5.Name = "grp5"
        Me.grp5.Size = New System.Drawing.Size(654, 44)
        Me.grp5.TabIndex = 13
        Me.grp5.TabStop = False
        Me.grp5.Text = "Listen"
        '
        'chkgrp5
        '
        Me.chkgrp5.AutoSize = True
        Me.chkgrp5.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp5.Name = "chkgrp5"
        Me.chkgrp5.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp5.TabIndex = 30
        Me.chkgrp5.Text = "Alle"
        Me.chkgrp5.UseVisualStyleBackColor = True
        '
        'chk46
        '
        Me.chk46.AutoSize = True
        Me.chk46.Location = New System.Drawing.Point(500, 19)
        Me.chk46.Name = "chk46"
        Me.chk46.Size = New System.Drawing.Size(71, 17)
        Me.chk46.TabIndex = 29
        Me.chk46.Text = "Patienten"
        Me.chk46.UseVisualStyleBackColor = True
        '
        'chk44
        '
        Me.chk44.AutoSize = True
        Me.chk44.Location = New System.Drawing.Point(358, 19)
        Me.chk44.Name = "chk44"
        Me.chk44.Size = New System.Drawing.Size(63, 17)
        Me.chk44.TabIndex = 28
        Me.chk44.Text = "Material"
        Me.chk44.UseVisualStyleBackColor = True
        '
        'chk43
        '
        Me.chk43.AutoSize = True
        Me.chk43.Location = New System.Drawing.Point(216, 19)
        Me.chk43.Name = "chk43"
        Me.chk43.Size = New System.Drawing.Size(67, 17)
        Me.chk43.TabIndex = 27
        Me.chk43.Text = "Personal"
        Me.chk43.UseVisualStyleBackColor = True
        '
        'chk42
        '
        Me.chk42.AutoSize = True
        Me.chk42.Location = New System.Drawing.Point(74, 19)
        Me.chk42.Name = "chk42"
        Me.chk42.Size = New System.Drawing.Size(70, 17)
        Me.chk42.TabIndex = 26
        Me.chk42.Text = "Einheiten"
        Me.chk42.UseVisualStyleBackColor = True
        '
        'grp6
        '
        Me.grp6.Controls.Add(Me.chkgrp6)
        Me.grp6.Controls.Add(Me.chk71)
        Me.grp6.Controls.Add(Me.chk45)
        Me.grp6.Controls.Add(Me.chk51)
        Me.grp6.Location = New System.Drawing.Point(6, 369)
        Me.grp6.Name = "grp6"
        Me.grp6.Size = New System.Drawing.Size(654, 44)
        Me.grp6.TabIndex = 14
        Me.grp6.TabStop = False
        Me.grp6.Text = "Kommunikation"
        '
        'chkgrp6
        '
        Me.chkgrp6.AutoSize = True
        Me.chkgrp6.Location = New System.Drawing.Point(8, 19)
        Me.chkgrp6.Name = "chkgrp6"
        Me.chkgrp6.Size = New System.Drawing.Size(43, 17)
        Me.chkgrp6.TabIndex = 29
        Me.chkgrp6.Text = "Alle"
        Me.chkgrp6.UseVisualStyleBackColor = True
        '
        'chk71
        '
        Me.chk71.AutoSize = True
        Me.chk71.Location = New System.Drawing.Point(358, 19)
        Me.chk71.Name = "chk71"
        Me.chk71.Size = New System.Drawing.Size(84, 17)
        Me.chk71.TabIndex = 28
        Me.chk71.Text = "Nachrichten"
        Me.chk71.UseVisualStyleBackColor = True
        '
        'chk45
        '
        Me.chk45.AutoSize = True
        Me.chk45.Location = New System.Drawing.Point(216, 19)
        Me.chk45.Name = "chk45"
        Me.chk45.Size = New System.Drawing.Size(66, 17)
        Me.chk45.TabIndex = 27
        Me.chk45.Text = "Aufträge"
        Me.chk45.UseVisualStyleBackColor = True
        '
        'chk51
        '
        Me.chk51.AutoSize = True
        Me.chk51.Location = New System.Drawing.Point(74, 19)
        Me.chk51.Name = "chk51"
        Me.chk51.Size = New System.Drawing.Size(109, 17)
        Me.chk51.TabIndex = 26
        Me.chk51.Text = "Meldungen (ETB)"
        Me.chk51.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Daten für Export auswählen"
        '
        'chkAlle
        '
        Me.chkAlle.AutoSize = True
        Me.chkAlle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlle.Location = New System.Drawing.Point(222, 10)
        Me.chkAlle.Name = "chkAlle"
        Me.chkAlle.Size = New System.Drawing.Size(111, 17)
        Me.chkAlle.TabIndex = 16
        Me.chkAlle.Text = "Alle auswählen"
        Me.chkAlle.UseVisualStyleBackColor = True
        '
        'FrmEDokuEinsExport
        '
        Me.AcceptButton = Me.btnExport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(666, 497)
        Me.Controls.Add(Me.chkAlle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grp6)
        Me.Controls.Add(Me.grp5)
        Me.Controls.Add(Me.grp4)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.grp3)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnExport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEDokuEinsExport"
        Me.Text = "Einsatz in Datei Exportieren"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        Me.grp5.ResumeLayout(False)
        Me.grp5.PerformLayout()
        Me.grp6.ResumeLayout(False)
        Me.grp6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk25 As System.Windows.Forms.CheckBox
    Friend WithEvents chk18 As System.Windows.Forms.CheckBox
    Friend WithEvents chk14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkgrp1 As System.Windows.Forms.CheckBox
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents chk104 As System.Windows.Forms.CheckBox
    Friend WithEvents chk24 As System.Windows.Forms.CheckBox
    Friend WithEvents chk26 As System.Windows.Forms.CheckBox
    Friend WithEvents chk23 As System.Windows.Forms.CheckBox
    Friend WithEvents chk22 As System.Windows.Forms.CheckBox
    Friend WithEvents chk102 As System.Windows.Forms.CheckBox
    Friend WithEvents chk103 As System.Windows.Forms.CheckBox
    Friend WithEvents chk19 As System.Windows.Forms.CheckBox
    Friend WithEvents chk17 As System.Windows.Forms.CheckBox
    Friend WithEvents chk16 As System.Windows.Forms.CheckBox
    Friend WithEvents chk21 As System.Windows.Forms.CheckBox
    Friend WithEvents chk20 As System.Windows.Forms.CheckBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk101 As System.Windows.Forms.CheckBox
    Friend WithEvents chk27 As System.Windows.Forms.CheckBox
    Friend WithEvents chk15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkgrp3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkgrp2 As System.Windows.Forms.CheckBox
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkgrp4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk66 As System.Windows.Forms.CheckBox
    Friend WithEvents chk61 As System.Windows.Forms.CheckBox
    Friend WithEvents chk62 As System.Windows.Forms.CheckBox
    Friend WithEvents chk30 As System.Windows.Forms.CheckBox
    Friend WithEvents grp5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkgrp5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk46 As System.Windows.Forms.CheckBox
    Friend WithEvents chk44 As System.Windows.Forms.CheckBox
    Friend WithEvents chk43 As System.Windows.Forms.CheckBox
    Friend WithEvents chk42 As System.Windows.Forms.CheckBox
    Friend WithEvents grp6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkgrp6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk71 As System.Windows.Forms.CheckBox
    Friend WithEvents chk45 As System.Windows.Forms.CheckBox
    Friend WithEvents chk51 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAlle As System.Windows.Forms.CheckBox
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
End Class
