<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuDrucken))
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.btnPgUp = New System.Windows.Forms.Button
        Me.btnPgDn = New System.Windows.Forms.Button
        Me.lblPgNum = New System.Windows.Forms.Label
        Me.chkKarte = New System.Windows.Forms.CheckBox
        Me.rbnSortPersA = New System.Windows.Forms.RadioButton
        Me.rbnSortPersF = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDruck = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbnFzg2spaltig = New System.Windows.Forms.RadioButton
        Me.rbnFzg1spaltig = New System.Windows.Forms.RadioButton
        Me.grpDruckBereiche = New System.Windows.Forms.GroupBox
        Me.chkDrMeldungenSeite2 = New System.Windows.Forms.CheckBox
        Me.chkDrMeldungen = New System.Windows.Forms.CheckBox
        Me.chkDrPersonal = New System.Windows.Forms.CheckBox
        Me.chkDrMaterial = New System.Windows.Forms.CheckBox
        Me.chkDrEinheiten = New System.Windows.Forms.CheckBox
        Me.chkKarteSaved = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpDruckBereiche.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(-4, 0)
        Me.PrintPreviewControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(892, 748)
        Me.PrintPreviewControl1.TabIndex = 1
        Me.PrintPreviewControl1.UseAntiAlias = True
        '
        'btnPgUp
        '
        Me.btnPgUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPgUp.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgUp.Location = New System.Drawing.Point(900, 120)
        Me.btnPgUp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPgUp.Name = "btnPgUp"
        Me.btnPgUp.Size = New System.Drawing.Size(38, 54)
        Me.btnPgUp.TabIndex = 5
        Me.btnPgUp.Text = "<"
        Me.btnPgUp.UseVisualStyleBackColor = True
        '
        'btnPgDn
        '
        Me.btnPgDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPgDn.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgDn.Location = New System.Drawing.Point(1045, 121)
        Me.btnPgDn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPgDn.Name = "btnPgDn"
        Me.btnPgDn.Size = New System.Drawing.Size(38, 54)
        Me.btnPgDn.TabIndex = 6
        Me.btnPgDn.Text = ">"
        Me.btnPgDn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPgDn.UseVisualStyleBackColor = True
        '
        'lblPgNum
        '
        Me.lblPgNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPgNum.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPgNum.Location = New System.Drawing.Point(933, 124)
        Me.lblPgNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPgNum.Name = "lblPgNum"
        Me.lblPgNum.Size = New System.Drawing.Size(115, 51)
        Me.lblPgNum.TabIndex = 7
        Me.lblPgNum.Text = "1/1"
        Me.lblPgNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkKarte
        '
        Me.chkKarte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKarte.AutoSize = True
        Me.chkKarte.Location = New System.Drawing.Point(914, 200)
        Me.chkKarte.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkKarte.Name = "chkKarte"
        Me.chkKarte.Size = New System.Drawing.Size(137, 24)
        Me.chkKarte.TabIndex = 8
        Me.chkKarte.Text = "Karte Drucken"
        Me.chkKarte.UseVisualStyleBackColor = True
        '
        'rbnSortPersA
        '
        Me.rbnSortPersA.AutoSize = True
        Me.rbnSortPersA.Checked = True
        Me.rbnSortPersA.Location = New System.Drawing.Point(9, 29)
        Me.rbnSortPersA.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbnSortPersA.Name = "rbnSortPersA"
        Me.rbnSortPersA.Size = New System.Drawing.Size(126, 24)
        Me.rbnSortPersA.TabIndex = 9
        Me.rbnSortPersA.TabStop = True
        Me.rbnSortPersA.Text = "Alphabetisch"
        Me.rbnSortPersA.UseVisualStyleBackColor = True
        '
        'rbnSortPersF
        '
        Me.rbnSortPersF.AutoSize = True
        Me.rbnSortPersF.Location = New System.Drawing.Point(9, 57)
        Me.rbnSortPersF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbnSortPersF.Name = "rbnSortPersF"
        Me.rbnSortPersF.Size = New System.Drawing.Size(102, 24)
        Me.rbnSortPersF.TabIndex = 10
        Me.rbnSortPersF.Text = "Fahrzeug"
        Me.rbnSortPersF.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rbnSortPersA)
        Me.GroupBox1.Controls.Add(Me.rbnSortPersF)
        Me.GroupBox1.Location = New System.Drawing.Point(900, 255)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(183, 100)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Personal sortieren"
        '
        'btnDruck
        '
        Me.btnDruck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDruck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDruck.Image = CType(resources.GetObject("btnDruck.Image"), System.Drawing.Image)
        Me.btnDruck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDruck.Location = New System.Drawing.Point(898, 34)
        Me.btnDruck.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDruck.Name = "btnDruck"
        Me.btnDruck.Size = New System.Drawing.Size(185, 68)
        Me.btnDruck.TabIndex = 2
        Me.btnDruck.Text = "Drucken"
        Me.btnDruck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDruck.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(898, 658)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(165, 52)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Schließen"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbnFzg2spaltig)
        Me.GroupBox2.Controls.Add(Me.rbnFzg1spaltig)
        Me.GroupBox2.Location = New System.Drawing.Point(900, 365)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(183, 100)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fahrzeugliste"
        '
        'rbnFzg2spaltig
        '
        Me.rbnFzg2spaltig.AutoSize = True
        Me.rbnFzg2spaltig.Checked = True
        Me.rbnFzg2spaltig.Location = New System.Drawing.Point(9, 29)
        Me.rbnFzg2spaltig.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbnFzg2spaltig.Name = "rbnFzg2spaltig"
        Me.rbnFzg2spaltig.Size = New System.Drawing.Size(146, 24)
        Me.rbnFzg2spaltig.TabIndex = 9
        Me.rbnFzg2spaltig.TabStop = True
        Me.rbnFzg2spaltig.Text = "2-spaltig normal"
        Me.rbnFzg2spaltig.UseVisualStyleBackColor = True
        '
        'rbnFzg1spaltig
        '
        Me.rbnFzg1spaltig.AutoSize = True
        Me.rbnFzg1spaltig.Location = New System.Drawing.Point(9, 57)
        Me.rbnFzg1spaltig.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbnFzg1spaltig.Name = "rbnFzg1spaltig"
        Me.rbnFzg1spaltig.Size = New System.Drawing.Size(168, 24)
        Me.rbnFzg1spaltig.TabIndex = 10
        Me.rbnFzg1spaltig.Text = "1-spaltig mit Zeiten"
        Me.rbnFzg1spaltig.UseVisualStyleBackColor = True
        '
        'grpDruckBereiche
        '
        Me.grpDruckBereiche.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDruckBereiche.Controls.Add(Me.chkDrMeldungenSeite2)
        Me.grpDruckBereiche.Controls.Add(Me.chkDrMeldungen)
        Me.grpDruckBereiche.Controls.Add(Me.chkDrPersonal)
        Me.grpDruckBereiche.Controls.Add(Me.chkDrMaterial)
        Me.grpDruckBereiche.Controls.Add(Me.chkDrEinheiten)
        Me.grpDruckBereiche.Location = New System.Drawing.Point(900, 474)
        Me.grpDruckBereiche.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpDruckBereiche.Name = "grpDruckBereiche"
        Me.grpDruckBereiche.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpDruckBereiche.Size = New System.Drawing.Size(183, 163)
        Me.grpDruckBereiche.TabIndex = 14
        Me.grpDruckBereiche.TabStop = False
        Me.grpDruckBereiche.Text = "Bereiche drucken"
        Me.grpDruckBereiche.Visible = False
        '
        'chkDrMeldungenSeite2
        '
        Me.chkDrMeldungenSeite2.AutoSize = True
        Me.chkDrMeldungenSeite2.Location = New System.Drawing.Point(16, 129)
        Me.chkDrMeldungenSeite2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkDrMeldungenSeite2.Name = "chkDrMeldungenSeite2"
        Me.chkDrMeldungenSeite2.Size = New System.Drawing.Size(144, 24)
        Me.chkDrMeldungenSeite2.TabIndex = 13
        Me.chkDrMeldungenSeite2.Text = "... auf eig. Seite"
        Me.chkDrMeldungenSeite2.UseVisualStyleBackColor = True
        '
        'chkDrMeldungen
        '
        Me.chkDrMeldungen.AutoSize = True
        Me.chkDrMeldungen.Checked = True
        Me.chkDrMeldungen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDrMeldungen.Location = New System.Drawing.Point(16, 103)
        Me.chkDrMeldungen.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkDrMeldungen.Name = "chkDrMeldungen"
        Me.chkDrMeldungen.Size = New System.Drawing.Size(114, 24)
        Me.chkDrMeldungen.TabIndex = 12
        Me.chkDrMeldungen.Text = "Meldungen"
        Me.chkDrMeldungen.UseVisualStyleBackColor = True
        '
        'chkDrPersonal
        '
        Me.chkDrPersonal.AutoSize = True
        Me.chkDrPersonal.Checked = True
        Me.chkDrPersonal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDrPersonal.Location = New System.Drawing.Point(16, 77)
        Me.chkDrPersonal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkDrPersonal.Name = "chkDrPersonal"
        Me.chkDrPersonal.Size = New System.Drawing.Size(97, 24)
        Me.chkDrPersonal.TabIndex = 11
        Me.chkDrPersonal.Text = "Personal"
        Me.chkDrPersonal.UseVisualStyleBackColor = True
        '
        'chkDrMaterial
        '
        Me.chkDrMaterial.AutoSize = True
        Me.chkDrMaterial.Checked = True
        Me.chkDrMaterial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDrMaterial.Location = New System.Drawing.Point(16, 51)
        Me.chkDrMaterial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkDrMaterial.Name = "chkDrMaterial"
        Me.chkDrMaterial.Size = New System.Drawing.Size(91, 24)
        Me.chkDrMaterial.TabIndex = 10
        Me.chkDrMaterial.Text = "Material"
        Me.chkDrMaterial.UseVisualStyleBackColor = True
        '
        'chkDrEinheiten
        '
        Me.chkDrEinheiten.AutoSize = True
        Me.chkDrEinheiten.Checked = True
        Me.chkDrEinheiten.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDrEinheiten.Location = New System.Drawing.Point(16, 25)
        Me.chkDrEinheiten.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkDrEinheiten.Name = "chkDrEinheiten"
        Me.chkDrEinheiten.Size = New System.Drawing.Size(102, 24)
        Me.chkDrEinheiten.TabIndex = 9
        Me.chkDrEinheiten.Text = "Einheiten"
        Me.chkDrEinheiten.UseVisualStyleBackColor = True
        '
        'chkKarteSaved
        '
        Me.chkKarteSaved.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKarteSaved.AutoSize = True
        Me.chkKarteSaved.Enabled = False
        Me.chkKarteSaved.Location = New System.Drawing.Point(943, 226)
        Me.chkKarteSaved.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkKarteSaved.Name = "chkKarteSaved"
        Me.chkKarteSaved.Size = New System.Drawing.Size(131, 24)
        Me.chkKarteSaved.TabIndex = 15
        Me.chkKarteSaved.Text = "Gespeicherte"
        Me.chkKarteSaved.UseVisualStyleBackColor = True
        '
        'FrmEDokuDrucken
        '
        Me.AcceptButton = Me.btnDruck
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(1098, 725)
        Me.Controls.Add(Me.btnPgDn)
        Me.Controls.Add(Me.btnPgUp)
        Me.Controls.Add(Me.chkKarteSaved)
        Me.Controls.Add(Me.grpDruckBereiche)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkKarte)
        Me.Controls.Add(Me.lblPgNum)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDruck)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FrmEDokuDrucken"
        Me.Text = "Einsatzbericht Drucken"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpDruckBereiche.ResumeLayout(False)
        Me.grpDruckBereiche.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents btnDruck As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnPgUp As System.Windows.Forms.Button
    Friend WithEvents btnPgDn As System.Windows.Forms.Button
    Friend WithEvents lblPgNum As System.Windows.Forms.Label
    Friend WithEvents chkKarte As System.Windows.Forms.CheckBox
    Friend WithEvents rbnSortPersA As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSortPersF As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnFzg2spaltig As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFzg1spaltig As System.Windows.Forms.RadioButton
    Friend WithEvents grpDruckBereiche As System.Windows.Forms.GroupBox
    Friend WithEvents chkDrMeldungen As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrPersonal As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrEinheiten As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrMeldungenSeite2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkKarteSaved As System.Windows.Forms.CheckBox
End Class
