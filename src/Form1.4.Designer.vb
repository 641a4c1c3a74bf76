Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents mniFzgStatus6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerOnlineUpdateCheck As System.Windows.Forms.Timer
    Friend WithEvents btnEbene5 As System.Windows.Forms.Button
    Friend WithEvents btnEbene4 As System.Windows.Forms.Button
    Friend WithEvents btnEbene6 As System.Windows.Forms.Button
    Friend WithEvents chkLabelEbene6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelEbene5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelEbene4 As System.Windows.Forms.CheckBox
    Friend WithEvents mnuMapSource As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniMapSource1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniMapSource9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLadend As System.Windows.Forms.Label
    Friend WithEvents mnuOverlays As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniOverlay1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniOverlay2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniOverlay3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerPbRefresh As System.Windows.Forms.Timer
    Friend WithEvents btnFrmGeoShow As System.Windows.Forms.Button
    Friend WithEvents mnuEdObjekt As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniEdObjektBearb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniEdObjektLoesch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKarteContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniKC_Heimatposition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Routenplanung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Koordinaten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniKC_Zoomstufe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_EinsatzdatenAUS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_FzgLeisteAUS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniKC_KarteDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_KarteSpeichern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniKC_Zeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenLaden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSpeichern As System.Windows.Forms.ToolStripMenuItem
End Class
