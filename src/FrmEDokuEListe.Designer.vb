<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuEListe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuEListe))
        Me.btnEinsatzNeu = New System.Windows.Forms.Button()
        Me.lvwEListe = New System.Windows.Forms.ListView()
        Me.ColStichwort = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColENr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOrt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColStrasse = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColInfo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBeginn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColEnde = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBerechtigung = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnUebernehmen = New System.Windows.Forms.Button()
        Me.btnEinsatzImport = New System.Windows.Forms.Button()
        Me.btnOffenUebernehmen = New System.Windows.Forms.Button()
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.ColGruppe = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEinsatzNeu
        '
        Me.btnEinsatzNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsatzNeu.Location = New System.Drawing.Point(12, 7)
        Me.btnEinsatzNeu.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnEinsatzNeu.Name = "btnEinsatzNeu"
        Me.btnEinsatzNeu.Size = New System.Drawing.Size(208, 42)
        Me.btnEinsatzNeu.TabIndex = 0
        Me.btnEinsatzNeu.Text = "Neuer Einsatz"
        Me.btnEinsatzNeu.UseVisualStyleBackColor = True
        '
        'lvwEListe
        '
        Me.lvwEListe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEListe.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColStichwort, Me.ColENr, Me.ColOrt, Me.ColStrasse, Me.ColInfo, Me.ColBeginn, Me.ColEnde, Me.ColID, Me.ColBerechtigung, Me.ColGruppe})
        Me.lvwEListe.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEListe.FullRowSelect = True
        Me.lvwEListe.GridLines = True
        Me.lvwEListe.HideSelection = False
        Me.lvwEListe.Location = New System.Drawing.Point(0, 57)
        Me.lvwEListe.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvwEListe.MultiSelect = False
        Me.lvwEListe.Name = "lvwEListe"
        Me.lvwEListe.Size = New System.Drawing.Size(1257, 325)
        Me.lvwEListe.TabIndex = 1
        Me.lvwEListe.UseCompatibleStateImageBehavior = False
        Me.lvwEListe.View = System.Windows.Forms.View.Details
        '
        'ColStichwort
        '
        Me.ColStichwort.Text = "Stichwort"
        '
        'ColENr
        '
        Me.ColENr.Text = "Nr."
        '
        'ColOrt
        '
        Me.ColOrt.Text = "Ort"
        '
        'ColStrasse
        '
        Me.ColStrasse.Text = "Straße"
        '
        'ColInfo
        '
        Me.ColInfo.Text = "Info"
        '
        'ColBeginn
        '
        Me.ColBeginn.Text = "Einsatzbeginn"
        '
        'ColEnde
        '
        Me.ColEnde.Text = "Einsatzende"
        '
        'ColID
        '
        Me.ColID.Text = "ID"
        '
        'ColBerechtigung
        '
        Me.ColBerechtigung.Text = "Berechtigung"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1200
        '
        'btnUebernehmen
        '
        Me.btnUebernehmen.Enabled = False
        Me.btnUebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUebernehmen.Location = New System.Drawing.Point(248, 7)
        Me.btnUebernehmen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnUebernehmen.Name = "btnUebernehmen"
        Me.btnUebernehmen.Size = New System.Drawing.Size(208, 42)
        Me.btnUebernehmen.TabIndex = 2
        Me.btnUebernehmen.Text = "Übernehmen"
        Me.btnUebernehmen.UseVisualStyleBackColor = True
        '
        'btnEinsatzImport
        '
        Me.btnEinsatzImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEinsatzImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsatzImport.Location = New System.Drawing.Point(1151, 7)
        Me.btnEinsatzImport.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnEinsatzImport.Name = "btnEinsatzImport"
        Me.btnEinsatzImport.Size = New System.Drawing.Size(100, 42)
        Me.btnEinsatzImport.TabIndex = 3
        Me.btnEinsatzImport.Text = "Import/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Vorlage..."
        Me.btnEinsatzImport.UseVisualStyleBackColor = True
        '
        'btnOffenUebernehmen
        '
        Me.btnOffenUebernehmen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOffenUebernehmen.AutoEllipsis = True
        Me.btnOffenUebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOffenUebernehmen.Location = New System.Drawing.Point(485, 7)
        Me.btnOffenUebernehmen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOffenUebernehmen.Name = "btnOffenUebernehmen"
        Me.btnOffenUebernehmen.Size = New System.Drawing.Size(657, 42)
        Me.btnOffenUebernehmen.TabIndex = 4
        Me.btnOffenUebernehmen.Tag = "x"
        Me.btnOffenUebernehmen.UseVisualStyleBackColor = True
        Me.btnOffenUebernehmen.Visible = False
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.txtFilter)
        Me.grpFilter.Location = New System.Drawing.Point(985, 5)
        Me.grpFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpFilter.Size = New System.Drawing.Size(149, 44)
        Me.grpFilter.TabIndex = 5
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Filter"
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Location = New System.Drawing.Point(8, 16)
        Me.txtFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(132, 22)
        Me.txtFilter.TabIndex = 0
        '
        'ColGruppe
        '
        Me.ColGruppe.Text = "Gruppe"
        '
        'FrmEDokuEListe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1259, 383)
        Me.Controls.Add(Me.btnOffenUebernehmen)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.btnEinsatzImport)
        Me.Controls.Add(Me.btnUebernehmen)
        Me.Controls.Add(Me.lvwEListe)
        Me.Controls.Add(Me.btnEinsatzNeu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(781, 358)
        Me.Name = "FrmEDokuEListe"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.Text = "Einsätze"
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEinsatzNeu As System.Windows.Forms.Button
    Friend WithEvents lvwEListe As System.Windows.Forms.ListView
    Friend WithEvents ColStichwort As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOrt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColStrasse As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColInfo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBeginn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColEnde As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ColID As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnUebernehmen As System.Windows.Forms.Button
    Friend WithEvents ColENr As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnEinsatzImport As System.Windows.Forms.Button
    Friend WithEvents btnOffenUebernehmen As System.Windows.Forms.Button
    Friend WithEvents ColBerechtigung As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents ColGruppe As System.Windows.Forms.ColumnHeader
End Class
