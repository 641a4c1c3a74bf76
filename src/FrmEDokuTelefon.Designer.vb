<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuTelefon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuTelefon))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSuche = New System.Windows.Forms.Button()
        Me.lstErgebnis = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtStrasse = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.btnEigent = New System.Windows.Forms.Button()
        Me.btnGesch = New System.Windows.Forms.Button()
        Me.btnKostentr = New System.Windows.Forms.Button()
        Me.btnClipboard = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLoeschen = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(472, 249)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 58)
        Me.btnClose.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnClose, "Schliessen")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSuche
        '
        Me.btnSuche.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuche.Image = CType(resources.GetObject("btnSuche.Image"), System.Drawing.Image)
        Me.btnSuche.Location = New System.Drawing.Point(472, 9)
        Me.btnSuche.Name = "btnSuche"
        Me.btnSuche.Size = New System.Drawing.Size(84, 58)
        Me.btnSuche.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnSuche, "Suche Starten")
        Me.btnSuche.UseVisualStyleBackColor = True
        '
        'lstErgebnis
        '
        Me.lstErgebnis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstErgebnis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstErgebnis.FormattingEnabled = True
        Me.lstErgebnis.HorizontalScrollbar = True
        Me.lstErgebnis.ItemHeight = 16
        Me.lstErgebnis.Location = New System.Drawing.Point(7, 127)
        Me.lstErgebnis.Name = "lstErgebnis"
        Me.lstErgebnis.Size = New System.Drawing.Size(441, 180)
        Me.lstErgebnis.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(7, 17)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(233, 22)
        Me.txtName.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtVorname)
        Me.GroupBox2.Location = New System.Drawing.Point(259, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(151, 45)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Vorname"
        '
        'txtVorname
        '
        Me.txtVorname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVorname.Location = New System.Drawing.Point(6, 17)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(139, 22)
        Me.txtVorname.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtOrt)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 60)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(204, 45)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PLZ Ort"
        '
        'txtOrt
        '
        Me.txtOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrt.Location = New System.Drawing.Point(7, 17)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(191, 22)
        Me.txtOrt.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtStrasse)
        Me.GroupBox4.Location = New System.Drawing.Point(217, 60)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(163, 45)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Strasse"
        '
        'txtStrasse
        '
        Me.txtStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStrasse.Location = New System.Drawing.Point(7, 17)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(150, 22)
        Me.txtStrasse.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtNr)
        Me.GroupBox5.Location = New System.Drawing.Point(386, 60)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(62, 45)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Nr."
        '
        'txtNr
        '
        Me.txtNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNr.Location = New System.Drawing.Point(7, 17)
        Me.txtNr.Name = "txtNr"
        Me.txtNr.Size = New System.Drawing.Size(49, 22)
        Me.txtNr.TabIndex = 0
        '
        'btnEigent
        '
        Me.btnEigent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEigent.Enabled = False
        Me.btnEigent.Location = New System.Drawing.Point(472, 77)
        Me.btnEigent.Name = "btnEigent"
        Me.btnEigent.Size = New System.Drawing.Size(84, 37)
        Me.btnEigent.TabIndex = 7
        Me.btnEigent.Text = "==>   Eigentümer "
        Me.btnEigent.UseVisualStyleBackColor = True
        '
        'btnGesch
        '
        Me.btnGesch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGesch.Enabled = False
        Me.btnGesch.Location = New System.Drawing.Point(472, 120)
        Me.btnGesch.Name = "btnGesch"
        Me.btnGesch.Size = New System.Drawing.Size(84, 37)
        Me.btnGesch.TabIndex = 8
        Me.btnGesch.Text = "==> Geschädigter"
        Me.btnGesch.UseVisualStyleBackColor = True
        '
        'btnKostentr
        '
        Me.btnKostentr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKostentr.Enabled = False
        Me.btnKostentr.Location = New System.Drawing.Point(472, 163)
        Me.btnKostentr.Name = "btnKostentr"
        Me.btnKostentr.Size = New System.Drawing.Size(84, 37)
        Me.btnKostentr.TabIndex = 9
        Me.btnKostentr.Text = "==> Kostenträger"
        Me.btnKostentr.UseVisualStyleBackColor = True
        '
        'btnClipboard
        '
        Me.btnClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClipboard.Enabled = False
        Me.btnClipboard.Location = New System.Drawing.Point(472, 206)
        Me.btnClipboard.Name = "btnClipboard"
        Me.btnClipboard.Size = New System.Drawing.Size(84, 37)
        Me.btnClipboard.TabIndex = 10
        Me.btnClipboard.Text = "==> Zwischenabl."
        Me.ToolTip1.SetToolTip(Me.btnClipboard, "In die Zwischenablage kopieren")
        Me.btnClipboard.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 40
        '
        'btnLoeschen
        '
        Me.btnLoeschen.Image = CType(resources.GetObject("btnLoeschen.Image"), System.Drawing.Image)
        Me.btnLoeschen.Location = New System.Drawing.Point(414, 17)
        Me.btnLoeschen.Name = "btnLoeschen"
        Me.btnLoeschen.Size = New System.Drawing.Size(34, 36)
        Me.btnLoeschen.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.btnLoeschen, "Felder löschen")
        Me.btnLoeschen.UseVisualStyleBackColor = True
        '
        'FrmEDokuTelefon
        '
        Me.AcceptButton = Me.btnSuche
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(564, 315)
        Me.Controls.Add(Me.btnLoeschen)
        Me.Controls.Add(Me.btnClipboard)
        Me.Controls.Add(Me.btnKostentr)
        Me.Controls.Add(Me.btnGesch)
        Me.Controls.Add(Me.btnEigent)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lstErgebnis)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSuche)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(580, 353)
        Me.Name = "FrmEDokuTelefon"
        Me.Text = "Telefonbuchabfrage"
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

    Friend WithEvents btnSuche As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lstErgebnis As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNr As System.Windows.Forms.TextBox
    Friend WithEvents btnEigent As System.Windows.Forms.Button
    Friend WithEvents btnGesch As System.Windows.Forms.Button
    Friend WithEvents btnKostentr As System.Windows.Forms.Button
    Friend WithEvents btnClipboard As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnLoeschen As System.Windows.Forms.Button
End Class
