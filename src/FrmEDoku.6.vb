' Loads the function, message and material pick lists from text files in the working directory,
' and manages the current incident record EDAkt and the form state around it. EinsatzNeuAnlegen
' shows an existing EDAkt in the fields and broadcasts each non-empty part through numbered
' SendeUpdate codes. EinsatzDokuDatenLoeschen replaces EDAkt and EinsatzAkt and wipes collections,
' vehicles and controls. Both of these call EinsatzDokuFelderLoeschen first and later toggle
' editing through EinsatzDokuFelderAktiv. EinheitenSetzeStatus maps a status number to a field of
' a Delimiter2-separated unit record in EDAkt.Einheiten, writes the time, rebuilds and sends the
' record, or offers to add an unknown vehicle as a new record.
Option Explicit On

Imports System.Math
Imports System.IO
Imports MITARO.Webserver
Imports System.Text

Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds edPersFunkt from index 0, one EDokuFunktionClass per accepted line. For example,
    ''' "Gruppenführer;Leitung;1;255,0,0;3" gives Fuehrung 1 and a red Farbe, and it also stores the
    ''' name in edAutoFktListe(3).
    ''' </summary>
    Public Sub FunktionenLaden()
        ' Name;Beschreibung;Führung(Anzahl);r,g,b;EinheitStatus(Nummer)
        '        0,                 1,            2,     3,      
        Dim lFkt As StreamReader
        ' z is the next free slot in edPersFunkt. It only advances for accepted lines, so the
        ' filled entries stay packed from index 0.
        Dim z As Integer = 0
        Dim s As String = ""
        Try
            ' The old entries are cleared only when the file exists; without it, edPersFunkt keeps
            ' its previous contents.
            If My.Computer.FileSystem.FileExists("Funktionen.txt") Then
                For i As Integer = LBound(edPersFunkt) To UBound(edPersFunkt)
                    edPersFunkt(i) = Nothing
                Next
                ' Encoding.Default is passed explicitly instead of the StreamReader's own UTF-8
                ' default.
                lFkt = New StreamReader("Funktionen.txt", System.Text.Encoding.Default())
                Do Until lFkt.EndOfStream
                    s = lFkt.ReadLine()
                    ' A line is used only if it is longer than 8 characters, contains a semicolon
                    ' and is not a "#" comment line.
                    If s.Length > 8 And s.Contains(";") And Not s.StartsWith("#") Then
                        Dim f As String() = Split(s, ";")
                        ' At least four fields are required. Shorter lines are skipped without
                        ' using up a slot.
                        If UBound(f) >= 3 Then
                            edPersFunkt(z) = New EDokuFunktionClass
                            edPersFunkt(z).Name = f(0)
                            edPersFunkt(z).Beschreibung = f(1)
                            ' Val reads leading digits and yields 0 for text, so "2x" gives 2 and
                            ' "x" gives 0.
                            edPersFunkt(z).Fuehrung = Val(f(2))
                            ' This inner Try only covers the colour. Color.FromArgb throws for a
                            ' component outside 0..255; the entry is still kept and counted, just
                            ' without that colour.
                            Try
                                If f(3).Contains(",") Then
                                    Dim fc As String() = Split(f(3), ",")
                                    ' Exactly three components are needed. "255,0" or "255,0,0,0"
                                    ' leaves Farbe unset.
                                    If UBound(fc) = 2 Then
                                        edPersFunkt(z).Farbe = Color.FromArgb(Val(fc(0)), Val(fc(1)), Val(fc(2)))
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' The optional fifth field links the function to a unit status number.
                            ' It must be positive and below UBound(edAutoFktListe), so with an
                            ' upper bound of 10 only 1 to 9 are taken.
                            If UBound(f) >= 4 Then
                                If Val(f(4)) > 0 Then
                                    If CInt(Val(f(4))) < UBound(edAutoFktListe) Then
                                        ' A later line with the same number overwrites the earlier
                                        ' name. edAutoFktSetzen records that at least one link was
                                        ' set.
                                        edAutoFktListe(Val(f(4))) = edPersFunkt(z).Name
                                        edAutoFktSetzen = 1
                                    End If
                                End If
                            End If
                            z += 1
                        End If

                    End If
                Loop
                lFkt.Close()
            End If
        Catch ex As Exception
            ' Any exception ends loading at that line. Entries read before it remain in
            ' edPersFunkt, and the error goes to the status line.
            StatusInfo("FktLaden: " & Err.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbMeldungText with message templates, one per line. The combo is only cleared when
    ''' the file exists.
    ''' </summary>
    Private Sub MeldungVorgabenLaden()
        Dim lFkt As StreamReader
        Dim s As String = ""
        Try
            If My.Computer.FileSystem.FileExists("Meldungen.txt") Then
                cmbMeldungText.Items.Clear()
                lFkt = New StreamReader("Meldungen.txt", System.Text.Encoding.Default())
                Do Until lFkt.EndOfStream
                    s = lFkt.ReadLine()
                    ' Lines containing Delimiter or Delimiter2 are rejected, because those
                    ' characters separate fields in the records handled elsewhere in this class.
                    ' Comment lines and lines of two characters or fewer are dropped as well.
                    If Not (s.Contains(Delimiter.ToString) Or s.Contains(Delimiter2.ToString)) Then
                        If Not s.StartsWith("#") Then
                            If s.Length > 2 Then
                                cmbMeldungText.Items.Add(s)
                            End If
                        End If
                    End If
                Loop
                lFkt.Close()
            End If
        Catch ex As Exception
            StatusInfo("MeldungenLaden: " & Err.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the material combo that lives on FrmEDokuMat, not on this form. Its previous items are
    ''' only cleared when Material.txt exists.
    ''' </summary>
    Public Sub MaterialLaden()
        Dim lFkt As StreamReader
        Dim s As String = ""
        Try
            If My.Computer.FileSystem.FileExists("Material.txt") Then
                FrmEDokuMat.cmbMaterial.Items.Clear()
                lFkt = New StreamReader("Material.txt", System.Text.Encoding.Default())
                Do Until lFkt.EndOfStream
                    s = lFkt.ReadLine()
                    If Not (s.Length > 8 And s.Contains(Delimiter.ToString) And Not s.StartsWith("#")) Then
                        FrmEDokuMat.cmbMaterial.Items.Add(s)
                    End If

                Loop
                lFkt.Close()
            End If
        Catch ex As Exception
            StatusInfo("MatLaden: " & Err.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless EDAkt already carries a non-blank EID. The fields are blanked first, so
    ''' values from a previous incident cannot survive where EDAkt is empty.
    ''' </summary>
    Public Sub EinsatzNeuAnlegen()
        If EDAkt.EID.Trim <> "" Then
            EDEinsatzNeu = 0
            EinsatzDokuFelderLoeschen()
            SendeUpdate(4) 'Neu
            ' Update code 1 carries the incident ID and the chat user name, joined by Delimiter2.
            SendeUpdate(1, EDAkt.EID & Delimiter2 & ChatUserName)
            If EDAkt.EinsatzNr.Trim <> "" Then
                txtEinsatzNr.Text = EDAkt.EinsatzNr.Trim
            End If
            cmbOrt.Text = EDAkt.Ort
            cmbStrasse.Text = EDAkt.Strasse
            txtHausnr.Text = EDAkt.Hausnummer
            cmbInfo.Text = EDAkt.Text
            cmbStichwort.Text = EDAkt.StichwortText
            txtZeitBeginn.Text = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm")
            txtZeitEnde.Text = EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm")
            ' An end time earlier than the start, such as an unset default Date, is shown as an
            ' empty field.
            If EDAkt.ZeitEnde < EDAkt.ZeitBeginn Then
                txtZeitEnde.Text = ""
            End If
            ' Formats each coordinate with two integer digits and four decimals, so a ZielN of 7.5
            ' is shown as "07.5000° N".
            lblZiel.Text = EDAkt.ZielN.ToString("00.0000") & "° N" & vbNewLine & EDAkt.ZielE.ToString("00.0000") & "° O"
            ' Enabling comes after txtEinsatzNr is filled. EinsatzDokuFelderAktiv colours that box
            ' yellow only if an incident number is mandatory and the box is still empty.
            EinsatzDokuFelderAktiv(True)
            ' Each of codes 10 to 18 is sent only when its part of EDAkt holds data, so empty
            ' parts are not broadcast.
            If EDAkt.EinsatzNr <> "" Then
                SendeUpdate(10) 'EinsatzNummer
            End If
            If EDAkt.Strasse <> "" Then
                SendeUpdate(12)
            End If
            If EDAkt.Hausnummer <> "" Then
                SendeUpdate(13) 'Straße & Hausnummer
            End If
            If EDAkt.Text <> "" Then
                SendeUpdate(14) 'Einsatzmitteilung
            End If
            If EDAkt.StichwortText <> "" Then
                SendeUpdate(15) 'Stichwort Text
            End If
            ' A year after 2007 counts as a set start time. A default Date, with year 1, is
            ' therefore not sent.
            If EDAkt.ZeitBeginn.Year > 2007 Then
                SendeUpdate(16) 'Einsatzbeginn
            End If
            ' Coordinates are sent only when both are non-zero; zero in either one is treated as
            ' having no target.
            If EDAkt.ZielN <> 0 And EDAkt.ZielE <> 0 Then
                SendeUpdate(18)
            End If

            If EDAkt.Ort <> "" Then
                SendeUpdate(11)
            End If

            ' The seven sections are always overwritten with the defaults from EDVorgabenAbschnitt
            ' before SetzeListen runs, whatever EDAkt held before.
            EDAkt.Abschnitte(0) = EDVorgabenAbschnitt(0)
            EDAkt.Abschnitte(1) = EDVorgabenAbschnitt(1)
            EDAkt.Abschnitte(2) = EDVorgabenAbschnitt(2)
            EDAkt.Abschnitte(3) = EDVorgabenAbschnitt(3)
            EDAkt.Abschnitte(4) = EDVorgabenAbschnitt(4)
            EDAkt.Abschnitte(5) = EDVorgabenAbschnitt(5)
            EDAkt.Abschnitte(6) = EDVorgabenAbschnitt(6)
            SetzeListen()
        End If
    End Sub

    ''' <summary>
    ''' Returns the program to the no-incident state. It replaces EinsatzAkt and EDAkt, empties the
    ''' order, unit and drawing collections and resets vehicles 72 to 96. It then blanks and locks
    ''' the incident controls and refreshes the map.
    ''' </summary>
    Public Sub EinsatzDokuDatenLoeschen()
        Dim a As EDokuAuftragClass

        edAuftraegeTerminFaellig = False

        EinsatzAkt = New EinsatzClass

        For Each a In AuftrColl
        Next
        edEinhFMSColl.Clear()
        AuftrColl.Clear()

        ' Each icon is hidden before eObjColl is cleared; clearing the collection afterwards only
        ' drops the references, not the visibility.
        For Each soIcon As PictureBox In Form1.eObjColl
            soIcon.Visible = False
        Next

        For Each ObjOnScreen As edObjektClass In edToDrawColl
        Next

        edToDrawColl.Clear()
        edZeichnenColl.Clear()
        'Die Fahrzeugsymbole entfernen
        Form1.zObj = New ZeichnenClass
        Form1.eObjColl.Clear()
        Form1.PictureBox1.Cursor = Cursors.Default
        edTempImageFile = ""
        edTempObj = ""
        edTempImageRotate = 0
        edTempImageScale = 100

        ' Vehicle slots 72 to 96 get fresh FahrzeugClass objects, each with status 2 and the
        ' current time.
        For i As Integer = 72 To 96
            Fzg(i) = New FahrzeugClass
            Fzg(i).Status = 2
            Fzg(i).ZeitStatus = Now()
        Next

        EDAkt = New EDokuClass
        EDAkt.Abschnitte(0) = EDVorgabenAbschnitt(0)
        EDAkt.Abschnitte(1) = EDVorgabenAbschnitt(1)
        EDAkt.Abschnitte(2) = EDVorgabenAbschnitt(2)
        EDAkt.Abschnitte(3) = EDVorgabenAbschnitt(3)
        EDAkt.Abschnitte(4) = EDVorgabenAbschnitt(4)
        EDAkt.Abschnitte(5) = EDVorgabenAbschnitt(5)
        EDAkt.Abschnitte(6) = EDVorgabenAbschnitt(6)

        EinsatzDokuFelderLoeschen()

        ' Taskleisten-Schaltflächen sperren 
        FrmQuickButton.btnAufträge.Enabled = False
        FrmQuickButton.btnEinheiten.Enabled = False
        FrmQuickButton.btnLage.Enabled = False
        FrmQuickButton.btnMeldungen.Enabled = False
        FrmQuickButton.btnPatienten.Enabled = False
        FrmQuickButton.btnPersonal.Enabled = False

        Form1.mniFzgEinsatz1.Visible = False
        Form1.mniFzgEinsatz2.Visible = False
        Form1.mniFzgEinsatz3.Visible = False
        Form1.mniFzgEinsatz4.Visible = False
        ' An overview offset above 71 points into the slots just reset. The view is moved back to
        ' offset 0, and the first overview menu item is checked to match.
        If FzgOffset > 71 Then
            FzgOffset = 0
            Form1.mniFzgUebersicht1.Checked = True
            Form1.FzgTagUpdate()
        End If
        ' The drawing timestamp is refreshed after the drawing collections are emptied, before the
        ' map redraw below.
        edChangedZeichnen = Now()
        Form1.SetzeKontextMenuKarte()
        Form1.PbRefresh()

        FrmLive.lvwEinsatz.Items.Clear()
        FrmLive.lstChatUsers.Items.Clear()

    End Sub

    ''' <summary>
    ''' Copies the incident fields from EDAkt into EinsatzAkt and sets the map target through
    ''' FrmGeo.SetzeDEC. It then locks the editing fields, which also clears the status line.
    ''' </summary>
    Public Sub EDAkt2EinsatzAkt()
        EinsatzAkt.Aktiv = EDAkt.Aktiv
        EinsatzAkt.Zeit = EDAkt.ZeitBeginn
        EinsatzAkt.Ort = EDAkt.Ort
        EinsatzAkt.Strasse = EDAkt.Strasse
        EinsatzAkt.Hausnummer = EDAkt.Hausnummer
        ' StrasseNummer joins the two parts with a space, so "Hauptstr." and "5" give "Hauptstr.
        ' 5". An empty house number leaves a trailing space.
        EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
        EinsatzAkt.Text = EDAkt.Text
        EinsatzAkt.ZielN = EDAkt.ZielN
        EinsatzAkt.ZielE = EDAkt.ZielE
        EinsatzAkt.ZielPrecision = EDAkt.ZielPrecision
        EinsatzAkt.StichwortText = EDAkt.StichwortText
        EinsatzAkt.StichwortID = EDAkt.StichwortID
        FrmGeo.SetzeDEC(EinsatzAkt.ZielN, EinsatzAkt.ZielE, True)
        Form1.SetzeKontextMenuKarte()
        EinsatzDokuFelderAktiv(False)

    End Sub


    ''' <summary>
    ''' Clears only controls, here and on the unit, personnel, material and order forms. EDAkt
    ''' itself is left untouched.
    ''' </summary>
    Public Sub EinsatzDokuFelderLoeschen()
        cmbStichwort.Text = ""
        cmbOrt.Text = ""
        cmbStrasse.Text = ""
        cmbInfo.Text = ""
        txtHausnr.Text = ""
        lblZiel.Text = "Keine" & vbNewLine & "Koordinaten"
        chkKostenpfl.Checked = False
        txtEinsatzNr.Text = ""
        txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
        txtLage.Text = ""
        txtMaßnahmen.Text = ""
        txtZeitBeginn.Text = ""
        txtZeitEnde.Text = ""
        txtEigentümer.Text = ""
        txtKostenträger.Text = ""
        txtGeschädigter.Text = ""
        txtEntfernung.Text = ""
        ' The background colours are reset together with the text, removing the yellow
        ' mandatory-number marking set by EinsatzDokuFelderAktiv.
        txtEntfernung.BackColor = Color.FromKnownColor(KnownColor.Window)

        txtKennzeichen.Text = ""
        txtAlarmschleifen.Text = ""
        txtWetter.Text = ""
        txtMeldenderName.Text = ""
        txtMeldenderTelefon.Text = ""
        rbnSoSiKA.Checked = True

        lvwMeldungen.Items.Clear()

        FrmEDokuEinheiten.lvwEinheiten.Items.Clear()
        FrmEDokuEinheiten.lvwFMS.Items.Clear()

        FrmEDokuPersonal.lvwPersonal.Items.Clear()

        FrmEDokuMat.lvwMaterial.Items.Clear()

        FrmEDokuAuftraege.AuftragFelderLoeschen()
        FrmEDokuAuftraege.AuftragFelderAktiv(False)

        StatusInfo("")

    End Sub

    ''' <summary>
    ''' JN enables or disables all incident editing controls together, on this form and on
    ''' FrmQuickButton.
    ''' </summary>
    Public Sub EinsatzDokuFelderAktiv(ByVal JN As Boolean)
        cmbStichwort.Enabled = JN
        cmbOrt.Enabled = JN
        cmbStrasse.Enabled = JN
        txtHausnr.Enabled = JN
        cmbInfo.Enabled = JN
        grpAbschnitte.Enabled = JN
        tabEinsatzbericht.Enabled = JN
        tlpMeldungNeu.Enabled = JN
        lvwMeldungen.Enabled = JN
        btnAbschnitt.Enabled = JN
        btnPersonal.Enabled = JN
        btnEinheiten.Enabled = JN
        btnEinhPers.Enabled = JN
        btnMaterial.Enabled = JN
        btnAuftraege.Enabled = JN
        mnuFenAbschnitte.Enabled = JN
        mnuFenEinheiten.Enabled = JN
        mnuFenPersEinh.Enabled = JN
        mnuFenLage.Enabled = JN
        mnuFenMaterial.Enabled = JN
        mnuFenAufträge.Enabled = JN
        mnuFenMeldungEdit.Enabled = JN
        mnuFenPersonal.Enabled = JN
        mnuFenPatienten.Enabled = JN
        mnuEinsatzExportieren.Enabled = JN
        mnuXMLExport.Enabled = JN
        ' The mail menu ignores JN and follows only MailServerAvailable, so it can stay enabled
        ' with no incident open.
        If MailServerAvailable = 1 Then
            mnuEinsatzMail.Enabled = True
        Else
            mnuEinsatzMail.Enabled = False
        End If
        mnuMeldungenSpeichern.Enabled = JN

        mnuFenTEL.Enabled = JN
        mnuBerechtigungen.Enabled = JN
        mnuFenLive.Enabled = JN
        ' This is a bit-flag test: SDS is visible only when every bit of TCfeature.TMO is set in
        ' TC.
        If (TC And TCfeature.TMO) = TCfeature.TMO Then
            mnuFenSDS.Visible = True
        Else
            mnuFenSDS.Visible = False
        End If
        Form1.SetzeKontextMenuKarte()

        FrmQuickButton.btnAufträge.Enabled = JN
        FrmQuickButton.btnEinheiten.Enabled = JN
        FrmQuickButton.btnLage.Enabled = JN
        FrmQuickButton.btnMeldungen.Enabled = JN
        FrmQuickButton.btnPatienten.Enabled = JN
        FrmQuickButton.btnPersonal.Enabled = JN

        ' The mandatory-number highlight is set only when enabling. When disabling, the box colour
        ' is left as it is and the status line is cleared.
        If JN Then
            If EDEinsatzNrPflicht > 0 Then
                If txtEinsatzNr.Text.Trim = "" Then
                    txtEinsatzNr.BackColor = Color.Yellow
                Else
                    txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
                End If
            Else
                txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        Else
            StatusInfo("")
        End If
    End Sub

    ''' <summary>
    ''' Status numbers map to field indexes of a unit record: 3 to 6, 4 to 7, 1 to 8, 2 to 9, 7 to
    ''' 10, 8 to 11 and 6 to 13. Any other status keeps sIndex at 0, and the method then does
    ''' nothing.
    ''' </summary>
    Public Sub EinheitenSetzeStatus(ByVal FMS As String, ByVal St As Integer, ByVal sTime As Date, Optional ByVal ImmerAktualisieren As Boolean = False, Optional FzgHinzufuegen As Boolean = True)
        Dim i As Integer
        Dim sIndex As Integer = 0
        Dim FzgFound As Boolean = False
        If St = 3 Then
            sIndex = 6
        End If
        If St = 4 Then
            sIndex = 7
        End If
        If St = 1 Then
            sIndex = 8
        End If
        If St = 2 Then
            sIndex = 9
        End If
        If St = 6 Then
            sIndex = 13
        End If
        If St = 7 Then
            sIndex = 10
        End If
        If St = 8 Then
            sIndex = 11
        End If

        If sIndex <> 0 Then
            ' A unit record matches on its FMS field (index 3) or on its name field (index 0), so
            ' records stored under either key are found.
            Dim Funkrufname As String = FzgFunkrufName(FMS)
            If EDAkt.Aktiv > 0 Then
                For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    If EDAkt.Einheiten(i) IsNot Nothing Then
                        If EDAkt.Einheiten(i).Trim <> "" Then
                            Dim e() As String = EDAkt.Einheiten(i).Split(Delimiter2)


                            ' A record with too few fields to hold sIndex is skipped and does not
                            ' count as found.
                            If UBound(e) >= sIndex Then
                                If e(3) = FMS.Trim Or e(0) = Funkrufname Then
                                    FzgFound = True

                                    Dim xDat As Date = XDate(e(sIndex))
                                    ' By default the first recorded time wins. Only a date with a
                                    ' year before 2008, taken as unset, is overwritten, unless
                                    ' ImmerAktualisieren forces it.
                                    If ImmerAktualisieren Or xDat.Year < 2008 Then
                                        e(sIndex) = XDate(sTime)
                                        EDAkt.Einheiten(i) = ""
                                        ' The record is joined again with a trailing Delimiter2
                                        ' after every field, and the last character is then cut
                                        ' off. For example, "A|B|C|" becomes "A|B|C", which
                                        ' assumes Delimiter2 is one character long.
                                        For index As Integer = LBound(e) To UBound(e)
                                            EDAkt.Einheiten(i) += e(index) & Delimiter2
                                        Next

                                        EDAkt.Einheiten(i) = EDAkt.Einheiten(i).Substring(0, EDAkt.Einheiten(i).Length - 1)

                                        ' The changed record is sent with "&" as the event marker.
                                        ' The incident timestamp and the change flags are updated
                                        ' with it.
                                        SendeUpdate(42, EDAkt.Einheiten(i), "&")
                                        UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                                        edChangedPersEinh = 1
                                        ' The unit name is appended to edChangedPersEinhF,
                                        ' followed by Delimiter, only if it is not already listed,
                                        ' so repeated status changes don't duplicate it.
                                        If Not edChangedPersEinhF.Contains(e(0) & Delimiter) Then
                                            edChangedPersEinhF += e(0) & Delimiter
                                        End If


                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i
                ' Only statuses 3 and 4 lead to adding an unknown vehicle, and only when no record
                ' matched, adding is allowed and FMScoll knows the FMS number. The user must also
                ' confirm.
                If St = 3 Or St = 4 Then
                    If Not FzgFound Then
                        If FzgHinzufuegen Then
                            If FMScoll.Contains(FMS) Then


                                Dim f As FahrzeugClass = New FahrzeugClass
                                Dim Funkrufname2 As String = CType(FMScoll(FMS), FahrzeugClass).Funkrufname
                                If MessageBox.Show("Das Fahrzeug " & Funkrufname2 & " ist noch nicht im aktuellen Einsatz angelegt. Möchten Sie es aufnehmen?", "Fahrzeug in Einsatz aufnehmen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                    Dim ed As EDokuFahrzeugClass = New EDokuFahrzeugClass
                                    If St = 1 Then
                                        ed.DateTimeS1 = sTime
                                    End If
                                    If St = 2 Then
                                        ed.DateTimeS2 = sTime
                                    End If
                                    If St = 3 Then
                                        ed.DateTimeS3 = sTime
                                    End If
                                    If St = 4 Then
                                        ed.DateTimeS4 = sTime
                                    End If
                                    If St = 6 Then
                                        ed.DateTimeS6 = sTime
                                    End If
                                    If St = 7 Then
                                        ed.DateTimeS7 = sTime
                                    End If
                                    If St = 8 Then
                                        ed.DateTimeS8 = sTime
                                    End If
                                    'LEEREN PLATZ FÜR NEUE EINHEIT EINPLANEN
                                    Dim leer As Integer = -1
                                    Dim wieder As Integer = -1
                                    ' Finds a slot for the vehicle. A slot whose name field
                                    ' already equals Funkrufname2 is taken at once; such a record
                                    ' can exist if it was too short to be matched above. Otherwise
                                    ' the first Nothing or blank slot is used.
                                    For index As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                                        If EDAkt.Einheiten(index) IsNot Nothing Then
                                            If GetElem(EDAkt.Einheiten(index), 0, Delimiter2) = Funkrufname2 Then
                                                wieder = index
                                                Exit For
                                            End If
                                        End If
                                        If (EDAkt.Einheiten(index) Is Nothing OrElse EDAkt.Einheiten(index).Trim = "") And leer < 0 Then
                                            leer = index
                                        End If
                                    Next index
                                    ' If there is neither a matching nor a free slot, wieder stays
                                    ' -1. The record is then neither stored nor sent, but the
                                    ' change flags and timestamp below are still updated.
                                    If wieder < 0 And leer >= 0 Then
                                        wieder = leer
                                    End If
                                    'EINHEIT IN AKTEN KOPIEREN
                                    ed.Abschnitt = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
                                    If wieder >= 0 Then
                                        Dim NewEvent As String = "+"

                                        ' The layout is name, empty, section, FMS, two empty
                                        ' fields, then the times for S3, S4, S1, S2, S7, S8,
                                        ' assigned and transmitted. AGT and the S6 time come last,
                                        ' at index 14 and 15.
                                        EDAkt.Einheiten(wieder) = Funkrufname2 & Delimiter2 & Delimiter2 _
                                        & ed.Abschnitt & Delimiter2 _
                                        & FMS & Delimiter2 _
                                        & Delimiter2 _
                                        & Delimiter2 _
                                        & XDate(ed.DateTimeS3) & Delimiter2 _
                                        & XDate(ed.DateTimeS4) & Delimiter2 _
                                        & XDate(ed.DateTimeS1) & Delimiter2 _
                                        & XDate(ed.DateTimeS2) & Delimiter2 _
                                        & XDate(ed.DateTimeS7) & Delimiter2 _
                                        & XDate(ed.DateTimeS8) & Delimiter2 _
                                        & XDate(ed.DateTimeZugeteilt) & Delimiter2 _
                                        & XDate(ed.DateTimeUebermittelt) & Delimiter2 _
                                        & CStr(ed.AGT) & Delimiter2 _
                                        & XDate(ed.DateTimeS6)

                                        ' The marker is "&" when no empty slot was seen during the
                                        ' search and "+" otherwise.
                                        If leer < 0 Then
                                            NewEvent = "&"
                                        Else
                                            ' Wenn es an einer freien Stelle eingefügt wurde, neuer Eintrag
                                            NewEvent = "+"
                                        End If
                                        SendeUpdate(42, EDAkt.Einheiten(wieder), NewEvent)
                                    End If
                                    edChangedPersEinh = 1
                                    If Not edChangedPersEinhF.Contains(Funkrufname2 & Delimiter) Then
                                        edChangedPersEinhF += Funkrufname2 & Delimiter
                                    End If
                                    UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
