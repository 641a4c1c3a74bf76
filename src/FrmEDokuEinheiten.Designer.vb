<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuEinheiten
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAbschnitt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRufname As System.Windows.Forms.ComboBox
    Friend WithEvents lvwEinheiten As System.Windows.Forms.ListView
    Friend WithEvents ColRufname As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColStaerke As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAbschnitt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColFMS As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtStaerke As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFMS As System.Windows.Forms.TextBox
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColInfo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColKm As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtKm As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblStaerke As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents mnuEinheitenListe As ContextMenuStrip
    Friend WithEvents mniLoeschen As ToolStripMenuItem
    Friend WithEvents ColS3 As ColumnHeader
    Friend WithEvents ColS4 As ColumnHeader
    Friend WithEvents ColS1 As ColumnHeader
    Friend WithEvents ColS2 As ColumnHeader
    Friend WithEvents SplEinheiten As SplitContainer
    Friend WithEvents tlpEinheiten As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnPanelCollapse As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents lblS3Zeit As Label
    Friend WithEvents lblZeitS3 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents mtxtS3Zeit As MaskedTextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents mtxtS1Zeit As MaskedTextBox
    Friend WithEvents lblS1Zeit As Label
    Friend WithEvents lblZeitS1 As Label
    Friend WithEvents mtxtS4Zeit As MaskedTextBox
    Friend WithEvents lblS4Zeit As Label
    Friend WithEvents lblZeitS4 As Label
    Friend WithEvents mtxtS2Zeit As MaskedTextBox
    Friend WithEvents lblS2Zeit As Label
    Friend WithEvents lblZeitS2 As Label
    Friend WithEvents lvwFMS As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents tmrUpdFMS As Timer
    Friend WithEvents btnShowAll As Button
    Friend WithEvents pbEM As PictureBox
    Friend WithEvents pbTZ As PictureBox
    Friend WithEvents txtFilter As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents mtxtS8Zeit As MaskedTextBox
    Friend WithEvents lblS8Zeit As Label
    Friend WithEvents lblZeitS8 As Label
    Friend WithEvents mtxtS7Zeit As MaskedTextBox
    Friend WithEvents lblS7Zeit As Label
    Friend WithEvents lblZeitS7 As Label
    Friend WithEvents ColS7 As ColumnHeader
    Friend WithEvents ColS8 As ColumnHeader
    Friend WithEvents mtxtUeZeit As MaskedTextBox
    Friend WithEvents mtxtZuZeit As MaskedTextBox
    Friend WithEvents lblZeitUe As Label
    Friend WithEvents lblZeitZu As Label
    Friend WithEvents btnZuTELEinsatz As Button
    Friend WithEvents txtAGT As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ColAGT As ColumnHeader
    Friend WithEvents Label12 As Label
    Friend WithEvents lblEinhAnzahl As Label
    Friend WithEvents mniClipboard As ToolStripMenuItem
End Class
