<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuMat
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
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.cmbMaterial = New System.Windows.Forms.ComboBox()
        Me.lblAnzahl = New System.Windows.Forms.Label()
        Me.txtAnzahl = New System.Windows.Forms.TextBox()
        Me.lblBemerkung = New System.Windows.Forms.Label()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnLoeschen = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lvwMaterial = New System.Windows.Forms.ListView()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAnzahl = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBemerkung = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'lblMaterial
        '
        Me.lblMaterial.AutoSize = True
        Me.lblMaterial.Location = New System.Drawing.Point(9, 9)
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(44, 13)
        Me.lblMaterial.TabIndex = 0
        Me.lblMaterial.Text = "Material"
        '
        'cmbMaterial
        '
        Me.cmbMaterial.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMaterial.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMaterial.FormattingEnabled = True
        Me.cmbMaterial.Location = New System.Drawing.Point(12, 25)
        Me.cmbMaterial.Name = "cmbMaterial"
        Me.cmbMaterial.Size = New System.Drawing.Size(190, 21)
        Me.cmbMaterial.TabIndex = 1
        '
        'lblAnzahl
        '
        Me.lblAnzahl.AutoSize = True
        Me.lblAnzahl.Location = New System.Drawing.Point(205, 9)
        Me.lblAnzahl.Name = "lblAnzahl"
        Me.lblAnzahl.Size = New System.Drawing.Size(39, 13)
        Me.lblAnzahl.TabIndex = 2
        Me.lblAnzahl.Text = "Anzahl"
        '
        'txtAnzahl
        '
        Me.txtAnzahl.Location = New System.Drawing.Point(208, 25)
        Me.txtAnzahl.Name = "txtAnzahl"
        Me.txtAnzahl.Size = New System.Drawing.Size(50, 20)
        Me.txtAnzahl.TabIndex = 3
        '
        'lblBemerkung
        '
        Me.lblBemerkung.AutoSize = True
        Me.lblBemerkung.Location = New System.Drawing.Point(261, 9)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(59, 13)
        Me.lblBemerkung.TabIndex = 4
        Me.lblBemerkung.Text = "Bemerkung"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBemerkung.Location = New System.Drawing.Point(264, 25)
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(198, 20)
        Me.txtBemerkung.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(12, 52)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "Übernehmen"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnLoeschen
        '
        Me.btnLoeschen.Location = New System.Drawing.Point(118, 52)
        Me.btnLoeschen.Name = "btnLoeschen"
        Me.btnLoeschen.Size = New System.Drawing.Size(100, 25)
        Me.btnLoeschen.TabIndex = 7
        Me.btnLoeschen.Text = "Entfernen"
        Me.btnLoeschen.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(362, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 25)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lvwMaterial
        '
        Me.lvwMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMaterial.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColAnzahl, Me.ColBemerkung})
        Me.lvwMaterial.FullRowSelect = True
        Me.lvwMaterial.GridLines = True
        Me.lvwMaterial.HideSelection = False
        Me.lvwMaterial.Location = New System.Drawing.Point(0, 84)
        Me.lvwMaterial.MultiSelect = False
        Me.lvwMaterial.Name = "lvwMaterial"
        Me.lvwMaterial.Size = New System.Drawing.Size(474, 277)
        Me.lvwMaterial.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwMaterial.TabIndex = 9
        Me.lvwMaterial.UseCompatibleStateImageBehavior = False
        Me.lvwMaterial.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        Me.ColName.Text = "Material"
        Me.ColName.Width = 190
        '
        'ColAnzahl
        '
        Me.ColAnzahl.Text = "Anzahl"
        Me.ColAnzahl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColAnzahl.Width = 55
        '
        'ColBemerkung
        '
        Me.ColBemerkung.Text = "Bemerkung"
        Me.ColBemerkung.Width = 200
        '
        'FrmEDokuMat
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(474, 361)
        Me.Controls.Add(Me.lvwMaterial)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnLoeschen)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtBemerkung)
        Me.Controls.Add(Me.lblBemerkung)
        Me.Controls.Add(Me.txtAnzahl)
        Me.Controls.Add(Me.lblAnzahl)
        Me.Controls.Add(Me.cmbMaterial)
        Me.Controls.Add(Me.lblMaterial)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "FrmEDokuMat"
        Me.Text = "Material"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents cmbMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnzahl As System.Windows.Forms.Label
    Friend WithEvents txtAnzahl As System.Windows.Forms.TextBox
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnLoeschen As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lvwMaterial As System.Windows.Forms.ListView
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAnzahl As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBemerkung As System.Windows.Forms.ColumnHeader
End Class
