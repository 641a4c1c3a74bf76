<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZeichen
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
        Me.components = New System.ComponentModel.Container
        Me.tabZeichen = New System.Windows.Forms.TabControl
        Me.tabSymbole = New System.Windows.Forms.TabPage
        Me.lvwZeichen = New System.Windows.Forms.ListView
        Me.imlZeichen = New System.Windows.Forms.ImageList(Me.components)
        Me.tabEinsatz = New System.Windows.Forms.TabPage
        Me.lvwEinsatz = New System.Windows.Forms.ListView
        Me.imlEinsatz = New System.Windows.Forms.ImageList(Me.components)
        Me.grpBearbeiten = New System.Windows.Forms.GroupBox
        Me.btnBild = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblBemerkung = New System.Windows.Forms.Label
        Me.txtBemerkung = New System.Windows.Forms.TextBox
        Me.lblGroesse = New System.Windows.Forms.Label
        Me.trkScale = New System.Windows.Forms.TrackBar
        Me.lblScale = New System.Windows.Forms.Label
        Me.tabZeichen.SuspendLayout()
        Me.tabSymbole.SuspendLayout()
        Me.tabEinsatz.SuspendLayout()
        Me.grpBearbeiten.SuspendLayout()
        CType(Me.trkScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabZeichen
        '
        Me.tabZeichen.Controls.Add(Me.tabSymbole)
        Me.tabZeichen.Controls.Add(Me.tabEinsatz)
        Me.tabZeichen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabZeichen.Location = New System.Drawing.Point(0, 0)
        Me.tabZeichen.Name = "tabZeichen"
        Me.tabZeichen.SelectedIndex = 0
        Me.tabZeichen.Size = New System.Drawing.Size(364, 381)
        Me.tabZeichen.TabIndex = 0
        '
        'tabSymbole
        '
        Me.tabSymbole.Controls.Add(Me.lvwZeichen)
        Me.tabSymbole.Location = New System.Drawing.Point(4, 22)
        Me.tabSymbole.Name = "tabSymbole"
        Me.tabSymbole.Size = New System.Drawing.Size(356, 355)
        Me.tabSymbole.TabIndex = 0
        Me.tabSymbole.Text = "Taktische Zeichen"
        Me.tabSymbole.UseVisualStyleBackColor = True
        '
        'lvwZeichen
        '
        Me.lvwZeichen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwZeichen.HideSelection = False
        Me.lvwZeichen.LargeImageList = Me.imlZeichen
        Me.lvwZeichen.Location = New System.Drawing.Point(0, 0)
        Me.lvwZeichen.MultiSelect = False
        Me.lvwZeichen.Name = "lvwZeichen"
        Me.lvwZeichen.Size = New System.Drawing.Size(356, 355)
        Me.lvwZeichen.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwZeichen.TabIndex = 0
        Me.lvwZeichen.UseCompatibleStateImageBehavior = False
        '
        'imlZeichen
        '
        Me.imlZeichen.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlZeichen.ImageSize = New System.Drawing.Size(32, 32)
        Me.imlZeichen.TransparentColor = System.Drawing.Color.Transparent
        '
        'tabEinsatz
        '
        Me.tabEinsatz.Controls.Add(Me.lvwEinsatz)
        Me.tabEinsatz.Location = New System.Drawing.Point(4, 22)
        Me.tabEinsatz.Name = "tabEinsatz"
        Me.tabEinsatz.Size = New System.Drawing.Size(356, 355)
        Me.tabEinsatz.TabIndex = 1
        Me.tabEinsatz.Text = "Einheiten im Einsatz"
        Me.tabEinsatz.UseVisualStyleBackColor = True
        '
        'lvwEinsatz
        '
        Me.lvwEinsatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinsatz.HideSelection = False
        Me.lvwEinsatz.LargeImageList = Me.imlEinsatz
        Me.lvwEinsatz.Location = New System.Drawing.Point(0, 0)
        Me.lvwEinsatz.MultiSelect = False
        Me.lvwEinsatz.Name = "lvwEinsatz"
        Me.lvwEinsatz.Size = New System.Drawing.Size(356, 355)
        Me.lvwEinsatz.TabIndex = 0
        Me.lvwEinsatz.UseCompatibleStateImageBehavior = False
        '
        'imlEinsatz
        '
        Me.imlEinsatz.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlEinsatz.ImageSize = New System.Drawing.Size(32, 32)
        Me.imlEinsatz.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpBearbeiten
        '
        Me.grpBearbeiten.Controls.Add(Me.btnBild)
        Me.grpBearbeiten.Controls.Add(Me.lblName)
        Me.grpBearbeiten.Controls.Add(Me.txtName)
        Me.grpBearbeiten.Controls.Add(Me.lblBemerkung)
        Me.grpBearbeiten.Controls.Add(Me.txtBemerkung)
        Me.grpBearbeiten.Controls.Add(Me.lblGroesse)
        Me.grpBearbeiten.Controls.Add(Me.trkScale)
        Me.grpBearbeiten.Controls.Add(Me.lblScale)
        Me.grpBearbeiten.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpBearbeiten.Enabled = False
        Me.grpBearbeiten.Location = New System.Drawing.Point(0, 381)
        Me.grpBearbeiten.Name = "grpBearbeiten"
        Me.grpBearbeiten.Size = New System.Drawing.Size(364, 125)
        Me.grpBearbeiten.TabIndex = 1
        Me.grpBearbeiten.TabStop = False
        Me.grpBearbeiten.Text = "Zeichen – Bild auf die Karte ziehen"
        Me.grpBearbeiten.Visible = False
        '
        'btnBild
        '
        Me.btnBild.Location = New System.Drawing.Point(8, 20)
        Me.btnBild.Name = "btnBild"
        Me.btnBild.Size = New System.Drawing.Size(72, 72)
        Me.btnBild.TabIndex = 0
        Me.btnBild.UseVisualStyleBackColor = True
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(88, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(156, 19)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 2
        '
        'lblBemerkung
        '
        Me.lblBemerkung.AutoSize = True
        Me.lblBemerkung.Location = New System.Drawing.Point(88, 48)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(60, 13)
        Me.lblBemerkung.TabIndex = 3
        Me.lblBemerkung.Text = "Bemerkung"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBemerkung.Location = New System.Drawing.Point(156, 45)
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(200, 20)
        Me.txtBemerkung.TabIndex = 4
        '
        'lblGroesse
        '
        Me.lblGroesse.AutoSize = True
        Me.lblGroesse.Location = New System.Drawing.Point(88, 82)
        Me.lblGroesse.Name = "lblGroesse"
        Me.lblGroesse.Size = New System.Drawing.Size(37, 13)
        Me.lblGroesse.TabIndex = 5
        Me.lblGroesse.Text = "Größe"
        '
        'trkScale
        '
        Me.trkScale.LargeChange = 3
        Me.trkScale.Location = New System.Drawing.Point(150, 72)
        Me.trkScale.Maximum = 19
        Me.trkScale.Minimum = 1
        Me.trkScale.Name = "trkScale"
        Me.trkScale.Size = New System.Drawing.Size(150, 45)
        Me.trkScale.TabIndex = 6
        Me.trkScale.TickFrequency = 5
        Me.trkScale.Value = 10
        '
        'lblScale
        '
        Me.lblScale.Location = New System.Drawing.Point(304, 80)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(50, 16)
        Me.lblScale.TabIndex = 7
        Me.lblScale.Text = "100%"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmZeichen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 506)
        Me.Controls.Add(Me.tabZeichen)
        Me.Controls.Add(Me.grpBearbeiten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FrmZeichen"
        Me.ShowInTaskbar = False
        Me.Text = "Taktische Zeichen"
        Me.tabZeichen.ResumeLayout(False)
        Me.tabSymbole.ResumeLayout(False)
        Me.tabEinsatz.ResumeLayout(False)
        Me.grpBearbeiten.ResumeLayout(False)
        Me.grpBearbeiten.PerformLayout()
        CType(Me.trkScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabZeichen As System.Windows.Forms.TabControl
    Friend WithEvents tabSymbole As System.Windows.Forms.TabPage
    Friend WithEvents lvwZeichen As System.Windows.Forms.ListView
    Friend WithEvents imlZeichen As System.Windows.Forms.ImageList
    Friend WithEvents tabEinsatz As System.Windows.Forms.TabPage
    Friend WithEvents lvwEinsatz As System.Windows.Forms.ListView
    Friend WithEvents imlEinsatz As System.Windows.Forms.ImageList
    Friend WithEvents grpBearbeiten As System.Windows.Forms.GroupBox
    Friend WithEvents btnBild As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents lblGroesse As System.Windows.Forms.Label
    Friend WithEvents trkScale As System.Windows.Forms.TrackBar
    Friend WithEvents lblScale As System.Windows.Forms.Label
End Class
