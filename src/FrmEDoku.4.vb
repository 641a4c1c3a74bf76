' Decodes one text message split by Delimiter and applies it to the incident documentation form.
' ProcData first moves itself onto the UI thread and checks the field count. It then hands most
' codes to ProcDataAlle and dispatches on the numeric code in the fourth field. Messages carrying
' another client's ID and those carrying EigeneID go through two parallel sets of handlers. These
' differ in sound, list refresh, map update and TEL button handling. Shared state is the incident
' list EListe, the open incident EDAkt mirrored into EinsatzAkt and Form1, the list ZuSenden and
' the running maxima for incident numbers; field updates apply only while EDAkt is active and the
' message's first field equals EDAkt.EID.
Imports System.Globalization

Imports System.Data.Sql
Imports System.Management

Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every handler below touches controls, so the method must run on the form's thread. A call
    ''' from another thread re-enters it through Invoke with the same text and waits until that call
    ''' has finished.
    ''' </summary>
    Public Sub ProcData(ByVal T As String)
        If Me.InvokeRequired Then
            Dim dlg As New ProcDataDelegate(AddressOf ProcData)
            Me.Invoke(dlg, New Object() {T})
        Else
            ' Text without Delimiter is ignored entirely. The message is removed from ZuSenden
            ' twice, once in its raw form and once after DelimiterCR is turned into CR LF, so a
            ' stored entry in either form is matched.
            If T.Contains(Delimiter) Then
                If ZuSenden.Contains(T) Then ZuSenden.Remove(T)
                T = T.Replace(DelimiterCR, Chr(13) & Chr(10))
                If ZuSenden.Contains(T) Then ZuSenden.Remove(T)
                ' Fields as used below: D(0) identifies the incident and is compared with
                ' EDAkt.EID and passed to EListeNr. D(1) and D(2) are joined into Meldung keys,
                ' and D(2) is also compared with EigeneID. D(3) holds the message code read with
                ' Val, D(4) is "-" for removals, D(5) is the payload and the optional D(6) carries
                ' a permission value.
                Dim D() As String = T.Split(Delimiter)

                ' Fewer than six fields (UBound below 5) drops the message silently; this
                ' guarantees that D(5) exists for every handler below.
                If UBound(D) >= 5 Then
                    Dim Zerlegt() As String
                    Dim Meldevars() As String

                    Dim S As String = D(0)

                    ' Codes 10 to 98 and all codes above 100 are passed to ProcDataAlle with the
                    ' converted text before any other handling, whoever sent them. Codes 99 and
                    ' 100 and codes below 10 are not passed on. For example, 51 is passed while
                    ' 100 and 3 are not. A non-numeric code reads as 0 through Val and is not
                    ' passed either.
                    If Val(D(3)) > 9 And (Val(D(3)) < 99 Or Val(D(3)) > 100) Then
                        ProcDataAlle(T)
                    End If

                    ' Messages whose D(2) differs from EigeneID take this branch. Those carrying
                    ' EigeneID take the Else branch further down, which repeats most handlers with
                    ' small differences.
                    If D(2) <> EigeneID Then

                        ' Code 3 maintains the incident list EListe at the slot EListeNr returns
                        ' for S. A D(4) of "-" empties that slot; otherwise D(5) describes the
                        ' incident.
                        If Val(D(3)) = 3 Then 'EDOKU zu öffnen
                            Dim z1 As Integer = EListeNr(S)
                            If D(4) = "-" Then
                                EListe(z1) = Nothing
                                ' The flag and time stamp mark the incident list as changed after
                                ' the removal.
                                EDListeChanged = 1
                                edChangedEliste = Now
                            Else
                                Zerlegt = D(5).Split(Delimiter2)
                                ' At least eight Delimiter2 fields are needed, in the order
                                ' EinsatzNr, StichwortText, Ort, Strasse, Hausnummer, Text,
                                ' ZeitBeginn and ZeitEnde. A shorter payload is ignored and the
                                ' slot keeps its previous content.
                                If UBound(Zerlegt) > 6 Then
                                    ' Any exception inside, such as a time that does not parse, is
                                    ' swallowed. Fields assigned before the failure stay set, and
                                    ' the maximum tracking and change flags at the end are
                                    ' skipped.
                                    Try
                                        ' A missing entry is created the first time; an existing
                                        ' entry is overwritten field by field.
                                        If EListe(z1) Is Nothing Then
                                            EListe(z1) = New EDokuListeClass
                                        End If
                                        EListe(z1).EID = S
                                        EListe(z1).EinsatzNr = Zerlegt(0)
                                        EListe(z1).StichwortText = Zerlegt(1)
                                        EListe(z1).Ort = Zerlegt(2)
                                        EListe(z1).Strasse = Zerlegt(3)
                                        EListe(z1).Hausnummer = Zerlegt(4)
                                        EListe(z1).Text = Zerlegt(5)
                                        ' Both times are parsed with German culture, so day comes
                                        ' before month as in dd.MM.yyyy HH:mm, independent of the
                                        ' machine's settings.
                                        EListe(z1).ZeitBeginn = Date.Parse(Zerlegt(6).Trim(), New System.Globalization.CultureInfo("de-DE"))
                                        EListe(z1).ZeitEnde = Date.Parse(Zerlegt(7), New System.Globalization.CultureInfo("de-DE"))
                                        ' An optional ninth field holds a group ID in GrPRI. If
                                        ' GruppenListe has a group with that ID, the ID is
                                        ' replaced by the group's Name; otherwise the raw ID
                                        ' stays.
                                        If UBound(Zerlegt) > 7 Then
                                            EListe(z1).GrPRI = Zerlegt(8)
                                            For Each ElEint As EDokuGruppenListeClass In GruppenListe
                                                If ElEint.ID = EListe(z1).GrPRI Then
                                                    EListe(z1).GrPRI = ElEint.Name
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' D(6), when present, sets Berechtigung through Val, so a
                                        ' non-numeric value becomes 0.
                                        If UBound(D) >= 6 Then
                                            EListe(z1).Berechtigung = Val(D(6))
                                        End If
                                        ' An entry with a blank EinsatzNr never changes the
                                        ' EDMaxENr values. Otherwise it takes over when its begin
                                        ' time is later than EDMaxENrZeit, and EDMaxENrText gets
                                        ' day and month of the begin, the keyword, the place and
                                        ' the street, e.g. "07.03. B3: Musterstadt, Hauptstr".
                                        If EListe(z1).EinsatzNr.Trim() <> "" Then
                                            If EListe(z1).ZeitBeginn > EDMaxENrZeit Then
                                                EDMaxENrVal = EListe(z1).EinsatzNr
                                                EDMaxENrText = EListe(z1).ZeitBeginn.ToString("dd.MM.") & " " & EListe(z1).StichwortText & ": " & EListe(z1).Ort & ", " & EListe(z1).Strasse
                                            End If
                                        End If
                                        ' This runs only when the template EDAutoEinsatzNr is set.
                                        ' The template yields a literal prefix and a digit count
                                        ' taken from its % signs, and the highest number of the
                                        ' current year determines EDAutoEinsatzNrNaechste.
                                        If EDAutoEinsatzNr.Trim() <> "" Then
                                            ' StringFormat is a run of "0" characters, one for
                                            ' each % in the template as counted by StrCount and
                                            ' repeated by StrMultiply. It later serves as the
                                            ' Format pattern, so the next number is padded with
                                            ' zeros.
                                            Dim StringFormat As String = StrMultiply("0", StrCount(EDAutoEinsatzNr, "%"))
                                            ' $JJJJ must be replaced before $JJ; otherwise $JJ
                                            ' would match the first half of $JJJJ and leave "JJ"
                                            ' behind. Removing the % signs leaves only the literal
                                            ' part, e.g. template E%%% gives prefix E.
                                            Dim StringCutBegin As String = EDAutoEinsatzNr.Replace("$JJJJ", Now.ToString("yyyy")).Replace("$JJ", Now.ToString("yy")).Replace("$MM", Now.ToString("MM")).Replace("%", "")
                                            ' EDEnr is the Val of the whole number, or, when a
                                            ' prefix exists, the Val of the number with every
                                            ' occurrence of the prefix removed. Example: EinsatzNr
                                            ' E041 with prefix E gives "041" and EDEnr 41. A
                                            ' negative value cannot be stored in ULong; the
                                            ' resulting exception is absorbed by the surrounding
                                            ' Catch.
                                            Dim EDEnr As ULong = Val(EListe(z1).EinsatzNr)
                                            If StringCutBegin.Length > 0 Then EDEnr = Val(EListe(z1).EinsatzNr.Replace(StringCutBegin, ""))
                                            ' Only an incident that began in the current calendar
                                            ' year and whose numeric part exceeds
                                            ' Val(EDMaxAutoENrVal) raises the maximum.
                                            ' EDMaxAutoENrVal stores the stripped number and
                                            ' EDMaxAutoENrFull the full one.
                                            If EListe(z1).ZeitBeginn.Year = Now.Year And EDEnr > Val(EDMaxAutoENrVal) Then
                                                EDMaxAutoENrVal = EListe(z1).EinsatzNr
                                                If StringCutBegin.Length > 0 Then EDMaxAutoENrVal = EListe(z1).EinsatzNr.Replace(StringCutBegin, "")
                                                EDMaxAutoENrFull = EListe(z1).EinsatzNr
                                                ' The next number is the prefix followed by EDEnr +
                                                ' 1, padded by StringFormat. Continuing the example
                                                ' with pattern 000, E041 yields E042.
                                                EDAutoEinsatzNrNaechste = StringCutBegin & Format(Convert.ToUInt64(EDEnr + 1), StringFormat)
                                                EDMaxAutoENrText = EListe(z1).ZeitBeginn.ToString("dd.MM.") & " " & EListe(z1).StichwortText & ": " & EListe(z1).Ort & ", " & EListe(z1).Strasse
                                            End If
                                        End If

                                        ' These flags are set only when every step above
                                        ' succeeded.
                                        EDListeChanged = 1
                                        edChangedEliste = Now
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If

                        ' Code 4 is a plain status notice. Its keywords are searched as substrings
                        ' of the whole message, so one notice can trigger several of the blocks
                        ' below.
                        If Val(D(3)) = 4 Then
                            ' Dies ist eine simple Info-Message
                            If T.Contains("UNAUTHORIZED") Then
                                ' On UNAUTHORIZED, TimerCheckConnect is stopped while cl and cl2
                                ' are disconnected, if they are connected. It is then restarted
                                ' with a 20000 ms interval, so its next tick comes 20 seconds
                                ' after this point.
                                TimerCheckConnect.Enabled = False
                                StatusClient("Passwort?", Color.OrangeRed)
                                If cl.IsConnected Then
                                    cl.Disconnect()
                                End If
                                If cl2.IsConnected Then
                                    cl2.Disconnect()
                                End If
                                TimerCheckConnect.Interval = 20000
                                TimerCheckConnect.Enabled = True
                            End If
                            If T.Contains("NOWRITE") Then
                                ' On NOWRITE, every entry in ZuSenden is discarded and the status
                                ' line reports the missing write permission.
                                ZuSenden.Clear()
                                StatusClient("Berechtigt?", Color.OrangeRed)
                                StatusInfo("Keine Schreiberechtigung!")
                            End If
                            ' NOACCESS also clears ZuSenden and informs the user modally. After
                            ' that it wipes the incident data with EinsatzDokuDatenLoeschen,
                            ' closes the dependent windows (FrmTEL_MDI only if it is visible) and
                            ' disables the input fields.
                            If T.Contains("NOACCESS") Then
                                ZuSenden.Clear()
                                StatusClient("Kein Zugriff!", Color.OrangeRed)
                                MsgBox("Ihr Benutzer hat keine Zugriffsberechtigung auf diesen Einsatz!", MsgBoxStyle.Exclamation, "Kein Zugriff")
                                EinsatzDokuDatenLoeschen()
                                FrmEDokuEinheiten.Close()
                                FrmEDokuPersonal.Close()
                                FrmEDokuMat.Close()
                                FrmEDokuPersEinh.Close()
                                If FrmTEL_MDI.Visible Then FrmTEL_MDI.Close()
                                EinsatzDokuFelderAktiv(False)
                            End If
                            ' MAXCON uses the same disconnect and 20 second restart as
                            ' UNAUTHORIZED. Because the modal MsgBox comes before the re-enable,
                            ' the timer stays off for as long as the box is open.
                            If T.Contains("MAXCON") Then
                                TimerCheckConnect.Enabled = False
                                StatusClient("Lizenz?", Color.OrangeRed)
                                If cl.IsConnected Then
                                    cl.Disconnect()
                                End If
                                If cl2.IsConnected Then
                                    cl2.Disconnect()
                                End If
                                MsgBox("Die Anzahl der lizensierten Server-Verbindungen wurde überschritten. Die Verbindung kann derzeit nicht hergestellt werden.", MsgBoxStyle.Exclamation, "Anzahl Benutzer überschritten")
                                TimerCheckConnect.Interval = 20000
                                TimerCheckConnect.Enabled = True
                            End If

                            ' MAIL1 and MAIL0 set MailServerAvailable and enable or disable the
                            ' mail menu. If both appear, MAIL0 is checked last and wins.
                            If T.Contains("MAIL1") Then
                                MailServerAvailable = 1
                                mnuEinsatzMail.Enabled = True
                            End If
                            If T.Contains("MAIL0") Then
                                MailServerAvailable = 0
                                mnuEinsatzMail.Enabled = False
                            End If

                        End If

                        ' Code 7 passes every field from D(5) to the last one to GruppenListeAdd,
                        ' one call per field.
                        If Val(D(3)) = 7 Then 'Gruppenliste aktualisieren
                            If UBound(D) >= 5 Then
                                For y As Integer = 5 To UBound(D)
                                    GruppenListeAdd(D(y))
                                Next
                            End If
                        End If

                        ' Code 1 announces a chat client. A payload without Delimiter2 is ignored.
                        ' Because of that check the split yields at least two parts, so Msg(1)
                        ' exists; it is registered as the name under the ID in D(2) and incident
                        ' D(0).
                        If Val(D(3)) = 1 Then
                            If D(5).Contains(Delimiter2) Then
                                Dim Msg() As String = D(5).Split(Delimiter2)
                                ChatClientListeAdd(D(2), Msg(1), D(0))
                                FrmLive.UpdateClientListe()
                                ' While an incident is open, this client answers with its own code
                                ' 90 carrying ChatUserName. Another client's code 90 handler below
                                ' adds that name to its list.
                                If EDAkt.Aktiv > 0 Then
                                    SendeUpdate(90, ChatUserName & Delimiter2)
                                End If
                            End If
                        End If

                        ' Field updates for the open incident: each handler acts only when D(0)
                        ' equals EDAkt.EID. It copies the payload into EDAkt, mirrors it into its
                        ' control and, for location data, into EinsatzAkt and Form1.
                        If EDAkt.Aktiv Then
                            If Val(D(3)) = 10 And EDAkt.EID = S Then
                                EDAkt.EinsatzNr = D(5)
                                txtEinsatzNr.Text = EDAkt.EinsatzNr
                                ' With EDEinsatzNrPflicht set, an empty number is marked orange.
                                ' In every other case the default window colour is restored, so an
                                ' earlier orange mark does not linger.
                                If EDEinsatzNrPflicht > 0 Then
                                    If txtEinsatzNr.Text.Trim() = "" Then
                                        txtEinsatzNr.BackColor = Color.Orange
                                    Else
                                        txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
                                    End If
                                Else
                                    txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
                                End If

                            End If
                            ' Code 11 changes the place. The street combo is rebuilt with the
                            ' streets of that place while the wait cursor is shown.
                            If Val(D(3)) = 11 And EDAkt.EID = S Then
                                EDAkt.Ort = D(5)
                                Cursor.Current = Cursors.WaitCursor
                                cmbStrasse.Items.Clear()
                                ' The scan stops at the first Nothing in OrteStr, so entries after
                                ' a gap are never reached. A street already listed is not added
                                ' again.
                                For x = LBound(OrteStr) To UBound(OrteStr)
                                    If OrteStr(x) Is Nothing Then Exit For
                                    If OrteStr(x).Ort = EDAkt.Ort Then
                                        If Not cmbStrasse.Items.Contains(OrteStr(x).Strasse) Then
                                            cmbStrasse.Items.Add(OrteStr(x).Strasse)
                                        End If
                                    End If
                                Next
                                Cursor.Current = Cursors.Default
                                cmbOrt.Text = EDAkt.Ort
                                EinsatzAkt.Ort = EDAkt.Ort
                                ' Form1 receives the place and the street with number, each
                                ' followed by *. For example, Musterstadt and "Hauptstr 5" give
                                ' "Musterstadt*Hauptstr 5*".
                                Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                Form1.SetzeKontextMenuKarte()
                            End If
                            If Val(D(3)) = 12 And EDAkt.EID = S Then
                                EDAkt.Strasse = D(5)
                                cmbStrasse.Text = EDAkt.Strasse
                                EinsatzAkt.Strasse = EDAkt.Strasse
                                ' StrasseNummer is rebuilt from the current street and house
                                ' number in EDAkt, so codes 12 and 13 can arrive in either order.
                                ' With Hauptstr and 5 it becomes "Hauptstr 5"; with no number yet
                                ' it is "Hauptstr " with a trailing space.
                                EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
                                ' Form1 is informed only once a place is known.
                                If EinsatzAkt.Ort.Trim() <> "" Then
                                    Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                End If
                            End If
                            If Val(D(3)) = 13 And EDAkt.EID = S Then
                                EDAkt.Hausnummer = D(5)
                                txtHausnr.Text = EDAkt.Hausnummer
                                EinsatzAkt.Hausnummer = EDAkt.Hausnummer
                                EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
                                If EinsatzAkt.Ort.Trim() <> "" Then
                                    Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                End If
                            End If
                            ' Code 14's free text goes unchanged to cmbInfo, EinsatzAkt and Form1.
                            If Val(D(3)) = 14 And EDAkt.EID = S Then
                                EDAkt.Text = D(5)
                                cmbInfo.Text = EDAkt.Text
                                EinsatzAkt.Text = EDAkt.Text
                                Form1.SetObjektInfo(EinsatzAkt.Text)
                            End If
                            If Val(D(3)) = 15 And EDAkt.EID = S Then
                                EDAkt.StichwortText = D(5)
                                cmbStichwort.Text = EDAkt.StichwortText
                                ' A keyword of the form text*ID is split, so "B3*17" gives
                                ' StichwortText B3 and StichwortID 17. Without * the ID is
                                ' cleared. If there are further * parts, they are ignored.
                                If cmbStichwort.Text.Contains("*") Then
                                    Dim ZerlegtStw() As String = Split(cmbStichwort.Text, "*")
                                    EinsatzAkt.StichwortID = ZerlegtStw(1)
                                    EinsatzAkt.StichwortText = ZerlegtStw(0)
                                Else
                                    EinsatzAkt.StichwortID = ""
                                    EinsatzAkt.StichwortText = cmbStichwort.Text
                                End If
                                Form1.SetObjektInfo(EinsatzAkt.StichwortText)
                            End If
                            ' A payload that does not parse as a German date is ignored, and the
                            ' previous begin time stays in place.
                            If Val(D(3)) = 16 And EDAkt.EID = S Then
                                Try
                                    EDAkt.ZeitBeginn = Date.Parse(D(5), New System.Globalization.CultureInfo("de-DE"))
                                    txtZeitBeginn.Text = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm")
                                    EinsatzAkt.Zeit = EDAkt.ZeitBeginn
                                Catch ex As Exception
                                End Try
                            End If
                            If Val(D(3)) = 17 And EDAkt.EID = S Then
                                Try
                                    EDAkt.ZeitEnde = Date.Parse(D(5), New System.Globalization.CultureInfo("de-DE"))
                                    ' An end time that is not after the begin time is stored, but
                                    ' its field is shown empty.
                                    If EDAkt.ZeitEnde > EDAkt.ZeitBeginn Then
                                        txtZeitEnde.Text = EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm")
                                    Else
                                        txtZeitEnde.Text = ""
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' Code 18 requires exactly three Delimiter2 fields: latitude and
                            ' longitude as whole millionths of a degree, and a precision value.
                            ' For example, 52520008 becomes 52.520008.
                            If Val(D(3)) = 18 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 2 Then
                                    EDAkt.ZielN = Val(Zerlegt(0)) / 1000000
                                    EDAkt.ZielE = Val(Zerlegt(1)) / 1000000
                                    EDAkt.ZielPrecision = Val(Zerlegt(2))
                                    EinsatzAkt.ZielN = EDAkt.ZielN
                                    EinsatzAkt.ZielE = EDAkt.ZielE
                                    EinsatzAkt.ZielPrecision = EDAkt.ZielPrecision
                                    ' Only this branch passes the new target on to
                                    ' FrmGeo.SetzeDEC.
                                    FrmGeo.SetzeDEC(EinsatzAkt.ZielN, EinsatzAkt.ZielE, True)
                                    ' Form1's map context menu is rebuilt only while its
                                    ' mniKC_Routenplanung item is disabled.
                                    If Form1.mniKC_Routenplanung.Enabled = False Then
                                        Form1.SetzeKontextMenuKarte()
                                    End If
                                    ' The label shows two integer digits and four decimals in the
                                    ' current culture. For example, 8.5 appears as 08.5000 or
                                    ' 08,5000 followed by "° O".
                                    lblZiel.Text = EDAkt.ZielN.ToString("00.0000") & "° N" & vbNewLine & EDAkt.ZielE.ToString("00.0000") & "° O"

                                End If
                            End If
                            ' Any nonzero Val, even a negative one, checks the box. Non-numeric
                            ' text gives 0 and clears it.
                            If Val(D(3)) = 19 And EDAkt.EID = S Then
                                EDAkt.Kostenpflichtig = Val(D(5))
                                If EDAkt.Kostenpflichtig <> 0 Then
                                    chkKostenpfl.Checked = True
                                Else
                                    chkKostenpfl.Checked = False
                                End If
                            End If
                            ' Codes 20 to 27 each copy the payload unchanged into one text field
                            ' of EDAkt and its text box.
                            If Val(D(3)) = 20 And EDAkt.EID = S Then
                                EDAkt.Lage = D(5)
                                txtLage.Text = EDAkt.Lage
                            End If
                            If Val(D(3)) = 21 And EDAkt.EID = S Then
                                EDAkt.Massnahmen = D(5)
                                txtMaßnahmen.Text = EDAkt.Massnahmen
                            End If
                            If Val(D(3)) = 22 And EDAkt.EID = S Then
                                EDAkt.AdrEigentuemer = D(5)
                                txtEigentümer.Text = EDAkt.AdrEigentuemer
                            End If
                            If Val(D(3)) = 23 And EDAkt.EID = S Then
                                EDAkt.AdrGeschaedigter = D(5)
                                txtGeschädigter.Text = EDAkt.AdrGeschaedigter
                            End If
                            If Val(D(3)) = 24 And EDAkt.EID = S Then
                                EDAkt.AdrKostentraeger = D(5)
                                txtKostenträger.Text = EDAkt.AdrKostentraeger
                            End If
                            If Val(D(3)) = 25 And EDAkt.EID = S Then
                                EDAkt.Entfernung = D(5)
                                txtEntfernung.Text = EDAkt.Entfernung
                            End If
                            If Val(D(3)) = 26 And EDAkt.EID = S Then
                                EDAkt.KfzKostentraeger = D(5)
                                txtKennzeichen.Text = EDAkt.KfzKostentraeger
                            End If
                            If Val(D(3)) = 27 And EDAkt.EID = S Then
                                EDAkt.Alarmschleifen = D(5)
                                txtAlarmschleifen.Text = EDAkt.Alarmschleifen
                            End If
                            ' Code 28 requires exactly two Delimiter2 fields: a numeric flag
                            ' IsTELEinsatz and the trimmed list TELeinsaetze.
                            If Val(D(3)) = 28 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 1 Then
                                    EDAkt.IsTELEinsatz = Val(Zerlegt(0))
                                    EDAkt.TELeinsaetze = Zerlegt(1).Trim()
                                    ' btnTEL is shown only when the flag is positive and
                                    ' Lic.TELModul is set; in every other case it is hidden.
                                    If EDAkt.IsTELEinsatz > 0 And Lic.TELModul Then
                                        btnTEL.Visible = True
                                    Else
                                        btnTEL.Visible = False
                                    End If
                                End If
                            End If
                            ' Code 29 has the same two-field shape for IsTELSubEinsatz and
                            ' TELSubPrio and changes no control here.
                            If Val(D(3)) = 29 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 1 Then
                                    EDAkt.IsTELSubEinsatz = Val(Zerlegt(0))
                                    EDAkt.TELSubPrio = Zerlegt(1).Trim()
                                End If
                            End If
                            ' Code 30 stores section 0 and rebuilds the lists immediately through
                            ' SetzeListen. Codes 31 to 35 store sections 1 to 5 and only restart
                            ' TimerDelayRefresh.
                            If Val(D(3)) = 30 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(0) = D(5)
                                SetzeListen()
                            End If
                            If Val(D(3)) = 31 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(1) = D(5)

                                ' Switching the timer off and on again restarts its interval. A
                                ' run of section updates therefore keeps pushing its tick back
                                ' instead of producing one tick per message.
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 32 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(2) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 33 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(3) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 34 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(4) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 35 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(5) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If

                            ' Codes 42 to 46 pass the payload and the D(4) flag to the matching
                            ' Update method, with False as the second argument, then refresh that
                            ' window's list. Only code 42 also restarts TimerDelayRefresh.
                            If Val(D(3)) = 42 And EDAkt.EID = S Then
                                EinheitenUpdate(D(5), False, D(4))
                                FrmEDokuEinheiten.UpdateListView()
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 43 And EDAkt.EID = S Then
                                PersonalUpdate(D(5), False, D(4))
                                FrmEDokuPersonal.UpdateListView()
                            End If
                            If Val(D(3)) = 44 And EDAkt.EID = S Then
                                MaterialUpdate(D(5), False, D(4))
                                FrmEDokuMat.UpdateListView()
                            End If
                            If Val(D(3)) = 45 And EDAkt.EID = S Then
                                AuftragUpdate(D(5), False, D(4))
                                FrmEDokuAuftraege.UpdateListView()
                            End If
                            If Val(D(3)) = 46 And EDAkt.EID = S Then
                                PatientenUpdate(D(5), False, D(4))
                                FrmEDokuPatienten.UpdateListView()
                            End If

                            ' Code 51 handles a Meldung whose key is D(1), D(2) and the payload
                            ' joined with Delimiter2. With D(4) "-" the key is passed to
                            ' MeldungLoeschen and the list is redrawn.
                            If Val(D(3)) = 51 And EDAkt.EID = S Then ' Meldung
                                If D(4) = "-" Then
                                    EDAkt.MeldungLoeschen = D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)
                                    MeldungenRefresh()

                                Else

                                    ' A negative result from EDAkt.Item means the key is not yet
                                    ' stored. A repeated Meldung therefore takes effect only once.
                                    If EDAkt.Item(D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)) < 0 Then
                                        ' This path reads fields 0, 2 and 3, so the payload needs
                                        ' at least four Delimiter2 fields. Each of these fields,
                                        ' unless blank, extends cmbMeldungTyp, cmbMeldungSender or
                                        ' cmbMeldungEmpf when the value is not yet listed.
                                        Meldevars = D(5).Split(Delimiter2)
                                        If Meldevars(0).Trim() <> "" Then
                                            If Not cmbMeldungTyp.Items.Contains(Meldevars(0)) Then
                                                cmbMeldungTyp.Items.Add(Meldevars(0))
                                            End If
                                        End If
                                        If Meldevars(2).Trim() <> "" Then
                                            If Not cmbMeldungSender.Items.Contains(Meldevars(2)) Then
                                                cmbMeldungSender.Items.Add(Meldevars(2))
                                            End If
                                        End If
                                        If Meldevars(3).Trim() <> "" Then
                                            If Not cmbMeldungEmpf.Items.Contains(Meldevars(3)) Then
                                                cmbMeldungEmpf.Items.Add(Meldevars(3))
                                            End If
                                        End If
                                        ' The key is passed to EDAkt.MeldungNeu, and then
                                        ' MeldungenRefresh redraws the list.
                                        EDAkt.MeldungNeu = D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)
                                        MeldungenRefresh()
                                        ' No sound is made within the first 60 seconds after
                                        ' EDZeitUebernommen, nor while the stamp TSMeldungSound is
                                        ' less than 2800 ms old.
                                        If Now.Subtract(EDZeitUebernommen).TotalSeconds > 60 Then
                                            If Now.Subtract(TSMeldungSound).TotalMilliseconds > 2800 Then
                                                ' Any failure of the beep, speech or playback is
                                                ' swallowed. The change flag and time stamp after
                                                ' this block are still set.
                                                Try
                                                    ' With speech enabled, an 800 Hz beep of 100 ms
                                                    ' comes first. The text from MeldungTTS is then
                                                    ' spoken asynchronously as SSML in German at rate
                                                    ' 0.9. A payload containing Delimiter2 followed by
                                                    ' Alarmierung gets only the beep.
                                                    If mniAnsichtTTS.Checked Then
                                                        Console.Beep(800, 100)
                                                        If Not D(5).Contains(Delimiter2 & "Alarmierung") Then
                                                            tts.Speak("<speak version='1.0' xmlns='http://www.w3.org/2001/10/synthesis' xml:lang='de-DE' gender='female'>" _
                                                                      & "<prosody rate='0.9'>" _
                                                                      & MeldungTTS(D(5)) _
                                                                      & "</prosody>" _
                                                                        & "</speak>", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                                                        End If
                                                    Else
                                                        ' Without speech, the sound EDMeldungSound plays if
                                                        ' one is set. TSMeldungSound is refreshed only on
                                                        ' this path, so the 2800 ms spacing limits played
                                                        ' sounds but not spoken ones.
                                                        If EDMeldungSound <> "" Then
                                                            Sound.PlaySound(EDMeldungSound, 1, &H20000)
                                                        End If
                                                        TSMeldungSound = Now
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If
                                        ' Marks the Meldungen as changed and passes EDAkt.EID with
                                        ' edChangedMeldColl to UpdateTimestamp.
                                        edChangedMeldungen = 1
                                        UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                                    End If
                                End If
                            End If

                            ' Codes 61 and 66 hand icons and drawings to their Update methods,
                            ' with the same False argument and D(4) flag. Icons also rebuild the
                            ' map context menu.
                            If Val(D(3)) = 61 And EDAkt.EID = S Then
                                IconsUpdate(D(5), False, D(4))
                                Form1.SetzeKontextMenuKarte()
                            End If
                            If Val(D(3)) = 66 And EDAkt.EID = S Then
                                ZeichnungUpdate(D(5), False, D(4))
                            End If

                            ' Code 90 is chat presence within the open incident, with the user
                            ' name in the first Delimiter2 field; Msg(0) exists even if there is
                            ' no Delimiter2. A "-" removes that client and re-announces this one;
                            ' any other flag adds the client.
                            If Val(D(3)) = 90 And EDAkt.EID = S Then
                                Dim Msg() As String = D(5).Split(Delimiter2)
                                If D(4) = "-" Then
                                    ChatClientListeRemoveEins(D(2), Msg(0), D(0))
                                    SendeUpdate(90, ChatUserName & Delimiter2)
                                Else
                                    ChatClientListeAdd(D(2), Msg(0), D(0))
                                End If
                                FrmLive.UpdateClientListe()
                            End If

                            ' The values 0, 1 and 2 select rbnSoSiKA, rbnSoSiNein and rbnSoSiJa.
                            ' Any other value leaves the radio buttons unchanged, although it is
                            ' stored.
                            If Val(D(3)) = 101 And EDAkt.EID = S Then
                                EDAkt.SoSiFahrt = Val(D(5))
                                If EDAkt.SoSiFahrt = 0 Then rbnSoSiKA.Checked = True
                                If EDAkt.SoSiFahrt = 1 Then rbnSoSiNein.Checked = True
                                If EDAkt.SoSiFahrt = 2 Then rbnSoSiJa.Checked = True
                            End If
                            ' The weather text is stored as received but shown trimmed.
                            If Val(D(3)) = 102 And EDAkt.EID = S Then
                                EDAkt.Wetter = D(5)
                                txtWetter.Text = EDAkt.Wetter.Trim()
                            End If

                            ' Name and phone are taken only when the payload contains Delimiter2,
                            ' which guarantees that both fields exist.
                            If Val(D(3)) = 103 And EDAkt.EID = S Then
                                If D(5).Contains(Delimiter2) Then
                                    Meldevars = D(5).Split(Delimiter2)
                                    EDAkt.MeldenderName = Meldevars(0).Trim()
                                    EDAkt.MeldenderTelefon = Meldevars(1).Trim()
                                    txtMeldenderName.Text = EDAkt.MeldenderName.Trim()
                                    txtMeldenderTelefon.Text = EDAkt.MeldenderTelefon.Trim()
                                End If
                            End If

                            If Val(D(3)) = 104 And EDAkt.EID = S Then
                                EDAkt.LstReferenz = D(5)
                            End If

                            ' The first two fields go to GruppePRI and GruppenRW, and a third
                            ' field, if present, to GruppenRO. Without a third field GruppenRO
                            ' keeps its previous value.
                            If Val(D(3)) = 111 And EDAkt.EID = S Then
                                If D(5).Contains(Delimiter2) Then
                                    Meldevars = D(5).Split(Delimiter2)
                                    EDAkt.GruppePRI = Meldevars(0).Trim()
                                    EDAkt.GruppenRW = Meldevars(1).Trim()
                                    If UBound(Meldevars) > 1 Then EDAkt.GruppenRO = Meldevars(2).Trim()
                                End If
                            End If

                            ' Messages for the open incident are also passed to FrmLive.AddEinsatz
                            ' once more than 10 seconds have passed since EDZeitUebernommen. Code
                            ' 90 is passed at once, regardless of that delay, and Val hands the
                            ' code over as a number.
                            If EDAkt.EID = S Then
                                If Now.Subtract(EDZeitUebernommen).TotalSeconds > 10 Or Val(D(3)) = 90 Then
                                    FrmLive.AddEinsatz(D(1), D(2), Val(D(3)), D(4), D(5))
                                    Exit Sub
                                End If
                            End If
                        End If

                    Else

                        ' Own code 3 messages fill EListe the same way as those from others, but
                        ' without the "-" removal, the group field or the exception handler.
                        If Val(D(3)) = 3 Then 'EDOKU zu öffnen
                            Dim z1 As Integer = EListeNr(S)
                            ' The slot is filled only when the payload has at least eight
                            ' Delimiter2 fields, as with messages from others.
                            Zerlegt = D(5).Split(Delimiter2)
                            If UBound(Zerlegt) > 6 Then
                                If EListe(z1) Is Nothing Then
                                    EListe(z1) = New EDokuListeClass
                                End If
                                EListe(z1).EID = S
                                EListe(z1).EinsatzNr = Zerlegt(0)
                                EListe(z1).StichwortText = Zerlegt(1)
                                EListe(z1).Ort = Zerlegt(2)
                                EListe(z1).Strasse = Zerlegt(3)
                                EListe(z1).Hausnummer = Zerlegt(4)
                                EListe(z1).Text = Zerlegt(5)
                                EListe(z1).ZeitBeginn = Date.Parse(Zerlegt(6), New System.Globalization.CultureInfo("de-DE"))
                                EListe(z1).ZeitEnde = Date.Parse(Zerlegt(7), New System.Globalization.CultureInfo("de-DE"))
                                If UBound(D) >= 6 Then
                                    EListe(z1).Berechtigung = Val(D(6))
                                End If

                                ' Here EDMaxENrVal is replaced when this EinsatzNr compares
                                ' greater than it, independent of the begin time. The automatic
                                ' numbering below is evaluated only in that case.
                                If EListe(z1).EinsatzNr > EDMaxENrVal Then
                                    EDMaxENrVal = EListe(z1).EinsatzNr
                                    EDMaxENrText = EListe(z1).ZeitBeginn.ToString("dd.MM.") & " " & EListe(z1).StichwortText & ": " & EListe(z1).Ort & ", " & EListe(z1).Strasse
                                    If EDAutoEinsatzNr.Trim() <> "" Then
                                        Dim StringFormat As String = StrMultiply("0", StrCount(EDAutoEinsatzNr, "%"))
                                        Dim StringCutBegin As String = EDAutoEinsatzNr.Replace("$JJJJ", Now.ToString("yyyy")).Replace("$JJ", Now.ToString("yy")).Replace("$MM", Now.ToString("MM")).Replace("%", "")
                                        ' The prefix is stripped as for messages from others, but
                                        ' into an Integer, and the next number is formatted from
                                        ' EDEnr + 1 directly. E041 with template E%%% again gives
                                        ' E042.
                                        Dim EDEnr As Integer = Val(EListe(z1).EinsatzNr)
                                        If StringCutBegin.Length > 0 Then EDEnr = Val(EListe(z1).EinsatzNr.Replace(StringCutBegin, ""))
                                        If EListe(z1).ZeitBeginn.Year = Now.Year And EDEnr > Val(EDMaxAutoENrVal) Then
                                            EDMaxAutoENrVal = EListe(z1).EinsatzNr
                                            If StringCutBegin.Length > 0 Then EDMaxAutoENrVal = EListe(z1).EinsatzNr.Replace(StringCutBegin, "")
                                            EDMaxAutoENrFull = EListe(z1).EinsatzNr
                                            EDAutoEinsatzNrNaechste = StringCutBegin & Format(EDEnr + 1, StringFormat)
                                            EDMaxAutoENrText = EListe(z1).ZeitBeginn.ToString("dd.MM.") & " " & EListe(z1).StichwortText & ": " & EListe(z1).Ort & ", " & EListe(z1).Strasse
                                        End If
                                    End If

                                End If

                                ' The list is marked changed whenever the eight-field payload was
                                ' accepted, whether or not a maximum moved.
                                EDListeChanged = 1
                                edChangedEliste = Now

                            End If
                        End If


                        ' Own field updates for the open incident follow the same rules as those
                        ' from other clients. Only the handlers that behave differently are
                        ' described below.
                        If EDAkt.Aktiv Then
                            If Val(D(3)) = 10 And EDAkt.EID = S Then
                                EDAkt.EinsatzNr = D(5)
                                txtEinsatzNr.Text = EDAkt.EinsatzNr
                                If EDEinsatzNrPflicht > 0 Then
                                    If txtEinsatzNr.Text.Trim() = "" Then
                                        txtEinsatzNr.BackColor = Color.Orange
                                    Else
                                        txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
                                    End If
                                Else
                                    txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
                                End If
                            End If
                            If Val(D(3)) = 11 And EDAkt.EID = S Then
                                EDAkt.Ort = D(5)
                                Cursor.Current = Cursors.WaitCursor
                                cmbStrasse.Items.Clear()
                                For x = LBound(OrteStr) To UBound(OrteStr)
                                    If OrteStr(x) Is Nothing Then Exit For
                                    If OrteStr(x).Ort = EDAkt.Ort Then
                                        If Not cmbStrasse.Items.Contains(OrteStr(x).Strasse) Then
                                            cmbStrasse.Items.Add(OrteStr(x).Strasse)
                                        End If
                                    End If
                                Next
                                Cursor.Current = Cursors.Default
                                cmbOrt.Text = EDAkt.Ort
                                EinsatzAkt.Ort = EDAkt.Ort
                                Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                Form1.SetzeKontextMenuKarte()
                            End If
                            If Val(D(3)) = 12 And EDAkt.EID = S Then
                                EDAkt.Strasse = D(5)
                                cmbStrasse.Text = EDAkt.Strasse
                                EinsatzAkt.Strasse = EDAkt.Strasse
                                EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
                                If EinsatzAkt.Ort.Trim() <> "" Then
                                    Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                End If
                            End If
                            If Val(D(3)) = 13 And EDAkt.EID = S Then
                                EDAkt.Hausnummer = D(5)
                                txtHausnr.Text = EDAkt.Hausnummer
                                EinsatzAkt.Hausnummer = EDAkt.Hausnummer
                                EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
                                If EinsatzAkt.Ort.Trim() <> "" Then
                                    Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
                                End If
                            End If

                            If Val(D(3)) = 14 And EDAkt.EID = S Then
                                EDAkt.Text = D(5)
                                cmbInfo.Text = EDAkt.Text
                                EinsatzAkt.Text = EDAkt.Text
                                Form1.SetObjektInfo(EinsatzAkt.Text)
                            End If
                            If Val(D(3)) = 15 And EDAkt.EID = S Then
                                EDAkt.StichwortText = D(5)
                                cmbStichwort.Text = EDAkt.StichwortText
                                If cmbStichwort.Text.Contains("*") Then
                                    Dim ZerlegtStw() As String = Split(cmbStichwort.Text, "*")
                                    EinsatzAkt.StichwortID = ZerlegtStw(1)
                                    EinsatzAkt.StichwortText = ZerlegtStw(0)
                                Else
                                    EinsatzAkt.StichwortID = ""
                                    EinsatzAkt.StichwortText = cmbStichwort.Text
                                End If
                                Form1.SetObjektInfo(EinsatzAkt.StichwortText)
                            End If

                            If Val(D(3)) = 16 And EDAkt.EID = S Then
                                Try
                                    EDAkt.ZeitBeginn = Date.Parse(D(5), New System.Globalization.CultureInfo("de-DE"))
                                    txtZeitBeginn.Text = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm")
                                    EinsatzAkt.Zeit = EDAkt.ZeitBeginn
                                Catch ex As Exception
                                End Try
                            End If
                            If Val(D(3)) = 17 And EDAkt.EID = S Then
                                Try
                                    EDAkt.ZeitEnde = Date.Parse(D(5), New System.Globalization.CultureInfo("de-DE"))
                                    If EDAkt.ZeitEnde > EDAkt.ZeitBeginn Then
                                        txtZeitEnde.Text = EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm")
                                    Else
                                        txtZeitEnde.Text = ""
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            If Val(D(3)) = 18 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 2 Then
                                    EDAkt.ZielN = Val(Zerlegt(0)) / 1000000
                                    EDAkt.ZielE = Val(Zerlegt(1)) / 1000000
                                    EDAkt.ZielPrecision = Val(Zerlegt(2))
                                    EinsatzAkt.ZielN = EDAkt.ZielN
                                    EinsatzAkt.ZielE = EDAkt.ZielE
                                    EinsatzAkt.ZielPrecision = EDAkt.ZielPrecision
                                    ' Unlike messages from others, FrmGeo is not informed here,
                                    ' and the label is set before the context menu check.
                                    lblZiel.Text = EDAkt.ZielN.ToString("00.0000") & "° N" & vbNewLine & EDAkt.ZielE.ToString("00.0000") & "° O"
                                    If Form1.mniKC_Routenplanung.Enabled = False Then
                                        Form1.SetzeKontextMenuKarte()
                                    End If
                                End If
                            End If
                            If Val(D(3)) = 19 And EDAkt.EID = S Then
                                EDAkt.Kostenpflichtig = Val(D(5))
                                If EDAkt.Kostenpflichtig <> 0 Then
                                    chkKostenpfl.Checked = True
                                Else
                                    chkKostenpfl.Checked = False
                                End If
                            End If
                            If Val(D(3)) = 20 And EDAkt.EID = S Then
                                EDAkt.Lage = D(5)
                                txtLage.Text = EDAkt.Lage
                            End If
                            If Val(D(3)) = 21 And EDAkt.EID = S Then
                                EDAkt.Massnahmen = D(5)
                                txtMaßnahmen.Text = EDAkt.Massnahmen
                            End If
                            If Val(D(3)) = 22 And EDAkt.EID = S Then
                                EDAkt.AdrEigentuemer = D(5)
                                txtEigentümer.Text = EDAkt.AdrEigentuemer
                            End If
                            If Val(D(3)) = 23 And EDAkt.EID = S Then
                                EDAkt.AdrGeschaedigter = D(5)
                                txtGeschädigter.Text = EDAkt.AdrGeschaedigter
                            End If
                            If Val(D(3)) = 24 And EDAkt.EID = S Then
                                EDAkt.AdrKostentraeger = D(5)
                                txtKostenträger.Text = EDAkt.AdrKostentraeger
                            End If
                            If Val(D(3)) = 25 And EDAkt.EID = S Then
                                EDAkt.Entfernung = D(5)
                                txtEntfernung.Text = EDAkt.Entfernung
                            End If
                            If Val(D(3)) = 26 And EDAkt.EID = S Then
                                EDAkt.KfzKostentraeger = D(5)
                                txtKennzeichen.Text = EDAkt.KfzKostentraeger
                            End If
                            If Val(D(3)) = 27 And EDAkt.EID = S Then
                                EDAkt.Alarmschleifen = D(5)
                                txtAlarmschleifen.Text = EDAkt.Alarmschleifen
                            End If

                            ' Here code 28 only stores the TEL values. btnTEL visibility is
                            ' decided on code 29 from the stored IsTELEinsatz, so the button
                            ' reflects a code 28 only after a later code 29.
                            If Val(D(3)) = 28 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 1 Then
                                    EDAkt.IsTELEinsatz = Val(Zerlegt(0))
                                    EDAkt.TELeinsaetze = Zerlegt(1).Trim()
                                End If
                            End If
                            If Val(D(3)) = 29 And EDAkt.EID = S And D(5).Contains(Delimiter2) Then
                                Zerlegt = D(5).Split(Delimiter2)
                                If UBound(Zerlegt) = 1 Then
                                    EDAkt.IsTELSubEinsatz = Val(Zerlegt(0))
                                    EDAkt.TELSubPrio = Zerlegt(1).Trim()
                                    If EDAkt.IsTELEinsatz > 0 And Lic.TELModul Then
                                        btnTEL.Visible = True
                                    Else
                                        btnTEL.Visible = False
                                    End If
                                End If
                            End If
                            ' Section 0 is also routed through the TimerDelayRefresh restart here,
                            ' instead of calling SetzeListen at once.
                            If Val(D(3)) = 30 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(0) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 31 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(1) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 32 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(2) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 33 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(3) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 34 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(4) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 35 And EDAkt.EID = S Then
                                EDAkt.Abschnitte(5) = D(5)
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If

                            ' Same delegation for codes 42 to 46 as for messages from others;
                            ' again only code 42 restarts the delay timer.
                            If Val(D(3)) = 42 And EDAkt.EID = S Then
                                EinheitenUpdate(D(5), False, D(4))
                                FrmEDokuEinheiten.UpdateListView()
                                TimerDelayRefresh.Enabled = False
                                TimerDelayRefresh.Enabled = True
                            End If
                            If Val(D(3)) = 43 And EDAkt.EID = S Then
                                PersonalUpdate(D(5), False, D(4))
                                FrmEDokuPersonal.UpdateListView()
                            End If
                            If Val(D(3)) = 44 And EDAkt.EID = S Then
                                MaterialUpdate(D(5), False, D(4))
                                FrmEDokuMat.UpdateListView()
                            End If
                            If Val(D(3)) = 45 And EDAkt.EID = S Then
                                AuftragUpdate(D(5), False, D(4))
                                FrmEDokuAuftraege.UpdateListView()
                            End If
                            If Val(D(3)) = 46 And EDAkt.EID = S Then
                                PatientenUpdate(D(5), False, D(4))
                                FrmEDokuPatienten.UpdateListView()
                            End If

                            ' Own Meldungen are not redrawn through MeldungenRefresh. The new row
                            ' is inserted directly at the top of lvwMeldungen, and no sound is
                            ' played on this path.
                            If Val(D(3)) = 51 And EDAkt.EID = S Then ' Meldung
                                If D(4) = "-" Then
                                    EDAkt.MeldungLoeschen = D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)
                                    MeldungenRefresh()
                                Else

                                    ' This path also reads Meldevars(4), so own Meldungen need at
                                    ' least five Delimiter2 fields.
                                    If EDAkt.Item(D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)) < 0 Then
                                        Meldevars = D(5).Split(Delimiter2)
                                        If Meldevars(0).Trim() <> "" Then
                                            If Not cmbMeldungTyp.Items.Contains(Meldevars(0)) Then
                                                cmbMeldungTyp.Items.Add(Meldevars(0))
                                            End If
                                        End If
                                        If Meldevars(2).Trim() <> "" Then
                                            If Not cmbMeldungSender.Items.Contains(Meldevars(2)) Then
                                                cmbMeldungSender.Items.Add(Meldevars(2))
                                            End If
                                        End If
                                        If Meldevars(3).Trim() <> "" Then
                                            If Not cmbMeldungEmpf.Items.Contains(Meldevars(3)) Then
                                                cmbMeldungEmpf.Items.Add(Meldevars(3))
                                            End If
                                        End If

                                        ' The row shows D(1) first, then payload fields 0 to 4,
                                        ' highlighted in light green.
                                        Dim itm As ListViewItem = New ListViewItem(D(1))
                                        itm.BackColor = Color.LightGreen
                                        With itm.SubItems
                                            .Add(Meldevars(0))
                                            .Add(Meldevars(1))
                                            .Add(Meldevars(2))
                                            .Add(Meldevars(3))
                                            .Add(Meldevars(4))
                                        End With
                                        EDAkt.MeldungNeu = D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)
                                        ' The Tag is read after MeldungNeu has been assigned, so
                                        ' it holds, as text, the value EDAkt.Item reports for the
                                        ' new key.
                                        itm.Tag = EDAkt.Item(D(1) & Delimiter2 & D(2) & Delimiter2 & D(5)).ToString()
                                        ' BeginUpdate and EndUpdate suppress redrawing while the
                                        ' row is inserted and the columns resized. A width of -2
                                        ' sizes each column to fit both its header and its
                                        ' content.
                                        lvwMeldungen.BeginUpdate()
                                        lvwMeldungen.Items.Insert(0, itm)
                                        For Each col As ColumnHeader In lvwMeldungen.Columns
                                            col.Width = -2
                                        Next
                                        lvwMeldungen.EndUpdate()
                                        ' As for messages from others, the Meldungen are marked
                                        ' changed and their time stamp is updated.
                                        edChangedMeldungen = 1
                                        UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                                    End If
                                End If
                            End If

                            ' Icons and drawings are handled as for messages from others. Code 90
                            ' has no handler on this side, but it is still forwarded to FrmLive
                            ' below.
                            If Val(D(3)) = 61 And EDAkt.EID = S Then
                                IconsUpdate(D(5), False, D(4))
                                Form1.SetzeKontextMenuKarte()
                            End If
                            If Val(D(3)) = 66 And EDAkt.EID = S Then
                                ZeichnungUpdate(D(5), False, D(4))
                            End If

                            If Val(D(3)) = 101 And EDAkt.EID = S Then
                                EDAkt.SoSiFahrt = Val(D(5))
                                If EDAkt.SoSiFahrt = 0 Then rbnSoSiKA.Checked = True
                                If EDAkt.SoSiFahrt = 1 Then rbnSoSiNein.Checked = True
                                If EDAkt.SoSiFahrt = 2 Then rbnSoSiJa.Checked = True
                            End If
                            If Val(D(3)) = 102 And EDAkt.EID = S Then
                                EDAkt.Wetter = D(5)
                                txtWetter.Text = EDAkt.Wetter.Trim()
                            End If
                            If Val(D(3)) = 103 And EDAkt.EID = S Then
                                If D(5).Contains(Delimiter2) Then
                                    Meldevars = D(5).Split(Delimiter2)
                                    EDAkt.MeldenderName = Meldevars(0).Trim()
                                    EDAkt.MeldenderTelefon = Meldevars(1).Trim()
                                    txtMeldenderName.Text = EDAkt.MeldenderName.Trim()
                                    txtMeldenderTelefon.Text = EDAkt.MeldenderTelefon.Trim()
                                End If
                            End If
                            If Val(D(3)) = 104 And EDAkt.EID = S Then
                                EDAkt.LstReferenz = D(5)
                            End If
                            If Val(D(3)) = 111 And EDAkt.EID = S Then
                                If D(5).Contains(Delimiter2) Then
                                    Meldevars = D(5).Split(Delimiter2)
                                    EDAkt.GruppePRI = Meldevars(0).Trim()
                                    EDAkt.GruppenRW = Meldevars(1).Trim()
                                    If UBound(Meldevars) > 1 Then EDAkt.GruppenRO = Meldevars(2).Trim()
                                End If
                            End If


                            ' Own messages for the open incident reach FrmLive under the same 10
                            ' second rule, with code 90 again exempt.
                            If EDAkt.EID = S Then
                                If Now.Subtract(EDZeitUebernommen).TotalSeconds > 10 Or Val(D(3)) = 90 Then
                                    FrmLive.AddEinsatz(D(1), D(2), Val(D(3)), D(4), D(5))
                                End If
                            End If
                        End If

                    End If
                End If
            End If
        End If
    End Sub

End Class
