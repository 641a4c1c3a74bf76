Partial Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    Friend WithEvents splLage1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpFzgAbschn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents splLinks1 As System.Windows.Forms.SplitContainer
    Friend WithEvents splLinksAbschnitte As System.Windows.Forms.SplitContainer


    Friend WithEvents tlpZeileA0 As TableLayoutPanel
    Friend WithEvents tlpA0 As TableLayoutPanel
    Friend WithEvents lblA0Funk As Label
    Friend WithEvents lblA0Leiter As Label
    Friend WithEvents lblA0Info As Label
    Friend WithEvents lblA0Name As Label
    Friend WithEvents tlpZeileA15 As TableLayoutPanel
    Friend WithEvents tlpA3 As TableLayoutPanel
    Friend WithEvents lblA3Funk As Label
    Friend WithEvents lblA3Leiter As Label
    Friend WithEvents lblA3Info As Label
    Friend WithEvents lblA3Name As Label
    Friend WithEvents tlpA4 As TableLayoutPanel
    Friend WithEvents lblA4Funk As Label
    Friend WithEvents lblA4Leiter As Label
    Friend WithEvents lblA4Info As Label
    Friend WithEvents lblA4Name As Label
    Friend WithEvents tlpA5 As TableLayoutPanel
    Friend WithEvents lblA5Funk As Label
    Friend WithEvents lblA5Leiter As Label
    Friend WithEvents lblA5Info As Label
    Friend WithEvents lblA5Name As Label
    Friend WithEvents tlpA2 As TableLayoutPanel
    Friend WithEvents lblA2Funk As Label
    Friend WithEvents lblA2Leiter As Label
    Friend WithEvents lblA2Info As Label
    Friend WithEvents lblA2Name As Label
    Friend WithEvents tlpA1 As TableLayoutPanel
    Friend WithEvents lblA1Funk As Label
    Friend WithEvents lblA1Leiter As Label
    Friend WithEvents lblA1Info As Label
    Friend WithEvents lblA1Name As Label
    Friend WithEvents lvwMeldungen As System.Windows.Forms.ListView
    Friend WithEvents ColZeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTyp As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAbschnitt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSrc As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDest As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColText As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents pnlFzgA0 As System.Windows.Forms.Panel

End Class
