<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuPersEinh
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
        Me.splPersEinh = New System.Windows.Forms.SplitContainer()
        Me.lvwOhneEinheit = New System.Windows.Forms.ListView()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColFunktion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.flpEinheiten = New System.Windows.Forms.FlowLayoutPanel()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.splPersEinh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splPersEinh.Panel1.SuspendLayout()
        Me.splPersEinh.Panel2.SuspendLayout()
        Me.splPersEinh.SuspendLayout()
        Me.SuspendLayout()
        '
        'splPersEinh
        '
        Me.splPersEinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPersEinh.Location = New System.Drawing.Point(0, 0)
        Me.splPersEinh.Name = "splPersEinh"
        '
        'splPersEinh.Panel1
        '
        Me.splPersEinh.Panel1.Controls.Add(Me.lvwOhneEinheit)
        '
        'splPersEinh.Panel2
        '
        Me.splPersEinh.Panel2.Controls.Add(Me.flpEinheiten)
        Me.splPersEinh.Size = New System.Drawing.Size(904, 541)
        Me.splPersEinh.SplitterDistance = 220
        Me.splPersEinh.TabIndex = 0
        '
        'lvwOhneEinheit
        '
        Me.lvwOhneEinheit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColFunktion})
        Me.lvwOhneEinheit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOhneEinheit.FullRowSelect = True
        Me.lvwOhneEinheit.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwOhneEinheit.HideSelection = False
        Me.lvwOhneEinheit.Location = New System.Drawing.Point(0, 0)
        Me.lvwOhneEinheit.Name = "lvwOhneEinheit"
        Me.lvwOhneEinheit.Size = New System.Drawing.Size(220, 541)
        Me.lvwOhneEinheit.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwOhneEinheit.TabIndex = 0
        Me.lvwOhneEinheit.UseCompatibleStateImageBehavior = False
        Me.lvwOhneEinheit.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        Me.ColName.Text = "Ohne Einheit"
        Me.ColName.Width = 130
        '
        'ColFunktion
        '
        Me.ColFunktion.Text = "Funktion"
        Me.ColFunktion.Width = 70
        '
        'flpEinheiten
        '
        Me.flpEinheiten.AutoScroll = True
        Me.flpEinheiten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpEinheiten.Location = New System.Drawing.Point(0, 0)
        Me.flpEinheiten.Name = "flpEinheiten"
        Me.flpEinheiten.Size = New System.Drawing.Size(680, 541)
        Me.flpEinheiten.TabIndex = 0
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 1000
        '
        'FrmEDokuPersEinh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(904, 541)
        Me.Controls.Add(Me.splPersEinh)
        Me.Name = "FrmEDokuPersEinh"
        Me.Text = "Einheiten und Personal"
        Me.splPersEinh.Panel1.ResumeLayout(False)
        Me.splPersEinh.Panel2.ResumeLayout(False)
        CType(Me.splPersEinh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splPersEinh.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splPersEinh As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwOhneEinheit As System.Windows.Forms.ListView
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColFunktion As System.Windows.Forms.ColumnHeader
    Friend WithEvents flpEinheiten As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
End Class
