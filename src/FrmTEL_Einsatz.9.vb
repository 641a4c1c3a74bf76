Imports System.IO

Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

#Region "Laden, Einstellungen"
    Private Sub FrmTEL_Einsatz_Load(sender As Object, e As EventArgs) Handles Me.Load
        SettingsLoad()

        'Icon-Listen (gemeinsam mit dem Master)
        For Each IL As ImageList In {iconListEinh, iconListEinhSmall}
            If Not IL.Images.ContainsKey("FW") Then IL.Images.Add("FW", My.Resources.FzgFW)
            If Not IL.Images.ContainsKey("SAN") Then IL.Images.Add("SAN", My.Resources.FzgSAN)
        Next
        lvwEinheitenDispo.LargeImageList = iconListEinh
        lvwEinheitenEinsatz.LargeImageList = iconListEinh
        lvwEinheitenDispo.SmallImageList = iconListEinhSmall
        lvwEinheitenEinsatz.SmallImageList = iconListEinhSmall

        'Orte und Stichworte
        For Each O As OrtClass In Orte
            If O IsNot Nothing AndAlso Not cmbOrt.Items.Contains(O.Ort) Then cmbOrt.Items.Add(O.Ort)
        Next
        If File.Exists("EinsatzStichworte.txt") Then
            For Each Zeile As String In File.ReadAllLines("EinsatzStichworte.txt", System.Text.Encoding.Default)
                If Not (Zeile.Length > 8 And Zeile.Contains(Delimiter.ToString)) Then cmbStichwort.Items.Add(Zeile)
            Next
        End If

        'Status (Tag = Statusnummer) und Meldungstypen in die Menüs
        For Each mni As ToolStripMenuItem In {mniFzgStatus1, mniFzgStatus2, mniFzgStatus3, mniFzgStatus4, mniFzgStatus7, mniFzgStatus8, mniFzgStatus11, mniFzgStatus12}
            mni.Text = StatusKlartext(CInt(mni.Tag))
        Next
        ' Bis zu fünf Typen aus edVorgabenMeldungsTyp ("A;B;..."), sonst Lage/Info/Auftrag
        Dim Typen() As String = If(edVorgabenMeldungsTyp.Contains(";"), Split(edVorgabenMeldungsTyp, ";"), {"Lage", "Info", "Auftrag"})
        Dim An() As ToolStripMenuItem = {mniFzgMeldungAn0, mniFzgMeldungAn1, mniFzgMeldungAn2, mniFzgMeldungAn3, mniFzgMeldungAn4}
        Dim Von() As ToolStripMenuItem = {mniFzgMeldungVon0, mniFzgMeldungVon1, mniFzgMeldungVon2, mniFzgMeldungVon3, mniFzgMeldungVon4}
        For i As Integer = 0 To 4
            An(i).Visible = i <= UBound(Typen)
            Von(i).Visible = An(i).Visible
            If An(i).Visible Then An(i).Text = Typen(i) : Von(i).Text = Typen(i)
        Next

        'Skalierung des Lagekarten-Symbols (Schieber 1..19, Position 10 = 100 %)
        Skalierung = {0, 20, 25, 30, 40, 50, 60, 70, 80, 90, 100, 110, 125, 150, 175, 200, 250, 300, 400, 500}
        SetzeLageKarteImageButtons(0)

        'Vorhandener Einsatz; ein neuer bleibt leer (siehe FrmTEL_MDI.mnuMasterEinsatzNeu_Click)
        If Tag IsNot Nothing AndAlso EinsatzColl.Contains(Tag.ToString) Then
            SetzeEinsatzDaten(Tag.ToString)
            UpdateEinheiten(Tag.ToString)
            MeldungenRefresh(Tag.ToString)
        End If
    End Sub

    Private Sub SettingsLoad()
        Me.Size = New Size(My.Settings.FrmTEL_EinsatzWidth, My.Settings.FrmTEL_EinsatzHeight)
        If My.Settings.FrmTEL_EinsatzLastPosition.X <> -1 Then Me.Location = SetOnScreen(My.Settings.FrmTEL_EinsatzLastPosition)
    End Sub

    Private Sub SettingsSave()
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmTEL_EinsatzWidth = Me.Width
            My.Settings.FrmTEL_EinsatzHeight = Me.Height
            My.Settings.FrmTEL_EinsatzLastPosition = Me.Location
        End If
        My.Settings.Save()
    End Sub
#End Region

