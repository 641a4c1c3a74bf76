<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTEL_Einsatz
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

    Friend WithEvents cmbInfo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStrasse As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOrt As System.Windows.Forms.ComboBox
    Friend WithEvents txtHausnr As System.Windows.Forms.TextBox
    Friend WithEvents cmbStichwort As System.Windows.Forms.ComboBox
    Friend WithEvents tabEinsatzbericht As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtMaßnahmen As System.Windows.Forms.TextBox
    Friend WithEvents txtLage As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkKostenpfl As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblEinsatzNr As System.Windows.Forms.Label
    Friend WithEvents btnZeitEndeNow As System.Windows.Forms.Button
    Friend WithEvents txtZeitEnde As System.Windows.Forms.TextBox
    Friend WithEvents txtZeitBeginn As System.Windows.Forms.TextBox
    Friend WithEvents txtEinsatzNr As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtKennzeichen As System.Windows.Forms.TextBox
    Friend WithEvents txtKostenträger As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGeschädigter As System.Windows.Forms.TextBox
    Friend WithEvents txtEigentümer As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtAlarmschleifen As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lvwMeldungen As System.Windows.Forms.ListView
    Friend WithEvents ColZeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTyp As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAbschnitt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSrc As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDest As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColText As System.Windows.Forms.ColumnHeader
    Friend WithEvents splEinheiten As System.Windows.Forms.SplitContainer
    Friend WithEvents grpEinhDispo As System.Windows.Forms.GroupBox
    Friend WithEvents grpEinhEins As System.Windows.Forms.GroupBox
    Friend WithEvents lvwEinheitenDispo As System.Windows.Forms.ListView
    Friend WithEvents lvwEinheitenEinsatz As System.Windows.Forms.ListView
    Friend WithEvents btnMeldungEdit As System.Windows.Forms.Button
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDropS4 As System.Windows.Forms.Label
    Friend WithEvents lblDropS3 As System.Windows.Forms.Label
    Friend WithEvents lblDropS2 As System.Windows.Forms.Label
    Friend WithEvents lblDropS1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDropLoesch As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDropS12 As System.Windows.Forms.Label
    Friend WithEvents lblDropS11 As System.Windows.Forms.Label
    Friend WithEvents btnAnlegen As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents grpLage As System.Windows.Forms.GroupBox
    Friend WithEvents btnRotateRight As System.Windows.Forms.Button
    Friend WithEvents btnRotateLeft As System.Windows.Forms.Button
    Friend WithEvents btnBild As System.Windows.Forms.Button
    Friend WithEvents lblScale As System.Windows.Forms.Label
    Friend WithEvents trkScale As System.Windows.Forms.TrackBar
    Friend WithEvents pbBildZurueck As System.Windows.Forms.PictureBox
    Friend WithEvents pbBildVor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnLageZeigen As System.Windows.Forms.Button
    Friend WithEvents btnLageSchliessen As System.Windows.Forms.Button
    Friend WithEvents btnGeoCode As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblZiel As System.Windows.Forms.Label
    Friend WithEvents btnLageSpeichern As System.Windows.Forms.Button
    Friend WithEvents lblErrorGeocode As System.Windows.Forms.Label
    Friend WithEvents btnGetEntfernung As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEntfernung As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnLageKarteAnzeigen As System.Windows.Forms.Button
    Friend WithEvents btnDruck As System.Windows.Forms.Button
    Friend WithEvents btnAuftrag As System.Windows.Forms.Button
    Friend WithEvents tabAnnahme As System.Windows.Forms.TabPage
    Friend WithEvents cmbPrio As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMeldenderTelefon As System.Windows.Forms.TextBox
    Friend WithEvents txtMeldenderName As System.Windows.Forms.TextBox
    Friend WithEvents chkSondersignal As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFzg As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFzgBearbeiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFzgStatusEinsatz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgStatus2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFzgMeldungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFzgKarte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgKarteLage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgKarteGPS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMail As System.Windows.Forms.Button
    Friend WithEvents mniFzgSDS As System.Windows.Forms.ToolStripMenuItem
End Class
