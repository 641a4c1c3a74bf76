<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuPersonal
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmbName = New System.Windows.Forms.ComboBox()
        Me.lblEinheit = New System.Windows.Forms.Label()
        Me.cmbEinheit = New System.Windows.Forms.ComboBox()
        Me.lblFunktion = New System.Windows.Forms.Label()
        Me.cmbFunktion = New System.Windows.Forms.ComboBox()
        Me.lblPAmin = New System.Windows.Forms.Label()
        Me.txtPAmin = New System.Windows.Forms.TextBox()
        Me.lblVA = New System.Windows.Forms.Label()
        Me.txtVA = New System.Windows.Forms.TextBox()
        Me.lblBemerkung = New System.Windows.Forms.Label()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnLoeschen = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lvwPersonal = New System.Windows.Forms.ListView()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEinheit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColFunktion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColPAmin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColVA = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBemerkung = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(9, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'cmbName
        '
        Me.cmbName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbName.FormattingEnabled = True
        Me.cmbName.Location = New System.Drawing.Point(12, 25)
        Me.cmbName.Name = "cmbName"
        Me.cmbName.Size = New System.Drawing.Size(170, 21)
        Me.cmbName.TabIndex = 1
        '
        'lblEinheit
        '
        Me.lblEinheit.AutoSize = True
        Me.lblEinheit.Location = New System.Drawing.Point(185, 9)
        Me.lblEinheit.Name = "lblEinheit"
        Me.lblEinheit.Size = New System.Drawing.Size(39, 13)
        Me.lblEinheit.TabIndex = 2
        Me.lblEinheit.Text = "Einheit"
        '
        'cmbEinheit
        '
        Me.cmbEinheit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbEinheit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbEinheit.FormattingEnabled = True
        Me.cmbEinheit.Location = New System.Drawing.Point(188, 25)
        Me.cmbEinheit.Name = "cmbEinheit"
        Me.cmbEinheit.Size = New System.Drawing.Size(120, 21)
        Me.cmbEinheit.TabIndex = 3
        '
        'lblFunktion
        '
        Me.lblFunktion.AutoSize = True
        Me.lblFunktion.Location = New System.Drawing.Point(311, 9)
        Me.lblFunktion.Name = "lblFunktion"
        Me.lblFunktion.Size = New System.Drawing.Size(48, 13)
        Me.lblFunktion.TabIndex = 4
        Me.lblFunktion.Text = "Funktion"
        '
        'cmbFunktion
        '
        Me.cmbFunktion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbFunktion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFunktion.FormattingEnabled = True
        Me.cmbFunktion.Location = New System.Drawing.Point(314, 25)
        Me.cmbFunktion.Name = "cmbFunktion"
        Me.cmbFunktion.Size = New System.Drawing.Size(90, 21)
        Me.cmbFunktion.TabIndex = 5
        '
        'lblPAmin
        '
        Me.lblPAmin.AutoSize = True
        Me.lblPAmin.Location = New System.Drawing.Point(407, 9)
        Me.lblPAmin.Name = "lblPAmin"
        Me.lblPAmin.Size = New System.Drawing.Size(34, 13)
        Me.lblPAmin.TabIndex = 6
        Me.lblPAmin.Text = "PA m."
        '
        'txtPAmin
        '
        Me.txtPAmin.Location = New System.Drawing.Point(410, 25)
        Me.txtPAmin.Name = "txtPAmin"
        Me.txtPAmin.Size = New System.Drawing.Size(45, 20)
        Me.txtPAmin.TabIndex = 7
        '
        'lblVA
        '
        Me.lblVA.AutoSize = True
        Me.lblVA.Location = New System.Drawing.Point(458, 9)
        Me.lblVA.Name = "lblVA"
        Me.lblVA.Size = New System.Drawing.Size(21, 13)
        Me.lblVA.TabIndex = 8
        Me.lblVA.Text = "VA"
        '
        'txtVA
        '
        Me.txtVA.Location = New System.Drawing.Point(461, 25)
        Me.txtVA.Name = "txtVA"
        Me.txtVA.Size = New System.Drawing.Size(35, 20)
        Me.txtVA.TabIndex = 9
        '
        'lblBemerkung
        '
        Me.lblBemerkung.AutoSize = True
        Me.lblBemerkung.Location = New System.Drawing.Point(499, 9)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(59, 13)
        Me.lblBemerkung.TabIndex = 10
        Me.lblBemerkung.Text = "Bemerkung"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBemerkung.Location = New System.Drawing.Point(502, 25)
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(120, 20)
        Me.txtBemerkung.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(12, 52)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 25)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "Übernehmen"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnLoeschen
        '
        Me.btnLoeschen.Location = New System.Drawing.Point(118, 52)
        Me.btnLoeschen.Name = "btnLoeschen"
        Me.btnLoeschen.Size = New System.Drawing.Size(100, 25)
        Me.btnLoeschen.TabIndex = 13
        Me.btnLoeschen.Text = "Entfernen"
        Me.btnLoeschen.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(522, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 25)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lvwPersonal
        '
        Me.lvwPersonal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPersonal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColEinheit, Me.ColFunktion, Me.ColPAmin, Me.ColVA, Me.ColBemerkung})
        Me.lvwPersonal.FullRowSelect = True
        Me.lvwPersonal.GridLines = True
        Me.lvwPersonal.HideSelection = False
        Me.lvwPersonal.Location = New System.Drawing.Point(0, 84)
        Me.lvwPersonal.MultiSelect = False
        Me.lvwPersonal.Name = "lvwPersonal"
        Me.lvwPersonal.Size = New System.Drawing.Size(634, 277)
        Me.lvwPersonal.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwPersonal.TabIndex = 15
        Me.lvwPersonal.UseCompatibleStateImageBehavior = False
        Me.lvwPersonal.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        Me.ColName.Text = "Name"
        Me.ColName.Width = 170
        '
        'ColEinheit
        '
        Me.ColEinheit.Text = "Einheit"
        Me.ColEinheit.Width = 120
        '
        'ColFunktion
        '
        Me.ColFunktion.Text = "Funktion"
        Me.ColFunktion.Width = 90
        '
        'ColPAmin
        '
        Me.ColPAmin.Text = "PA m."
        Me.ColPAmin.Width = 50
        '
        'ColVA
        '
        Me.ColVA.Text = "VA"
        Me.ColVA.Width = 40
        '
        'ColBemerkung
        '
        Me.ColBemerkung.Text = "Bemerkung"
        Me.ColBemerkung.Width = 150
        '
        'FrmEDokuPersonal
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(634, 361)
        Me.Controls.Add(Me.lvwPersonal)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnLoeschen)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtBemerkung)
        Me.Controls.Add(Me.lblBemerkung)
        Me.Controls.Add(Me.txtVA)
        Me.Controls.Add(Me.lblVA)
        Me.Controls.Add(Me.txtPAmin)
        Me.Controls.Add(Me.lblPAmin)
        Me.Controls.Add(Me.cmbFunktion)
        Me.Controls.Add(Me.lblFunktion)
        Me.Controls.Add(Me.cmbEinheit)
        Me.Controls.Add(Me.lblEinheit)
        Me.Controls.Add(Me.cmbName)
        Me.Controls.Add(Me.lblName)
        Me.MinimumSize = New System.Drawing.Size(500, 200)
        Me.Name = "FrmEDokuPersonal"
        Me.Text = "Personal"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cmbName As System.Windows.Forms.ComboBox
    Friend WithEvents lblEinheit As System.Windows.Forms.Label
    Friend WithEvents cmbEinheit As System.Windows.Forms.ComboBox
    Friend WithEvents lblFunktion As System.Windows.Forms.Label
    Friend WithEvents cmbFunktion As System.Windows.Forms.ComboBox
    Friend WithEvents lblPAmin As System.Windows.Forms.Label
    Friend WithEvents txtPAmin As System.Windows.Forms.TextBox
    Friend WithEvents lblVA As System.Windows.Forms.Label
    Friend WithEvents txtVA As System.Windows.Forms.TextBox
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnLoeschen As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lvwPersonal As System.Windows.Forms.ListView
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColEinheit As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColFunktion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColPAmin As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVA As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBemerkung As System.Windows.Forms.ColumnHeader
End Class