#Region "Einsatzdaten und Meldungen anzeigen"
    ''' <summary>
    ''' Füllt die Felder aus EinsatzColl(EID). Das Feld mit dem Fokus bleibt, damit eine laufende Eingabe nicht überschrieben wird.
    ''' </summary>
    Private Sub SetzeEinsatzDaten(ByVal EID As String)
        If Not EinsatzColl.Contains(EID) Then Exit Sub
        Dim E As EDokuClass = EinsatzColl(EID)
        SetzeText(cmbStichwort, E.StichwortText & If(E.StichwortID.Trim <> "", "*" & E.StichwortID.Trim, ""))
        SetzeText(cmbPrio, E.TELSubPrio)
        SetzeText(cmbOrt, E.Ort)
        SetzeText(cmbStrasse, E.Strasse)
        SetzeText(txtHausnr, E.Hausnummer)
        SetzeText(cmbInfo, E.Text)
        SetzeText(txtEinsatzNr, E.EinsatzNr)
        SetzeText(txtZeitBeginn, E.ZeitBeginn.ToString("dd.MM.yy HH:mm"))
        ' Ende vor Beginn = offen
        SetzeText(txtZeitEnde, If(E.ZeitEnde < E.ZeitBeginn, "", E.ZeitEnde.ToString("dd.MM.yy HH:mm")))
        SetzeText(txtMeldenderName, E.MeldenderName)
        SetzeText(txtMeldenderTelefon, E.MeldenderTelefon)
        SetzeText(txtLage, E.Lage)
        SetzeText(txtMaßnahmen, E.Massnahmen)
        SetzeText(txtEigentümer, E.AdrEigentuemer)
        SetzeText(txtGeschädigter, E.AdrGeschaedigter)
        SetzeText(txtKostenträger, E.AdrKostentraeger)
        SetzeText(txtKennzeichen, E.KfzKostentraeger)
        SetzeText(txtEntfernung, E.Entfernung)
        SetzeText(txtAlarmschleifen, E.Alarmschleifen)
        chkKostenpfl.Checked = E.Kostenpflichtig = 1
        chkSondersignal.Checked = E.SoSiFahrt = 2
        If E.ZielN <> 0 Then lblZiel.Text = E.ZielN.ToString("00.0000") & "°N " & E.ZielE.ToString("0.0000") & "°O"
        Me.Text = "Einsatz " & E.StichwortText & " " & E.Ort & If(E.Strasse.Trim <> "", ", " & E.Strasse, "")
        tsUpdateEinsatz = Now
    End Sub

    Private Sub SetzeText(ByVal c As Control, ByVal s As String)
        If Not c.Focused AndAlso c.Text <> s Then c.Text = s
    End Sub

    ''' <summary>
    ''' Meldungen des Einsatzes (Zeit, Typ, Abschnitt, Von, An, Text); gelöschte ("-") fehlen.
    ''' </summary>
    Private Sub MeldungenRefresh(ByVal EID As String)
        If Not EinsatzColl.Contains(EID) Then Exit Sub
        Dim E As EDokuClass = EinsatzColl(EID)
        lvwMeldungen.BeginUpdate()
        lvwMeldungen.Items.Clear()
        For Each M As String In E.Meldungen
            If M Is Nothing OrElse M.Trim = "" Then Continue For
            Dim f() As String = M.Split(Delimiter2)
            If UBound(f) > 5 AndAlso Not f(0).StartsWith("-") Then
                lvwMeldungen.Items.Add(New ListViewItem(New String() {f(0), f(2), f(3), f(4), f(5), f(6)}))
            End If
        Next
        lvwMeldungen.EndUpdate()
        tsUpdateMeldungen = Now
    End Sub
#End Region

#Region "Lagekarten-Symbol"
    ''' <summary>
    ''' Zeigt Symbol idx aus TELTZimg (gedreht um edTELImageRotate, skaliert mit edTELImageScale) auf btnBild,
    ''' Vorgänger und Nachfolger (umlaufend) auf pbBildZurueck und pbBildVor.
    ''' </summary>
    Public Sub SetzeLageKarteImageButtons(ByVal idx As Integer)
        Dim n As Integer = UBound(TELTZimg) + 1
        idx = ((idx Mod n) + n) Mod n
        btnBild.Tag = idx.ToString
        Dim Bild As Image = ImageScale(TELTZimg(idx), edTELImageScale)
        If Bild IsNot Nothing Then Bild.RotateFlip(CType(edTELImageRotate \ 90, RotateFlipType))
        btnBild.Image = Bild
        pbBildZurueck.Tag = ((idx + n - 1) Mod n).ToString
        pbBildZurueck.Image = TELTZimg((idx + n - 1) Mod n)
        pbBildVor.Tag = ((idx + 1) Mod n).ToString
        pbBildVor.Image = TELTZimg((idx + 1) Mod n)
    End Sub

    ''' <summary>
    ''' Schieberposition (1..19) zur Skalierung in Prozent: der nächstgelegene Eintrag von Skalierung.
    ''' </summary>
    Public Function GetSkalierung(ByVal Prozent As Integer) As Integer
        Dim Nr As Integer = 10
        For i As Integer = trkScale.Minimum To trkScale.Maximum
            If Math.Abs(Skalierung(i) - Prozent) < Math.Abs(Skalierung(Nr) - Prozent) Then Nr = i
        Next
        Return Nr
    End Function
#End Region

End Class
