Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents mniKC_Zoom11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_Zoom21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_EinsatzdatenEIN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_FzgLeisteEIN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_EinsatzDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenLoeschenAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxX As System.Windows.Forms.PictureBox
    Friend WithEvents mniKC_Messen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenZeigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung090 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung080 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung070 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung060 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_ZeichenSkalierung050 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_MessenLinie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_MessenFlaeche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniKC_MessenKreis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblScale As System.Windows.Forms.Label
    Friend WithEvents pbScale As System.Windows.Forms.PictureBox
    Friend WithEvents mniFzgStatus7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTELObjekt As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniTELObjektBearbeiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniTELObjektLoesch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbWetter As System.Windows.Forms.PictureBox
    Friend WithEvents btnRoutingStart As System.Windows.Forms.Button
    Friend WithEvents mniKC_Zeichnen As System.Windows.Forms.ToolStripMenuItem
End Class
