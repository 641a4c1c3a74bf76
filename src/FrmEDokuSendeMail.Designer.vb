<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuSendeMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuSendeMail))
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.btnSenden = New System.Windows.Forms.Button()
        Me.grpOptionen = New System.Windows.Forms.GroupBox()
        Me.chkNamenAdr = New System.Windows.Forms.CheckBox()
        Me.chkPersonal = New System.Windows.Forms.CheckBox()
        Me.chkEinheiten = New System.Windows.Forms.CheckBox()
        Me.chkMeldungen = New System.Windows.Forms.CheckBox()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnEmpfZufuegen = New System.Windows.Forms.Button()
        Me.btnEmpfLoeschen = New System.Windows.Forms.Button()
        Me.txtEmpfaenger = New System.Windows.Forms.TextBox()
        Me.lvwEmpf = New System.Windows.Forms.ListView()
        Me.Adresse = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grpOptionen.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnAbbrechen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.ForeColor = System.Drawing.Color.Black
        Me.btnAbbrechen.Location = New System.Drawing.Point(82, 289)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(131, 56)
        Me.btnAbbrechen.TabIndex = 7
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = False
        '
        'btnSenden
        '
        Me.btnSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.btnSenden.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSenden.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSenden.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSenden.ForeColor = System.Drawing.Color.Black
        Me.btnSenden.Location = New System.Drawing.Point(287, 289)
        Me.btnSenden.Name = "btnSenden"
        Me.btnSenden.Size = New System.Drawing.Size(131, 56)
        Me.btnSenden.TabIndex = 8
        Me.btnSenden.Text = "Senden"
        Me.btnSenden.UseVisualStyleBackColor = False
        '
        'grpOptionen
        '
        Me.grpOptionen.Controls.Add(Me.chkNamenAdr)
        Me.grpOptionen.Controls.Add(Me.chkPersonal)
        Me.grpOptionen.Controls.Add(Me.chkEinheiten)
        Me.grpOptionen.Controls.Add(Me.chkMeldungen)
        Me.grpOptionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptionen.Location = New System.Drawing.Point(298, 61)
        Me.grpOptionen.Name = "grpOptionen"
        Me.grpOptionen.Size = New System.Drawing.Size(149, 114)
        Me.grpOptionen.TabIndex = 9
        Me.grpOptionen.TabStop = False
        Me.grpOptionen.Text = "Daten wählen"
        '
        'chkNamenAdr
        '
        Me.chkNamenAdr.AutoSize = True
        Me.chkNamenAdr.Checked = True
        Me.chkNamenAdr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNamenAdr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNamenAdr.Location = New System.Drawing.Point(12, 88)
        Me.chkNamenAdr.Name = "chkNamenAdr"
        Me.chkNamenAdr.Size = New System.Drawing.Size(109, 17)
        Me.chkNamenAdr.TabIndex = 3
        Me.chkNamenAdr.Text = "Namen/Adressen"
        Me.chkNamenAdr.UseVisualStyleBackColor = True
        '
        'chkPersonal
        '
        Me.chkPersonal.AutoSize = True
        Me.chkPersonal.Checked = True
        Me.chkPersonal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPersonal.Location = New System.Drawing.Point(12, 65)
        Me.chkPersonal.Name = "chkPersonal"
        Me.chkPersonal.Size = New System.Drawing.Size(67, 17)
        Me.chkPersonal.TabIndex = 2
        Me.chkPersonal.Text = "Personal"
        Me.chkPersonal.UseVisualStyleBackColor = True
        '
        'chkEinheiten
        '
        Me.chkEinheiten.AutoSize = True
        Me.chkEinheiten.Checked = True
        Me.chkEinheiten.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEinheiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEinheiten.Location = New System.Drawing.Point(12, 42)
        Me.chkEinheiten.Name = "chkEinheiten"
        Me.chkEinheiten.Size = New System.Drawing.Size(70, 17)
        Me.chkEinheiten.TabIndex = 1
        Me.chkEinheiten.Text = "Einheiten"
        Me.chkEinheiten.UseVisualStyleBackColor = True
        '
        'chkMeldungen
        '
        Me.chkMeldungen.AutoSize = True
        Me.chkMeldungen.Checked = True
        Me.chkMeldungen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMeldungen.Location = New System.Drawing.Point(12, 19)
        Me.chkMeldungen.Name = "chkMeldungen"
        Me.chkMeldungen.Size = New System.Drawing.Size(79, 17)
        Me.chkMeldungen.TabIndex = 0
        Me.chkMeldungen.Text = "Meldungen"
        Me.chkMeldungen.UseVisualStyleBackColor = True
        '
        'txtBetreff
        '
        Me.txtBetreff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBetreff.Location = New System.Drawing.Point(6, 19)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(427, 20)
        Me.txtBetreff.TabIndex = 12
        Me.txtBetreff.Text = "Einsatzinformation"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnEmpfZufuegen)
        Me.GroupBox1.Controls.Add(Me.btnEmpfLoeschen)
        Me.GroupBox1.Controls.Add(Me.txtEmpfaenger)
        Me.GroupBox1.Controls.Add(Me.lvwEmpf)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 61)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(284, 206)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Empfänger"
        '
        'btnEmpfZufuegen
        '
        Me.btnEmpfZufuegen.BackColor = System.Drawing.SystemColors.Control
        Me.btnEmpfZufuegen.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.btnEmpfZufuegen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.btnEmpfZufuegen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnEmpfZufuegen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmpfZufuegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpfZufuegen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEmpfZufuegen.Location = New System.Drawing.Point(249, 170)
        Me.btnEmpfZufuegen.Name = "btnEmpfZufuegen"
        Me.btnEmpfZufuegen.Size = New System.Drawing.Size(30, 30)
        Me.btnEmpfZufuegen.TabIndex = 22
        Me.btnEmpfZufuegen.Tag = ""
        Me.btnEmpfZufuegen.Text = "+"
        Me.btnEmpfZufuegen.UseVisualStyleBackColor = False
        '
        'btnEmpfLoeschen
        '
        Me.btnEmpfLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.btnEmpfLoeschen.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.btnEmpfLoeschen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.btnEmpfLoeschen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnEmpfLoeschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmpfLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpfLoeschen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEmpfLoeschen.Image = CType(resources.GetObject("btnEmpfLoeschen.Image"), System.Drawing.Image)
        Me.btnEmpfLoeschen.Location = New System.Drawing.Point(250, 19)
        Me.btnEmpfLoeschen.Name = "btnEmpfLoeschen"
        Me.btnEmpfLoeschen.Size = New System.Drawing.Size(28, 28)
        Me.btnEmpfLoeschen.TabIndex = 21
        Me.btnEmpfLoeschen.Tag = "1"
        Me.btnEmpfLoeschen.UseVisualStyleBackColor = False
        '
        'txtEmpfaenger
        '
        Me.txtEmpfaenger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpfaenger.Location = New System.Drawing.Point(6, 175)
        Me.txtEmpfaenger.Name = "txtEmpfaenger"
        Me.txtEmpfaenger.Size = New System.Drawing.Size(238, 20)
        Me.txtEmpfaenger.TabIndex = 16
        '
        'lvwEmpf
        '
        Me.lvwEmpf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEmpf.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Adresse})
        Me.lvwEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEmpf.FullRowSelect = True
        Me.lvwEmpf.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwEmpf.Location = New System.Drawing.Point(6, 19)
        Me.lvwEmpf.Name = "lvwEmpf"
        Me.lvwEmpf.Size = New System.Drawing.Size(238, 145)
        Me.lvwEmpf.TabIndex = 15
        Me.lvwEmpf.UseCompatibleStateImageBehavior = False
        Me.lvwEmpf.View = System.Windows.Forms.View.Details
        '
        'Adresse
        '
        Me.Adresse.Width = 230
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtBetreff)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(439, 49)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Betreff"
        '
        'FrmEDokuSendeMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(459, 357)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpOptionen)
        Me.Controls.Add(Me.btnSenden)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "FrmEDokuSendeMail"
        Me.Text = "Einsatz per E-Mail versenden"
        Me.grpOptionen.ResumeLayout(False)
        Me.grpOptionen.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btnSenden As System.Windows.Forms.Button
    Friend WithEvents grpOptionen As System.Windows.Forms.GroupBox
    Friend WithEvents chkEinheiten As System.Windows.Forms.CheckBox
    Friend WithEvents chkMeldungen As System.Windows.Forms.CheckBox
    Friend WithEvents chkNamenAdr As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonal As System.Windows.Forms.CheckBox
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEmpfZufuegen As System.Windows.Forms.Button
    Friend WithEvents btnEmpfLoeschen As System.Windows.Forms.Button
    Friend WithEvents txtEmpfaenger As System.Windows.Forms.TextBox
    Friend WithEvents lvwEmpf As System.Windows.Forms.ListView
    Friend WithEvents Adresse As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
