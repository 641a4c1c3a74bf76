<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLive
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
        Me.lvwEinsatz = New System.Windows.Forms.ListView
        Me.ColZeit = New System.Windows.Forms.ColumnHeader
        Me.ColVon = New System.Windows.Forms.ColumnHeader
        Me.ColArt = New System.Windows.Forms.ColumnHeader
        Me.ColText = New System.Windows.Forms.ColumnHeader
        Me.mnuLive = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniShowUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.mniShowGPS = New System.Windows.Forms.ToolStripMenuItem
        Me.mniVordergrundEinsatz = New System.Windows.Forms.ToolStripMenuItem
        Me.mniVordergrundChat = New System.Windows.Forms.ToolStripMenuItem
        Me.mniSoundChat = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlChat = New System.Windows.Forms.Panel
        Me.lstChatUsers = New System.Windows.Forms.ListBox
        Me.lblChatUsers = New System.Windows.Forms.Label
        Me.mnuLive.SuspendLayout()
        Me.pnlChat.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwEinsatz
        '
        Me.lvwEinsatz.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColZeit, Me.ColVon, Me.ColArt, Me.ColText})
        Me.lvwEinsatz.ContextMenuStrip = Me.mnuLive
        Me.lvwEinsatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEinsatz.FullRowSelect = True
        Me.lvwEinsatz.HideSelection = False
        Me.lvwEinsatz.Location = New System.Drawing.Point(0, 0)
        Me.lvwEinsatz.Name = "lvwEinsatz"
        Me.lvwEinsatz.Size = New System.Drawing.Size(614, 361)
        Me.lvwEinsatz.TabIndex = 0
        Me.lvwEinsatz.UseCompatibleStateImageBehavior = False
        Me.lvwEinsatz.View = System.Windows.Forms.View.Details
        '
        'ColZeit
        '
        Me.ColZeit.Text = "Zeit"
        Me.ColZeit.Width = 115
        '
        'ColVon
        '
        Me.ColVon.Text = "Von"
        Me.ColVon.Width = 120
        '
        'ColArt
        '
        Me.ColArt.Text = "Art"
        Me.ColArt.Width = 90
        '
        'ColText
        '
        Me.ColText.Text = "Text"
        Me.ColText.Width = 400
        '
        'mnuLive
        '
        Me.mnuLive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniShowUpdates, Me.mniShowGPS, Me.mniVordergrundEinsatz, Me.mniVordergrundChat, Me.mniSoundChat})
        Me.mnuLive.Name = "mnuLive"
        Me.mnuLive.Size = New System.Drawing.Size(290, 114)
        '
        'mniShowUpdates
        '
        Me.mniShowUpdates.CheckOnClick = True
        Me.mniShowUpdates.Name = "mniShowUpdates"
        Me.mniShowUpdates.Size = New System.Drawing.Size(289, 22)
        Me.mniShowUpdates.Text = "Alle Änderungen am Einsatz anzeigen"
        '
        'mniShowGPS
        '
        Me.mniShowGPS.CheckOnClick = True
        Me.mniShowGPS.Name = "mniShowGPS"
        Me.mniShowGPS.Size = New System.Drawing.Size(289, 22)
        Me.mniShowGPS.Text = "Fahrzeugpositionen anzeigen"
        '
        'mniVordergrundEinsatz
        '
        Me.mniVordergrundEinsatz.CheckOnClick = True
        Me.mniVordergrundEinsatz.Name = "mniVordergrundEinsatz"
        Me.mniVordergrundEinsatz.Size = New System.Drawing.Size(289, 22)
        Me.mniVordergrundEinsatz.Text = "Bei neuer Meldung in den Vordergrund"
        '
        'mniVordergrundChat
        '
        Me.mniVordergrundChat.CheckOnClick = True
        Me.mniVordergrundChat.Name = "mniVordergrundChat"
        Me.mniVordergrundChat.Size = New System.Drawing.Size(289, 22)
        Me.mniVordergrundChat.Text = "Bei Chat-Nachricht in den Vordergrund"
        '
        'mniSoundChat
        '
        Me.mniSoundChat.CheckOnClick = True
        Me.mniSoundChat.Name = "mniSoundChat"
        Me.mniSoundChat.Size = New System.Drawing.Size(289, 22)
        Me.mniSoundChat.Text = "Ton bei Chat-Nachricht"
        '
        'pnlChat
        '
        Me.pnlChat.Controls.Add(Me.lstChatUsers)
        Me.pnlChat.Controls.Add(Me.lblChatUsers)
        Me.pnlChat.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlChat.Location = New System.Drawing.Point(614, 0)
        Me.pnlChat.Name = "pnlChat"
        Me.pnlChat.Size = New System.Drawing.Size(170, 361)
        Me.pnlChat.TabIndex = 1
        '
        'lstChatUsers
        '
        Me.lstChatUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstChatUsers.IntegralHeight = False
        Me.lstChatUsers.Location = New System.Drawing.Point(0, 20)
        Me.lstChatUsers.Name = "lstChatUsers"
        Me.lstChatUsers.Size = New System.Drawing.Size(170, 341)
        Me.lstChatUsers.Sorted = True
        Me.lstChatUsers.TabIndex = 1
        '
        'lblChatUsers
        '
        Me.lblChatUsers.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblChatUsers.Location = New System.Drawing.Point(0, 0)
        Me.lblChatUsers.Name = "lblChatUsers"
        Me.lblChatUsers.Size = New System.Drawing.Size(170, 20)
        Me.lblChatUsers.TabIndex = 0
        Me.lblChatUsers.Text = "Teilnehmer im Einsatz"
        Me.lblChatUsers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmLive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 361)
        Me.Controls.Add(Me.lvwEinsatz)
        Me.Controls.Add(Me.pnlChat)
        Me.Name = "FrmLive"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Einsatz!LIVE"
        Me.mnuLive.ResumeLayout(False)
        Me.pnlChat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwEinsatz As System.Windows.Forms.ListView
    Friend WithEvents ColZeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVon As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColArt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColText As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuLive As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniShowUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniShowGPS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniVordergrundEinsatz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniVordergrundChat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSoundChat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlChat As System.Windows.Forms.Panel
    Friend WithEvents lstChatUsers As System.Windows.Forms.ListBox
    Friend WithEvents lblChatUsers As System.Windows.Forms.Label
End Class
