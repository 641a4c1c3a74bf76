Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblZeit As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUhrzeit As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents TimerCheckConnect As System.Windows.Forms.Timer
    Friend WithEvents lblStatus3 As System.Windows.Forms.Label
    Friend WithEvents lblGPS As System.Windows.Forms.Label
    Friend WithEvents TimerGPS As System.Windows.Forms.Timer
    Friend WithEvents lblEntfernung As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCenterFzg As System.Windows.Forms.Button
    Friend WithEvents btnCenterZiel As System.Windows.Forms.Button
    Friend WithEvents grpEbenen As System.Windows.Forms.GroupBox
    Friend WithEvents btnEbene3 As System.Windows.Forms.Button
    Friend WithEvents btnEbene2 As System.Windows.Forms.Button
    Friend WithEvents btnEbene1 As System.Windows.Forms.Button
    Friend WithEvents lblClientStatus As System.Windows.Forms.Label
    Friend WithEvents TimerKeepalive1 As System.Windows.Forms.Timer
    Friend WithEvents TimerKeepalive2 As System.Windows.Forms.Timer
    Friend WithEvents btnEinsatzDoku As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMessen As System.Windows.Forms.Label
    Friend WithEvents chkLabelEbene2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelEbene1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelEbene3 As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFzgStatus As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniFzgUebersicht1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgUebersicht2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgUebersicht3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgUebersicht4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgUebersicht5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgEinsatz1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgEinsatz2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatusSetzen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgPositionLoeschen As System.Windows.Forms.ToolStripMenuItem
End Class
