<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQuickButton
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmQuickButton))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMove = New System.Windows.Forms.Button()
        Me.btnLage = New System.Windows.Forms.Button()
        Me.btnEinheiten = New System.Windows.Forms.Button()
        Me.btnMeldungen = New System.Windows.Forms.Button()
        Me.btnAufträge = New System.Windows.Forms.Button()
        Me.btnPersonal = New System.Windows.Forms.Button()
        Me.btnKarte = New System.Windows.Forms.Button()
        Me.btnPatienten = New System.Windows.Forms.Button()
        Me.btnEinsatzdoku = New System.Windows.Forms.Button()
        Me.mnuEliste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(241, 1)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.btnClose.Size = New System.Drawing.Size(19, 12)
        Me.btnClose.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnClose, "Schließen (Zum Wiederherstellen die Maus in die linke obere Bildschirmecke bewege" &
        "n)")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnMove, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnLage, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEinheiten, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMeldungen, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAufträge, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPersonal, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnKarte, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPatienten, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEinsatzdoku, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 8, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(261, 26)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnMove
        '
        Me.btnMove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMove.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMove.Image = CType(resources.GetObject("btnMove.Image"), System.Drawing.Image)
        Me.btnMove.Location = New System.Drawing.Point(241, 14)
        Me.btnMove.Margin = New System.Windows.Forms.Padding(1)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.btnMove.Size = New System.Drawing.Size(19, 11)
        Me.btnMove.TabIndex = 9
        Me.btnMove.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnMove, "Verschieben")
        Me.btnMove.UseVisualStyleBackColor = True
        '
        'btnLage
        '
        Me.btnLage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLage.Enabled = False
        Me.btnLage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLage.Image = CType(resources.GetObject("btnLage.Image"), System.Drawing.Image)
        Me.btnLage.Location = New System.Drawing.Point(211, 1)
        Me.btnLage.Margin = New System.Windows.Forms.Padding(1)
        Me.btnLage.Name = "btnLage"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnLage, 2)
        Me.btnLage.Size = New System.Drawing.Size(28, 24)
        Me.btnLage.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnLage, "Zeige Lageübersicht")
        Me.btnLage.UseVisualStyleBackColor = True
        '
        'btnEinheiten
        '
        Me.btnEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEinheiten.Enabled = False
        Me.btnEinheiten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEinheiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnEinheiten.Image = CType(resources.GetObject("btnEinheiten.Image"), System.Drawing.Image)
        Me.btnEinheiten.Location = New System.Drawing.Point(61, 1)
        Me.btnEinheiten.Margin = New System.Windows.Forms.Padding(1)
        Me.btnEinheiten.Name = "btnEinheiten"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnEinheiten, 2)
        Me.btnEinheiten.Size = New System.Drawing.Size(28, 24)
        Me.btnEinheiten.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnEinheiten, "Zeige Einheiten")
        Me.btnEinheiten.UseVisualStyleBackColor = True
        '
        'btnMeldungen
        '
        Me.btnMeldungen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMeldungen.Enabled = False
        Me.btnMeldungen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldungen.Image = CType(resources.GetObject("btnMeldungen.Image"), System.Drawing.Image)
        Me.btnMeldungen.Location = New System.Drawing.Point(151, 1)
        Me.btnMeldungen.Margin = New System.Windows.Forms.Padding(1)
        Me.btnMeldungen.Name = "btnMeldungen"
        Me.btnMeldungen.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.TableLayoutPanel1.SetRowSpan(Me.btnMeldungen, 2)
        Me.btnMeldungen.Size = New System.Drawing.Size(28, 24)
        Me.btnMeldungen.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnMeldungen, "Meldungen schreiben")
        Me.btnMeldungen.UseVisualStyleBackColor = True
        '
        'btnAufträge
        '
        Me.btnAufträge.BackColor = System.Drawing.SystemColors.Control
        Me.btnAufträge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAufträge.Enabled = False
        Me.btnAufträge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAufträge.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAufträge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAufträge.Image = CType(resources.GetObject("btnAufträge.Image"), System.Drawing.Image)
        Me.btnAufträge.Location = New System.Drawing.Point(121, 1)
        Me.btnAufträge.Margin = New System.Windows.Forms.Padding(1)
        Me.btnAufträge.Name = "btnAufträge"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnAufträge, 2)
        Me.btnAufträge.Size = New System.Drawing.Size(28, 24)
        Me.btnAufträge.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnAufträge, "Zeige Aufträge")
        Me.btnAufträge.UseVisualStyleBackColor = False
        '
        'btnPersonal
        '
        Me.btnPersonal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPersonal.Enabled = False
        Me.btnPersonal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPersonal.Image = CType(resources.GetObject("btnPersonal.Image"), System.Drawing.Image)
        Me.btnPersonal.Location = New System.Drawing.Point(91, 1)
        Me.btnPersonal.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPersonal.Name = "btnPersonal"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnPersonal, 2)
        Me.btnPersonal.Size = New System.Drawing.Size(28, 24)
        Me.btnPersonal.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnPersonal, "Zeige Personal")
        Me.btnPersonal.UseVisualStyleBackColor = True
        '
        'btnKarte
        '
        Me.btnKarte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnKarte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKarte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKarte.Image = CType(resources.GetObject("btnKarte.Image"), System.Drawing.Image)
        Me.btnKarte.Location = New System.Drawing.Point(1, 1)
        Me.btnKarte.Margin = New System.Windows.Forms.Padding(1)
        Me.btnKarte.Name = "btnKarte"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnKarte, 2)
        Me.btnKarte.Size = New System.Drawing.Size(28, 24)
        Me.btnKarte.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnKarte, "Zeige Karte")
        Me.btnKarte.UseVisualStyleBackColor = True
        '
        'btnPatienten
        '
        Me.btnPatienten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPatienten.Enabled = False
        Me.btnPatienten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPatienten.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPatienten.Image = CType(resources.GetObject("btnPatienten.Image"), System.Drawing.Image)
        Me.btnPatienten.Location = New System.Drawing.Point(181, 1)
        Me.btnPatienten.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPatienten.Name = "btnPatienten"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnPatienten, 2)
        Me.btnPatienten.Size = New System.Drawing.Size(28, 24)
        Me.btnPatienten.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnPatienten, "Zeige Patienten")
        Me.btnPatienten.UseVisualStyleBackColor = True
        '
        'btnEinsatzdoku
        '
        Me.btnEinsatzdoku.ContextMenuStrip = Me.mnuEliste
        Me.btnEinsatzdoku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEinsatzdoku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEinsatzdoku.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEinsatzdoku.Image = CType(resources.GetObject("btnEinsatzdoku.Image"), System.Drawing.Image)
        Me.btnEinsatzdoku.Location = New System.Drawing.Point(31, 1)
        Me.btnEinsatzdoku.Margin = New System.Windows.Forms.Padding(1)
        Me.btnEinsatzdoku.Name = "btnEinsatzdoku"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnEinsatzdoku, 2)
        Me.btnEinsatzdoku.Size = New System.Drawing.Size(28, 24)
        Me.btnEinsatzdoku.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnEinsatzdoku, "Zeige Einsatzdoku")
        Me.btnEinsatzdoku.UseVisualStyleBackColor = True
        '
        'mnuEliste
        '
        Me.mnuEliste.Name = "mnuEliste"
        Me.mnuEliste.Size = New System.Drawing.Size(61, 4)
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'FrmQuickButton
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(261, 26)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(261, 26)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(261, 26)
        Me.Name = "FrmQuickButton"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnClose As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnPatienten As Button
    Friend WithEvents btnEinsatzdoku As Button
    Friend WithEvents btnLage As Button
    Friend WithEvents btnEinheiten As Button
    Friend WithEvents btnMeldungen As Button
    Friend WithEvents btnAufträge As Button
    Friend WithEvents btnPersonal As Button
    Friend WithEvents btnKarte As Button
    Friend WithEvents btnMove As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents mnuEliste As ContextMenuStrip
End Class
