<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuEinsImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuEinsImport))
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDateiname = New System.Windows.Forms.Label()
        Me.btnDatei = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtZeitBeginn = New System.Windows.Forms.TextBox()
        Me.rbnImpAdd = New System.Windows.Forms.RadioButton()
        Me.rbnImpVorl = New System.Windows.Forms.RadioButton()
        Me.rbnImpOrig = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnImport.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Black
        Me.btnImport.Location = New System.Drawing.Point(367, 209)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(131, 56)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "Importieren"
        Me.btnImport.UseVisualStyleBackColor = False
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
        Me.btnAbbrechen.Location = New System.Drawing.Point(75, 209)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(131, 56)
        Me.btnAbbrechen.TabIndex = 6
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDateiname)
        Me.GroupBox1.Controls.Add(Me.btnDatei)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(545, 65)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datei"
        '
        'lblDateiname
        '
        Me.lblDateiname.AutoEllipsis = True
        Me.lblDateiname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateiname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateiname.Location = New System.Drawing.Point(11, 18)
        Me.lblDateiname.Name = "lblDateiname"
        Me.lblDateiname.Size = New System.Drawing.Size(396, 38)
        Me.lblDateiname.TabIndex = 8
        Me.lblDateiname.Text = "Datei auswählen..."
        Me.lblDateiname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDatei
        '
        Me.btnDatei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDatei.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnDatei.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDatei.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDatei.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatei.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDatei.ForeColor = System.Drawing.Color.Black
        Me.btnDatei.Location = New System.Drawing.Point(429, 18)
        Me.btnDatei.Name = "btnDatei"
        Me.btnDatei.Size = New System.Drawing.Size(101, 38)
        Me.btnDatei.TabIndex = 7
        Me.btnDatei.Text = "Auswählen..."
        Me.btnDatei.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtZeitBeginn)
        Me.GroupBox2.Controls.Add(Me.rbnImpAdd)
        Me.GroupBox2.Controls.Add(Me.rbnImpVorl)
        Me.GroupBox2.Controls.Add(Me.rbnImpOrig)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(7, 81)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(545, 111)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Importmodus"
        '
        'txtZeitBeginn
        '
        Me.txtZeitBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitBeginn.Location = New System.Drawing.Point(432, 46)
        Me.txtZeitBeginn.MaxLength = 50
        Me.txtZeitBeginn.Name = "txtZeitBeginn"
        Me.txtZeitBeginn.Size = New System.Drawing.Size(106, 24)
        Me.txtZeitBeginn.TabIndex = 5
        Me.txtZeitBeginn.Text = "01.01.01 00:00"
        '
        'rbnImpAdd
        '
        Me.rbnImpAdd.AutoSize = True
        Me.rbnImpAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnImpAdd.Location = New System.Drawing.Point(6, 76)
        Me.rbnImpAdd.Name = "rbnImpAdd"
        Me.rbnImpAdd.Size = New System.Drawing.Size(488, 20)
        Me.rbnImpAdd.TabIndex = 2
        Me.rbnImpAdd.Text = "Hinzufügen (Teilbereiche, z.B., Zeichnungen, zum aktuellen Einsatz hinzufügen)"
        Me.rbnImpAdd.UseVisualStyleBackColor = True
        '
        'rbnImpVorl
        '
        Me.rbnImpVorl.AutoSize = True
        Me.rbnImpVorl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnImpVorl.Location = New System.Drawing.Point(6, 48)
        Me.rbnImpVorl.Name = "rbnImpVorl"
        Me.rbnImpVorl.Size = New System.Drawing.Size(427, 20)
        Me.rbnImpVorl.TabIndex = 1
        Me.rbnImpVorl.Text = "Vorlage (Einlesen einer Vorlage als neuer Einsatz) ... Einsatzbeginn:"
        Me.rbnImpVorl.UseVisualStyleBackColor = True
        '
        'rbnImpOrig
        '
        Me.rbnImpOrig.AutoSize = True
        Me.rbnImpOrig.Checked = True
        Me.rbnImpOrig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnImpOrig.Location = New System.Drawing.Point(6, 22)
        Me.rbnImpOrig.Name = "rbnImpOrig"
        Me.rbnImpOrig.Size = New System.Drawing.Size(506, 20)
        Me.rbnImpOrig.TabIndex = 0
        Me.rbnImpOrig.TabStop = True
        Me.rbnImpOrig.Text = "Unverändert (Fortführen eines bestehenden Einsatzes auf einem anderen Server)"
        Me.rbnImpOrig.UseVisualStyleBackColor = True
        '
        'FrmEDokuEinsImport
        '
        Me.AcceptButton = Me.btnImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(559, 280)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEDokuEinsImport"
        Me.Text = "Einsatz aus Datei Importieren"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDatei As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnImpAdd As System.Windows.Forms.RadioButton
    Friend WithEvents rbnImpVorl As System.Windows.Forms.RadioButton
    Friend WithEvents rbnImpOrig As System.Windows.Forms.RadioButton
    Friend WithEvents lblDateiname As System.Windows.Forms.Label
    Friend WithEvents txtZeitBeginn As System.Windows.Forms.TextBox
End Class
