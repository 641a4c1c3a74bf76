Partial Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    Friend WithEvents mniFzgAuftrag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgAbschnitt5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgBearbeiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbschnittAktion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniAbschnMeldungAn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungAn0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungAn1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungAn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungAn3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungAn4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnMeldungVon4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbschnBearbeiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpPatienten As System.Windows.Forms.GroupBox
    Friend WithEvents lblAnzEx As System.Windows.Forms.Label
    Friend WithEvents lblAnzSchwer As System.Windows.Forms.Label
    Friend WithEvents lblAnzMittel As System.Windows.Forms.Label
    Friend WithEvents lblAnzLeicht As System.Windows.Forms.Label
    Friend WithEvents tlpPatienten As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents splLageHoriz As System.Windows.Forms.SplitContainer
    Friend WithEvents btnLayoutH As System.Windows.Forms.Button
    Friend WithEvents btnLayoutV As System.Windows.Forms.Button
    Friend WithEvents mniFzgAbschnitt6 As System.Windows.Forms.ToolStripMenuItem
End Class
